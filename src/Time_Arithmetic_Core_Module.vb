Option Strict Off
Module Time_Arithmetic_Core_Module

    Function JD_Num_For(ByRef TheDate, ByRef LMT_HHMMSS, ByRef TZDiff_HHMM, ByRef TimeMODE, ByRef DeltaT_HHMMSS)
        '' JD Number for a given calendar date & time.

        Dim y, LMT_decDay, s, chc, MM, YYYY, JDN, GC_Year, AUX, Mon_Name, Yr_Text As String
        Dim B, C, D, E, F, Cent_Corr As Double
        Dim SecH, Neg_C As Single
        Dim i, Cent, Yr_Adj As Short
        chc = "0123456789"

        YYYY = "JANFEBMARAPRMAYJUNJULAUGSEPOCTNOVDEC"
        y = UCase(Trim(TheDate.text))

        ' Dashed and negative dates are refused, so a BC year must be written with a BC suffix.
        If InStr(y, "-") > 0 Then GoTo Format_Error

        ' TimeMODE is ByRef, so the caller's variable comes back uppercased and defaulted to
        ' "STD".
        TimeMODE = UCase(TimeMODE)
        If TimeMODE = "" Then TimeMODE = "STD"

        If Left(TimeMODE, 1) <> "D" And Left(TimeMODE, 2) <> "SU" And _
                                         Left(TimeMODE, 2) <> "ST" And _
                    TimeMODE <> "" Then
            JD_Num_For = "ERROR:" & TimeMODE & " = Invalid time mode symbol."
            Exit Function
        End If
        If Left(TimeMODE, 1) = "D" Or Left(TimeMODE, 2) = "SU" Then Cent = -1
        If Left(TimeMODE, 1) = "STD" Then Cent = 0
        Cent_Corr = "0"
        SecH = Val(y)

        LMT_decDay = CStr(Trim(SecH)) + " "
        s = ""

        For i = 1 To Len(y)
            If InStr(chc, Mid(y, i, 1)) = 0 Then GoTo LL1
        Next i
LL1:

        s = Trim(Mid(y, i, Len(y)))
        '==========================================================================
        MM = Trim(Left(s, 1) + Mid(s, 2, 2))
        LMT_decDay = LMT_decDay + MM + " "
        MM = 1 + Int(InStr(1, YYYY, MM, CompareMethod.Binary) - 1) / 3
        For i = 1 To Len(s)
            If Not InStr(chc, Mid(s, i, 1)) = 0 Then GoTo LL2
        Next i
LL2:

        GC_Year = Trim(Mid(s, i, Len(s)))
        ' A bare year counts as AD.
        If IsNumeric(GC_Year) Then GC_Year = GC_Year & " AD"

        s = Text_Part_Of(GC_Year)

        GC_Year = Num_Part_Of(GC_Year)
        '====================================================================

        If Not s = "BC" And Not s = "AD" Then GoTo Format_Error

        If s = "AD" Then
            GC_Year = Val(GC_Year)
        Else
            ' Years are astronomical: 1 BC is 0 and 2 BC is -1.
            GC_Year = 1 - Val(GC_Year)
        End If

        If GC_Year <= 0 Then
            ' This builds the canonical form "D MON YYYY AD/BC" with leading zeros dropped, so the
            ' round-trip check can compare it.
            LMT_decDay = LMT_decDay & CStr(1 - GC_Year) & " BC"
        Else
            LMT_decDay = LMT_decDay & GC_Year & " AD"
        End If

        Yr_Adj = Int((14 - CDbl(MM)) / 12)                      ''''' Rev.

        ' This is the Julian-calendar day count. For 1 JAN 2000: 1 + 336 + 2483334 - 32113 =
        ' 2451558, which the Gregorian step below brings down by 13.
        JDN = SecH + Int(367 * (MM + Yr_Adj * 12 - 2) / 12) + _
                  Int(1461 * (GC_Year + 4800 - Yr_Adj) / 4) - 32113


        '===================================================================
        '
        '   Backup history of Julian-Gregorian switch over dates:

        ' BEGIN QUOTE:

        '    Country........Year..Day Month

        '    Belgium........1582..  9  Dec
        '    Bulgaria.......1915..  1  Apr
        '    Czechoslovakia.1584.. 22  Dec
        '    Denmark........1700..  1  Mar
        '    Estonia........1918..  4  Feb
        '    Finland........1753..  9  Jan
        '    France.........1582..  9  Dec
        '    Germany........1700..  1  Mar
        '    Great Britain..1752..  2  Sep
        '    Greece.........1924.. 16  Mar
        '    Hungary........1587..  2  Jan
        '    Italy..........1582..  9  Dec
        '    Latvia.........1918..  4  Feb
        '    Lithuania......1918..  4  Feb
        '    Netherlands....1582.. 28  Oct
        '    Norway.........1700..  1  Mar
        '    Poland.........1582..  9  Oct
        '    Portugal.......1582..  9  Oct
        '    Romania........1919..  1  Apr
        '    Russia.........1918.. 31  Jan
        '    Russia.........1918.. 14  Feb
        '    Spain..........1582..  9  Oct
        '    Sweden.........1753.. 17  Feb
        '    Switzerland....1544.. 14  Feb
        '    Turkey.........1927..  1  Jan
        '    Turkey.........1927.. 14  Feb
        '    Yugoslavia.....1919..  4  Feb

        ' END QUOTE.

        '''''When doing the actual Gregorian calendar correction, the values
        '''   shown here must be regressed to Julian calendar dates first (see above).
        ''======================================================================

        If JDN > 2299160 Then
            ' This Gregorian shift applies only above 2299160. For 2000 it is Int(3*20/4) - 2 =
            ' 13, giving 2451545.
            JDN = JDN - (Int(3 * Int((GC_Year + 100 - Yr_Adj) / 100) / 4) - 2)
        End If
        If JDN < 2299161 Then
            Neg_C = (0)
        Else
            Neg_C = (1)
        End If
        ' 51.12264 is 1867216.25 / 36524.25. Neg_C = 0 keeps the Julian calendar before 15 Oct
        ' 1582 Gregorian.
        AUX = (Neg_C * Int((JDN / 36524.25) - 51.12264))
        B = (Neg_C + JDN + AUX) - Int(AUX / 4)              ''B = break
        F = B + 1524
        C = Int((F / 365.25) - 0.3343)
        D = Int(C * 365.25)
        E = Int((F - D) / 30.61)
        SecH = CSng(Trim(F - D - Int(E * 30.61)))
        ' A VB True is -1, so 12 * (E > 13.5) subtracts 12 for January and February.
        MM = (E - 1) + 12 * (E > 13.5)
        Mon_Name = " " + Mid(YYYY _
            , (3 * (MM - 1)) + 1, 3) + " "
        ' C - True adds one year for January and February, and 4716 turns the count back into an
        ' astronomical year.
        GC_Year = CShort(C - (CDbl(MM) < 2.5)) - 4716
        If GC_Year <= 0 Then
            Yr_Text = Trim(1 - GC_Year) + " BC"
        Else
            Yr_Text = Trim(GC_Year) + " AD"
        End If

        AUX = SecH & Mon_Name & Yr_Text

        ' The date is rebuilt from the computed JDN and compared with the parsed text, so
        ' impossible dates are rejected here. For example, 31 FEB rolls into March, and Julian
        ' 5–14 OCT 1582 falls into the Gregorian gap.
        If AUX = LMT_decDay Then
            ' Subtracting 0.5 gives the midnight that starts the day. For 1 JAN 2000 the result is
            ' 2451544.5.
            JD_Num_For = (JDN - 0.5) + Cent_Corr
            Exit Function
        End If
Format_Error:
        JD_Num_For = "ERROR: """ & Trim(TheDate.text) & """ = Invalid calendar date"
    End Function

    Function Date_For(ByRef JD_Num)
        ''   CALCULATES CALENDAR DATE FOR GIVEN JD NUMBER, returning a character string.
        Dim I As Short
        Dim JDint As Object = Trim(JD_Num)
        Dim CC, CC2, EE, D, F As Double
        Dim SecH As Double
        Dim C, AUX, YrText As String
        If Not IsNumeric(JDint) Then
            Date_For = "ERROR: " & JDint & " = Invalid JD number argument."
            Exit Function
        End If
        ' A day runs from .5 to the next .5. For example, 2451544.5 through 2451545.49 all give
        ' 2451545.
        JDint = Int(Val(Trim(JD_Num)) - 0.5) + 1
        If JDint < 2299161 Then
            I = 0
        Else
            I = 1
        End If
        CC = I * Int((JDint / 36524.25) - 51.12264)
        EE = I + JDint + CC - Int(CC / 4)
        CC2 = EE + 1524
        D = Int((CC2 / 365.25) - 0.3343)
        CC = Int(D * 365.25)
        F = Int((CC2 - CC) / 30.61)
        SecH = CDbl(Trim(CC2 - CC - Int(F * 30.61)))
        C = (F - 1) + 12 * (F > 13.5)
        AUX = " " + Mid("JanFebMarAprMayJunJulAugSepOctNovDec" _
            , (3 * (C - 1)) + 1, 3) + " "
        EE = CShort(D - (CDbl(C) < 2.5)) - 4716
        If EE <= 0 Then
            YrText = Trim(1 - EE) & " BC"
        Else
            YrText = Trim(EE) & " AD"
        End If
        Date_For = SecH & AUX & YrText
    End Function

    Function Date_and_Time_For(ByRef JDE_Val)
        'Given a "Julian ephemeris value" indicating NUMBER OF WHOLE DAYS
        'PLUS DECIMAL FRACTION since 4713 BC, this function returns the
        'equivalent date and time in GMT.
        '
        'Example of a JDE value to use in the call:  1315614.392
        '
        Dim Date_Part, Time_Part As String
        Dim Decimal_DT, Day_Frac, Greg_Frac

        Decimal_DT = CDec(Val(JDE_Val))

        ' Values below -0.5 would fall before day 0 and are rejected.
        If Decimal_DT < -0.5 Then
            Date_and_Time_For = "ERROR: " & Decimal_DT & " = Invalid JDE value."
            Exit Function
        End If

        'Trim off the decimal fraction of the Gregorian day.
        Date_Part = Date_For(Decimal_DT)

        ' Subtracting 0.5 moves the fraction's zero from noon to midnight. For example, 2451545.25
        ' gives a fraction of 0.75, which is 18:00:00.0.
        Day_Frac = Decimal_DT - 0.5  ''The day (and fraction) in GMT.

        Greg_Frac = Day_Frac - Int(CDbl(Day_Frac))  ''The fraction of the Greg. day in GMT (wanted by Time_For function below.)

        ''Get the clock time corresponding to the given decimal.

        Time_Part = Time_For(Greg_Frac)  ''Returns the time as a string
        ''in HH:MM:SS.F  (GMT is assumed).

        Date_and_Time_For = Date_Part & "  at " & Time_Part

    End Function


    Function Day_Frac_For(ByRef HHMMSS As System.Windows.Forms.TextBox)

        ''Returns the day fraction in the local time for a given local time string
        ''of the form HH:MM:SS. For example, 08:15:24 is 08 hrs, 15 min,
        ''and 24 sec.
        Dim S As String
        Dim Total_Secs
        Dim Y1 As Short, Z1 As Short
        Dim Sgn As Short
        Sgn = 1 '1 is NOT negative.
        Total_Secs = CDec(0)
        S = Trim(HHMMSS.Text)

        ' A leading "-" negates the whole time, not just the hours.
        If Left(S, 1) = "-" Then
            S = Right(S, Len(S) - 1)
            Sgn = -Sgn
        End If

        If S = "" Then S = 0

        ' Missing minutes and seconds are padded, so "8" and "8:15" both parse.
        If InStr(S, ":") = 0 Then S = S & ":00:00"

        Y1 = InStr(1, S, ":") : Z1 = InStr(Y1 + 1, S, ":")
        If Z1 = 0 Then S = S & ":00"

        Z1 = InStr(Y1 + 1, S, ":")

        ' Val stops at the first colon, so this reads the hours. For 08:15:24 the total is 29724
        ' s, or about 0.34403 of a day.
        Total_Secs = (Val(S) * 3600#)
        Total_Secs = Total_Secs + Val(Mid(S, Y1 + 1, Len(S))) * 60.0
        Total_Secs = Total_Secs + Val(Mid(S, Z1 + 1, Len(S)))

        Day_Frac_For = (Sgn * Total_Secs) / 86400

    End Function

    Function Time_For(ByRef Day_Frac)

        ''Returns the time in the form "HH:MM:SS.F" for a given LOCAL time fraction
        ''"DayFrac" % whole Gregorian day (and fraction) in LOCAL time.
        Dim Y, K, Temp_Z, Sign As String
        Dim Secs

        If Not IsNumeric(Day_Frac) Then
            Time_For = "ERROR: Invalid day fraction argument."
            Exit Function
        End If

        Secs = CDec(Trim(Day_Frac)) * 86400

        'Take the correct portion of the whole day.

        If Secs >= 0 Then
            Sign = ""
        Else
            Sign = "-" : Secs = -(Secs)
        End If

        Temp_Z = Int(Secs / 3600)

        ''Get the hours.
        Secs = Secs - 3600.0 * Temp_Z
        Y = Int(Secs / 60)

        ''Get the minutes.
        Secs = Secs - 60.0 * Y
        ' Rounding to one decimal can produce "60.0", which the carries below fold into minutes
        ' and hours. Hours are never wrapped at 24.
        K = Format(Secs, "0#.0") ''Get rid of excess zeros in fraction (finally!).

        ''Recalculate, if need be, if decimals => 59.95, 59.75, etc are formatted as "60.0", "60.1" , etc.

        If Val(K) = 60 Then
            Y = Y + 1
            K = "00.0"
        End If

        If Y = 60 Then
            Temp_Z = Temp_Z + 1
            Y = "00"
        End If

        If Temp_Z = 0 Then
            Temp_Z = "00"
        Else
            Temp_Z = Format(Val(Temp_Z), "0#")
        End If

        If Not Y = "00" Then
            Y = Format(Val(Y), "0#")
        End If

        If Not K = "00.0" Then
            K = K
        End If

        Time_For = Trim(Sign & Temp_Z & ":" & Y & ":" & K)

    End Function

    Function Num_Part_Of(ByRef Arg_String)

        ''========================================================================
        '' This function returns the numeric part of the given argument (Arg_String)
        '' if the argument is composed of arabic numbers followed by letters, or if it
        '' is composed of arabic numbers only. If the argument begins with letters,
        '' a NULL string "" is returned.

        Dim Qb, Bs As String
        Dim X As Short, Length As Short

        ' "/" counts as numeric, so "1/2" stays in the number part.
        Bs = "-+.0123456789/"
        Qb = Trim(Arg_String)
        If IsNumeric(Qb) Then
            Num_Part_Of = Qb
            Exit Function
        End If

        If Qb = "" Then
            Num_Part_Of = ""
            Exit Function
        End If

        Length = Len(Qb)

        For X = 1 To Length
            If InStr(Bs, Mid(Qb, X, 1)) = 0 Then GoTo L1
        Next X

L1:
        ' A string that starts with a non-number character has no number part.
        If X = 1 And InStr(Bs, Left(Qb, 1)) = 0 Then
            Num_Part_Of = "" : Exit Function
        Else
            Num_Part_Of = Left(Qb, X - 1) : Exit Function
        End If

    End Function
    Function Text_Part_Of(ByRef Arg_String)

        '' This function returns the given argument (Arg_String) from its first
        '' character that is not part of a number. If the argument is numeric or
        '' empty, a NULL string "" is returned.

        Dim Qb, Bs As String
        Dim X As Short, Length As Short

        Bs = "-+.0123456789/"
        Qb = Trim(Arg_String)
        If IsNumeric(Qb) Or Qb = "" Then
            Text_Part_Of = ""
            Exit Function
        End If

        Length = Len(Qb)

        For X = 1 To Length
            If InStr(Bs, Mid(Qb, X, 1)) = 0 Then GoTo L1
        Next X

L1:
        ' If every character is numeric-like but IsNumeric fails, X is past the end and the result
        ' is "".
        Text_Part_Of = Trim(Mid(Qb, X, Len(Qb)))

    End Function
    Function Error_In(ByRef Test_Arg) As Boolean

        ' The match ignores case, and any text containing "error" counts as an error.
        Error_In = InStr(UCase(Test_Arg), "ERROR") > 0

    End Function

End Module
