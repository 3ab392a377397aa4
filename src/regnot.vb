' Runs a trial-and-registration screen: on load it makes sure the program's key exists under
' HKEY_LOCAL_MACHINE\SOFTWARE, reads the stored registration status, and records or reads the
' first-run date. DateProcess writes the first-run date into Date1 and today into Date2, and
' DayDif turns the gap between them into DaysLeft. DaysLeft is one shared string that
' FillProgressBar, CheckOKProceed and Label4 then read, so those steps must run in that order. A
' matching status, whether found on load or seen by Timer1, hides this form and opens a new Import
' through LoadProgram. The rest of the form is a date-and-time calculator whose difference logic
' DayDif reuses.
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6.Support
Imports Microsoft.Win32

Public Class regnot
    Inherits System.Windows.Forms.Form
#Region "Upgrade Support "
    ''' <summary>
    ''' Creates a new Import when none exists or the last one was disposed. The flag is True only
    ''' while that constructor runs.
    ''' </summary>
    Private Shared m_vb6FormDefInstance As Import
    Private Shared m_InitializingDefInstance As Boolean
    ''' <summary>
    ''' Get returns the same Import until that one is disposed, and Set can replace it; setting
    ''' Nothing makes the next Get build a fresh Import.
    ''' </summary>
    Public Shared Property DefInstance() As Import
        Get
            If m_vb6FormDefInstance Is Nothing OrElse m_vb6FormDefInstance.IsDisposed Then
                m_InitializingDefInstance = True
                m_vb6FormDefInstance = New Import
                m_InitializingDefInstance = False
            End If
            DefInstance = m_vb6FormDefInstance
        End Get
        Set(ByVal Value As Import)
            m_vb6FormDefInstance = Value
        End Set
    End Property
#End Region
    ''' <summary>
    ''' Holds a number as text. DayDif writes 30 minus the elapsed days, clamped to the 0–30 range,
    ''' and FillProgressBar, CheckOKProceed and Label4 read it afterwards. It stays at "30" if
    ''' DayDif exits early or the difference option is off.
    ''' </summary>
    Public DaysLeft As String = "30"
    Public Percent As String = "100"
    ''' <summary>
    ''' Receives the "regstatus" registry value through GetReg; the default is "0" when that value
    ''' is missing.
    ''' </summary>
    Public OK As String = "0"
    ''' <summary>
    ''' Day, Month and Year keep their initial values until GetDaysLeft reads the stored first-run
    ''' date. DateProcess then replaces Month's number with a three-letter abbreviation.
    ''' </summary>
    Public Day As String = "1"
    Public Month As String = "6"
    Public Year As String = "2001"
    Public IsOK As String = "No"
    ''' <summary>
    ''' Mirrors the "firstrun" registry value. "1", which is also the default when the value is
    ''' absent, sends GetDaysLeft to SetFirstRun.
    ''' </summary>
    Public FirstRun As String = "1"
    Public BuyNowURL As String = "http://www.vendor.example/nofooling/upgrade.html"
    Public ProgramName As String = "NoFooling 2.0 Beta"

    ''' <summary>
    ''' Disables itself first, so the status check runs once for each time Form1_Load enables the
    ''' timer; on a match it hides this form and opens the program.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Timer1.Enabled = False
        If OK = "5006751" Then
            Me.Hide()
            LoadProgram()
        Else
            Timer1.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Process.Start with a URL hands it to the shell, which opens it in the default handler.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        System.Diagnostics.Process.Start(BuyNowURL)
    End Sub
    ''' <summary>
    ''' Creates the program key if needed, then reopens it writable to store the registration code
    ''' as "regstatus". Each Timer1 tick and each GetReg call compare against that stored value.
    ''' </summary>
    Public Sub SetOK()
        Dim Subkey As RegistryKey
        ' Opening SOFTWARE writable and calling CreateSubKey leaves the program key in place even
        ' if it already exists, so the reopen below does not return Nothing.
        Subkey = Registry.LocalMachine.OpenSubKey("SOFTWARE", True)
        Subkey.CreateSubKey("JalleRia " & ProgramName & "\")
        Subkey.Close()
        Subkey = Registry.LocalMachine.OpenSubKey("Software\" & "JalleRia " & ProgramName & "\", True)
        Subkey.SetValue("regstatus", "5006751")
        Subkey.Close()
    End Sub
    ''' <summary>
    ''' Loads the registration status into OK and then runs GetDaysLeft. On a first run that call
    ''' stores today's date; on any later run it fills Day, Month and Year.
    ''' </summary>
    Public Sub GetReg()
        Dim regkey As RegistryKey
        ' Opened read-only, so it relies on the key already existing; Form1_Load creates it first
        ' for that reason.
        regkey = Registry.LocalMachine.OpenSubKey("Software\" & "JalleRia " & ProgramName & "\", False)
        OK = CStr(regkey.GetValue("regstatus", "0"))
        regkey.Close()
        GetDaysLeft("5006751")
    End Sub
    ''' <summary>
    ''' Load sequence: ensure the key exists, read the status, act on IsOK, and either accept the
    ''' registration or compute the remaining days and update the bar, the button and the label.
    ''' Timer1 is enabled last in every path.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim Subkey As RegistryKey
        ' Must run before GetReg, whose read-only OpenSubKey would otherwise return Nothing on a
        ' machine that has never run the program.
        Subkey = Registry.LocalMachine.OpenSubKey("SOFTWARE", True)
        Subkey.CreateSubKey("JalleRia " & ProgramName & "\")
        Subkey.Close()
        GetReg()
        If IsOK = "Yes" Then
            MsgBox("Congratulations on your registration!", MsgBoxStyle.Information, "Congratulations!")
            SetOK()
            Me.Hide()
            LoadProgram()
            ' Timer2 is never disabled here, so once enabled it hides the form again on every
            ' tick.
            Timer2.Enabled = True
        Else
        End If
        ' Setting Initialized to "Yes" stops the calculator's Load handler from filling Time1 and
        ' Date1 if that handler runs after this one.
        If Initialized.Text <> "Yes" Then
            Initialized.Text = "Yes"
        End If
        If OK = "7.5" Then
            MsgBox("Congratulations on your registration!", MsgBoxStyle.Information, "Congratulations!")
            SetOK()
            LoadProgram()
            Me.Hide()
        Else
            ' GetReg already called this once. On a first run that earlier call only wrote today's
            ' date, so this second call is the one that reads Day, Month and Year back from the
            ' registry.
            GetDaysLeft("5006751")
            ' Fills Date1 with the stored first-run date and Date2 with today. It then calls DayDif,
            ' which sets DaysLeft before the bar, the check and the label read it.
            DateProcess()
            FillProgressBar()
            CheckOKProceed()
            Label4.Text = DaysLeft & " Days"
        End If
        ' Enabled on both branches, so Timer1 re-checks OK once after load completes.
        Timer1.Enabled = True
    End Sub
    ''' <summary>
    ''' Reads the stored date only when given the expected code string; any other argument shows the
    ''' error box and leaves Day, Month, Year and FirstRun unchanged. Each registry value is read
    ''' with its own open and close of the key.
    ''' </summary>
    Public Sub GetDaysLeft(ByVal Access_Code As String)
        If Access_Code = "5006751" Then
            Dim Subkey As RegistryKey
            Subkey = Registry.LocalMachine.OpenSubKey("Software\" & "JalleRia " & ProgramName & "\", False)
            FirstRun = CStr(Subkey.GetValue("firstrun", "1"))
            Subkey.Close()
            ' On a first run the date fields keep their current values in this call; SetFirstRun
            ' only writes to the registry.
            If FirstRun = "1" Then
                SetFirstRun()
            Else
                Subkey = Registry.LocalMachine.OpenSubKey("Software\" & "JalleRia " & ProgramName & "\", False)
                ' If a value is missing, the matching part of today's date is used, so a partly
                ' deleted entry counts from today.
                Day = CStr(Subkey.GetValue("day", Date.Today.Day))
                Subkey.Close()
                Subkey = Registry.LocalMachine.OpenSubKey("Software\" & "JalleRia " & ProgramName & "\", False)
                Month = CStr(Subkey.GetValue("month", Date.Today.Month))
                Subkey.Close()
                Subkey = Registry.LocalMachine.OpenSubKey("Software\" & "JalleRia " & ProgramName & "\", False)
                Year = CStr(Subkey.GetValue("year", Date.Today.Year))
                Subkey.Close()
            End If
        Else
            MsgBox("Internal Error: Access_Code is incorrect!" & vbCr & vbCr & "More information:" & vbCr & "In order to keep your system secure the registration program requires all components to specify a code to access the first-run date. The requesting application either did not specify the code, or specified an incorrect one. Contact support at www.vendor.example/support.", MsgBoxStyle.Critical, "0x00346")
        End If
    End Sub
    ''' <summary>
    ''' Marks the first run as done and stores today's day, month and year as separate values.
    ''' Before every write it re-creates the key and reopens it writable.
    ''' </summary>
    Public Sub SetFirstRun()
        Dim Subkey As RegistryKey
        Subkey = Registry.LocalMachine.OpenSubKey("SOFTWARE", True)
        Subkey.CreateSubKey("JalleRia " & ProgramName & "\")
        Subkey.Close()
        Subkey = Registry.LocalMachine.OpenSubKey("Software\" & "JalleRia " & ProgramName & "\", True)
        Subkey.SetValue("firstrun", "0")
        Subkey.Close()
        Subkey = Registry.LocalMachine.OpenSubKey("SOFTWARE", True)
        ' Also creates a child key named after the form's ProductName under the program key; no
        ' value is written into it here.
        Subkey.CreateSubKey("JalleRia " & ProgramName & "\" & Me.ProductName)
        Subkey.Close()
        Subkey = Registry.LocalMachine.OpenSubKey("Software\" & "JalleRia " & ProgramName & "\", True)
        ' SetValue receives an Integer here, which the registry API stores as a DWORD; the
        ' GetValue calls in GetDaysLeft convert it back with CStr.
        Subkey.SetValue("day", Date.Today.Day)
        Subkey.Close()
        Subkey = Registry.LocalMachine.OpenSubKey("SOFTWARE", True)
        Subkey.CreateSubKey("JalleRia " & ProgramName & "\")
        Subkey.Close()
        Subkey = Registry.LocalMachine.OpenSubKey("Software\" & "JalleRia " & ProgramName & "\", True)
        Subkey.SetValue("month", Date.Today.Month)
        Subkey.Close()
        Subkey = Registry.LocalMachine.OpenSubKey("SOFTWARE", True)
        Subkey.CreateSubKey("JalleRia " & ProgramName & "\")
        Subkey.Close()
        Subkey = Registry.LocalMachine.OpenSubKey("Software\" & "JalleRia " & ProgramName & "\", True)
        Subkey.SetValue("year", Date.Today.Year)
        Subkey.Close()
    End Sub
    ''' <summary>
    ''' Writes the stored date into Date1 and today into Date2 as day, abbreviated month and year,
    ''' then runs DayDif on them. The Month field is overwritten with its abbreviation, so calling
    ''' this twice leaves Month already converted.
    ''' </summary>
    Public Sub DateProcess()
        ' Each test replaces at most one value, and no abbreviation matches a later test, so the
        ' chain is equivalent to a lookup; for example "3" becomes "Mar".
        If Month = "1" Then Month = "Jan"
        If Month = "2" Then Month = "Feb"
        If Month = "3" Then Month = "Mar"
        If Month = "4" Then Month = "Apr"
        If Month = "5" Then Month = "May"
        If Month = "6" Then Month = "Jun"
        If Month = "7" Then Month = "Jul"
        If Month = "8" Then Month = "Aug"
        If Month = "9" Then Month = "Sep"
        If Month = "10" Then Month = "Oct"
        If Month = "11" Then Month = "Nov"
        If Month = "12" Then Month = "Dec"
        ' For Day "5" and Month "Mar" this gives "5 Mar " followed by the year, with single spaces
        ' between the parts.
        Date1.Text = Day & " " & Month & " " & Year
        Dim DMonth, DDay, DYear As String
        ' Assigning the Integer month to a String gives its digits, for example "11", which the
        ' tests below then match.
        DMonth = Date.Today.Month
        If DMonth = "1" Then DMonth = "Jan"
        If DMonth = "2" Then DMonth = "Feb"
        If DMonth = "3" Then DMonth = "Mar"
        If DMonth = "4" Then DMonth = "Apr"
        If DMonth = "5" Then DMonth = "May"
        If DMonth = "6" Then DMonth = "Jun"
        If DMonth = "7" Then DMonth = "Jul"
        If DMonth = "8" Then DMonth = "Aug"
        If DMonth = "9" Then DMonth = "Sep"
        If DMonth = "10" Then DMonth = "Oct"
        If DMonth = "11" Then DMonth = "Nov"
        If DMonth = "12" Then DMonth = "Dec"
        DDay = Date.Today.Day
        DYear = Date.Today.Year
        ' Unlike Date1, the three parts are joined here with no separator.
        Date2.Text = DDay & DMonth & DYear

        ' DayDif reads Date1 and Date2, which were just set, so it must run after both
        ' assignments.
        DayDif()
    End Sub
    ''' <summary>
    ''' Scales DaysLeft to a percentage of 30 days: "18" gives 18 / 30 = 0.6, then 60, so the bar is
    ''' set to 60; "30" gives 100. Percent holds the intermediate values as text.
    ''' </summary>
    Public Sub FillProgressBar()
        Percent = CDbl(DaysLeft) / 30
        Percent = CDbl(Percent) * 100
        ' CInt rounds to the nearest integer, so a result such as 33.33 (10 days) becomes 33.
        ProgressBar1.Value = CInt(Percent)
    End Sub
    ''' <summary>
    ''' "0" disables Button1; a value above 30, compared numerically, disables it and shows the
    ''' error box; anything else enables it. DayDif clamps to 0–30, so the middle branch depends on
    ''' DaysLeft being set some other way.
    ''' </summary>
    Public Sub CheckOKProceed()
        If DaysLeft = "0" Then
            Button1.Enabled = False
        ElseIf DaysLeft > 30 Then
            Button1.Enabled = False
            MsgBox("Internal Error: Can't be more than 30 days!" & vbCr & vbCr & "More information:" & vbCr & "The application has reported that you have more than 30 days remaining. This requires that the application has not yet been run, which is impossible. If you have recently cleaned your registry, you may have accidently corrupted an encrypted version of the first-run date. Contact support at www.vendor.example/support.", MsgBoxStyle.Critical, "0x00674")
        Else
            Button1.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' Same hand-off as the registered path: hide this form and open a new Import.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Hide()
        LoadProgram()
    End Sub

    ''' <summary>
    ''' Opens the code-entry form and hides this one; nothing here re-shows this form afterwards.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim EnterCodeForm As New Enter_Code
        EnterCodeForm.Show()
        Me.Hide()
    End Sub

    ''' <summary>
    ''' Fills Time1 and Date1 with the current time and date only if Form1_Load has not yet marked
    ''' Initialized.
    ''' </summary>
    Private Sub Date_and_Time_Form_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        If Initialized.Text <> "Yes" Then
            Time1.Text = VB6.Format(TimeOfDay, "hh:mm:ss")
            Date1.Text = VB6.Format(Today, "dd Mmm Yyyy") & " AD"
            Initialized.Text = "Yes"
        End If
    End Sub
    Private Sub Form_Terminate_Renamed()
    End Sub
    Private Sub Date_and_Time_Form_Closed(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Closed
    End Sub
    ''' <summary>
    ''' Calculator button that works like DayDif. Instead of converting the day count to days
    ''' remaining, it shows the raw count in a message box and stores it in DaysLeft.
    ''' </summary>
    Private Sub Compute_Button_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Compute_Button.Click
        Dim Date_Diff As String
        Dim JD_1 As String
        Dim JD_2 As String
        Dim Diff_Days As String
        Dim Diff_Time As String
        Dim Num_Days As Object
        Dim Day_Frac_Value As Object
        Dim Test As Object
        Dim Week_Offset As Object
        Dim Date_and_Time_Temp_1 As Object
        Dim Date_and_Time_Temp_2 As Object

        ' The difference branch compares the two date/time pairs; the other branch moves Date1
        ' plus Time1 forward and backward by N_Days.
        If Difference_Option.Checked = True Then
            '------- Difference calculation ------------------------------------------------

            '       Validate Date 1
            '                  ------
            Test = JD_Num_For(Date1, 0, 0, "STD", 0)
            If Error_In(Test) Then
                Result.Text = "ERROR: Invalid Date 1"
                Beep()
                Exit Sub
            Else
                Date1.Text = Date_For(Test)
            End If
            ' Each date is validated and written back in normalized form first; only then is its
            ' combined date-and-time number built from the text boxes.
            JD_1 = JD_Num_For(Date1, Time1, 0, "STD", 0)

            '       Validate Time 1
            '                  ------
            Test = Day_Frac_For(Time1)
            If Test < 0 Or Test > 1 Then
                Result.Text = "ERROR: Invalid Time 1 - Must be positive and < 24 hr."
                Beep()
                Exit Sub
            Else
                Time1.Text = Time_For(Test)
            End If

            '       Validate Date 2
            '                  ------
            Test = JD_Num_For(Date2, 0, 0, "STD", 0)
            If Error_In(Test) Then
                Result.Text = "ERROR: Invalid Date 2"
                Beep()
                Exit Sub
            Else
                Date2.Text = Date_For(Test)
            End If
            JD_2 = JD_Num_For(Date2, Time2, 0, "STD", 0)

            '       Validate Time 2
            '                  ------
            Test = Day_Frac_For(Time2)
            If Test < 0 Or Test > 1 Then
                Result.Text = "ERROR: Invalid Time 2 - Must be positive and < 24 hr."
                Beep()
                Exit Sub
            Else
                Time2.Text = Time_For(Test)
            End If
            Test = Test
            ' Swapping the dates, the times and the numbers together keeps JD_2 at least as large
            ' as JD_1, so the whole-day count below is never negative.
            If Val(JD_2) < Val(JD_1) Then
                Test = Date1.Text
                Date1.Text = Date2.Text
                Date2.Text = CStr(Test)
                Test = Time1.Text
                Time1.Text = Time2.Text
                Time2.Text = CStr(Test)
                Test = JD_1
                JD_1 = JD_2
                JD_2 = CStr(Test)
            End If
            ' Int floors the fractional difference: 12.75 gives 12 whole days, and the part of a
            ' day that remains is reported through Diff_Time.
            Diff_Days = CStr(Int(CDbl(JD_2) - CDbl(JD_1)))
            If CDbl(Diff_Days) <> 0 Then
                Diff_Days = Diff_Days
                If Val((Diff_Days)) <> 1 Then Diff_Days = Diff_Days
                Diff_Days = Diff_Days
            Else
                Diff_Days = "0"
            End If
            Diff_Time = CStr(Day_Frac_For(Time2) - Day_Frac_For(Time1))
            ' Wraps a negative time difference into one day: 06:00 to 18:00 in reverse gives 0.25
            ' - 0.75 = -0.5, which becomes 0.5, or 12 hours.
            If CDbl(Diff_Time) < 0 Then Diff_Time = CDbl(Diff_Time) + 1
            Diff_Time = Time_For(Diff_Time)

            ' Week text is added only for more than 7 days. For example, 16 gives 16 \ 7 = 2 weeks
            ' and 16 Mod 7 = 2 days: "16 days = 2 weeks and 2 days".
            If Val(Diff_Days) > 7 Then
                Week_Offset = Val(Diff_Days) \ 7
                Date_Diff = Val((Diff_Days)) & " days = " & Week_Offset & " week"
                If Week_Offset > 1 Then Date_Diff = Date_Diff & "s"
                Day_Frac_Value = Val((Diff_Days)) Mod 7
                If Day_Frac_Value > 0 Then Date_Diff = Date_Diff & " and " & Day_Frac_Value & " day"
                If Day_Frac_Value > 1 Then Date_Diff = Date_Diff & "s"
            Else
                Date_Diff = ""
            End If
            ' Result is written after every text box edit above, because each TextChanged handler
            ' clears Result.
            Result.Text = "Date/Time Difference is" & vbCrLf & Diff_Days & Diff_Time & vbCrLf & Date_Diff
        Else
            '--------------------------------------------------------------------------------
            '-----Date N Days/Seconds in the past or future calculation----------------------

            '       Validate Number of Days
            '                  ------
            Num_Days = System.Math.Abs((Val(Trim(N_Days.Text))))
            ' Val ignores trailing text and Abs drops a sign, so "-5 days" is rewritten as "5".
            N_Days.Text = CStr(Num_Days)
            If Num_Days = 0 Or Num_Days > 1 Then N_Days.Text = N_Days.Text

            '       Validate Date 1
            '                  ------
            Test = JD_Num_For(Date1, 0, 0, "STD", 0)
            If Error_In(Test) Then
                Result.Text = "ERROR: Invalid Date 1"
                Beep()
                Exit Sub
            Else
                Date1.Text = Date_For(Test)
            End If
            JD_1 = JD_Num_For(Date1, Time1, 0, "STD", 0)

            '       Validate Time 1
            '                  ------
            Day_Frac_Value = Day_Frac_For(Time1)
            If Day_Frac_Value < 0 Or Day_Frac_Value > 1 Then
                Result.Text = "ERROR: Invalid Time 1 - Must be positive and < 24 hr."
                Beep()
                Exit Sub
            Else
                Time1.Text = Time_For(Day_Frac_Value)
            End If

            '       Validate Time 2
            '                  ------
            Day_Frac_Value = Day_Frac_For(Time2)
            If Day_Frac_Value < 0 Or Day_Frac_Value > 1 Then
                Result.Text = "ERROR: Invalid Time 2 - Must be positive and < 24 hr."
                Beep()
                Exit Sub
            Else
                Time2.Text = Time_For(Day_Frac_Value)
            End If

            '       Do Calculation
            '                  ------
            Date_and_Time_Temp_1 = CDbl(JD_1) - Val(N_Days.Text) - Day_Frac_For(Time2)
            ' Both results add or subtract the N days and Time2's day fraction from the Date1 and
            ' Time1 value.
            Date_and_Time_Temp_2 = CDbl(JD_1) + Val(N_Days.Text) + Day_Frac_For(Time2)
            ' The lower bound of -0.5 is checked on both results, so either side falling below it
            ' rejects the whole calculation.
            If Date_and_Time_Temp_1 < -0.5 Or _
               Date_and_Time_Temp_2 < -0.5 Then
                Result.Text = "ERROR: Out of calendar range - Prior to 1 Jan 4713 BC"
                Beep()
                Exit Sub
            Else
                Date_and_Time_Temp_1 = "- N Days/Time = " & Date_and_Time_For(Date_and_Time_Temp_1)
                Date_and_Time_Temp_2 = "+ N Days/Time = " & Date_and_Time_For(Date_and_Time_Temp_2)
                Result.Text = Date_and_Time_Temp_1 & vbCrLf & vbCrLf & Date_and_Time_Temp_2
            End If

            '--------------------------------------------------------------------------------
        End If
        ' In the N-days branch Diff_Days is never assigned and is Nothing, which VB compares equal
        ' to "", so "0" is shown and stored.
        If Diff_Days = "" Then Diff_Days = "0"
        MsgBox(Diff_Days)
        DaysLeft = Diff_Days
    End Sub
    ''' <summary>
    ''' Runs the same difference logic as Compute_Button_Click on Date1 (first run) and Date2
    ''' (today), then turns the elapsed whole days into DaysLeft. Any validation failure exits early
    ''' and leaves DaysLeft unchanged.
    ''' </summary>
    Private Sub DayDif()
        Dim Date_Diff As String
        Dim JD_1 As String
        Dim JD_2 As String
        Dim Diff_Days As String
        Dim Diff_Time As String
        Dim Num_Days As Object
        Dim Day_Frac_Value As Object
        Dim Test As Object
        Dim Week_Offset As Object
        Dim Date_and_Time_Temp_1 As Object
        Dim Date_and_Time_Temp_2 As Object

        ' DaysLeft is only derived from the dates when Difference_Option is checked; otherwise
        ' DaysLeft becomes 30, as traced at the end.
        If Difference_Option.Checked = True Then
            '------- Difference calculation ------------------------------------------------

            '       Validate Date 1
            '                  ------
            Test = JD_Num_For(Date1, 0, 0, "STD", 0)
            If Error_In(Test) Then
                Result.Text = "ERROR: Invalid Date 1"
                Beep()
                Exit Sub
            Else
                Date1.Text = Date_For(Test)
            End If
            JD_1 = JD_Num_For(Date1, Time1, 0, "STD", 0)

            '       Validate Time 1
            '                  ------
            Test = Day_Frac_For(Time1)
            If Test < 0 Or Test > 1 Then
                Result.Text = "ERROR: Invalid Time 1 - Must be positive and < 24 hr."
                Beep()
                Exit Sub
            Else
                Time1.Text = Time_For(Test)
            End If

            '       Validate Date 2
            '                  ------
            Test = JD_Num_For(Date2, 0, 0, "STD", 0)
            If Error_In(Test) Then
                Result.Text = "ERROR: Invalid Date 2"
                Beep()
                Exit Sub
            Else
                Date2.Text = Date_For(Test)
            End If
            JD_2 = JD_Num_For(Date2, Time2, 0, "STD", 0)

            '       Validate Time 2
            '                  ------
            Test = Day_Frac_For(Time2)
            If Test < 0 Or Test > 1 Then
                Result.Text = "ERROR: Invalid Time 2 - Must be positive and < 24 hr."
                Beep()
                Exit Sub
            Else
                Time2.Text = Time_For(Test)
            End If
            Test = Test
            ' Swapping keeps the day count non-negative even when the stored date is later than
            ' today.
            If Val(JD_2) < Val(JD_1) Then
                Test = Date1.Text
                Date1.Text = Date2.Text
                Date2.Text = CStr(Test)
                Test = Time1.Text
                Time1.Text = Time2.Text
                Time2.Text = CStr(Test)
                Test = JD_1
                JD_1 = JD_2
                JD_2 = CStr(Test)
            End If
            ' For example, 12.3 days between the two dates gives Diff_Days "12".
            Diff_Days = CStr(Int(CDbl(JD_2) - CDbl(JD_1)))
            If CDbl(Diff_Days) <> 0 Then
                Diff_Days = Diff_Days
                If Val((Diff_Days)) <> 1 Then Diff_Days = Diff_Days
                Diff_Days = Diff_Days
            Else
                Diff_Days = "0"
            End If
            Diff_Time = CStr(Day_Frac_For(Time2) - Day_Frac_For(Time1))
            If CDbl(Diff_Time) < 0 Then Diff_Time = CDbl(Diff_Time) + 1
            Diff_Time = Time_For(Diff_Time)

            If Val(Diff_Days) > 7 Then
                Week_Offset = Val(Diff_Days) \ 7
                Date_Diff = Val((Diff_Days)) & " days = " & Week_Offset & " week"
                If Week_Offset > 1 Then Date_Diff = Date_Diff & "s"
                Day_Frac_Value = Val((Diff_Days)) Mod 7
                If Day_Frac_Value > 0 Then Date_Diff = Date_Diff & " and " & Day_Frac_Value & " day"
                If Day_Frac_Value > 1 Then Date_Diff = Date_Diff & "s"
            Else
                Date_Diff = ""
            End If
            Result.Text = "Date/Time Difference is" & vbCrLf & Diff_Days & Diff_Time & vbCrLf & Date_Diff
        Else
            '--------------------------------------------------------------------------------
            '-----Date N Days/Seconds in the past or future calculation----------------------

            '       Validate Number of Days
            '                  ------
            Num_Days = System.Math.Abs((Val(Trim(N_Days.Text))))
            N_Days.Text = CStr(Num_Days)
            If Num_Days = 0 Or Num_Days > 1 Then N_Days.Text = N_Days.Text

            '       Validate Date 1
            '                  ------
            Test = JD_Num_For(Date1, 0, 0, "STD", 0)
            If Error_In(Test) Then
                Result.Text = "ERROR: Invalid Date 1"
                Beep()
                Exit Sub
            Else
                Date1.Text = Date_For(Test)
            End If
            JD_1 = JD_Num_For(Date1, Time1, 0, "STD", 0)

            '       Validate Time 1
            '                  ------
            Day_Frac_Value = Day_Frac_For(Time1)
            If Day_Frac_Value < 0 Or Day_Frac_Value > 1 Then
                Result.Text = "ERROR: Invalid Time 1 - Must be positive and < 24 hr."
                Beep()
                Exit Sub
            Else
                Time1.Text = Time_For(Day_Frac_Value)
            End If

            '       Validate Time 2
            '                  ------
            Day_Frac_Value = Day_Frac_For(Time2)
            If Day_Frac_Value < 0 Or Day_Frac_Value > 1 Then
                Result.Text = "ERROR: Invalid Time 2 - Must be positive and < 24 hr."
                Beep()
                Exit Sub
            Else
                Time2.Text = Time_For(Day_Frac_Value)
            End If

            '       Do Calculation
            '                  ------
            Date_and_Time_Temp_1 = CDbl(JD_1) - Val(N_Days.Text) - Day_Frac_For(Time2)
            Date_and_Time_Temp_2 = CDbl(JD_1) + Val(N_Days.Text) + Day_Frac_For(Time2)
            If Date_and_Time_Temp_1 < -0.5 Or _
               Date_and_Time_Temp_2 < -0.5 Then
                Result.Text = "ERROR: Out of calendar range - Prior to 1 Jan 4713 BC"
                Beep()
                Exit Sub
            Else
                Date_and_Time_Temp_1 = "- N Days/Time = " & Date_and_Time_For(Date_and_Time_Temp_1)
                Date_and_Time_Temp_2 = "+ N Days/Time = " & Date_and_Time_For(Date_and_Time_Temp_2)
                Result.Text = Date_and_Time_Temp_1 & vbCrLf & vbCrLf & Date_and_Time_Temp_2
            End If

            '--------------------------------------------------------------------------------
        End If
        ' Covers the N-days branch, where Diff_Days is Nothing; DaysLeft then works out to 30.
        If Diff_Days = "" Then Diff_Days = "0"
        ' Compared numerically, so a value such as 45 is clamped to 30, which keeps the result
        ' below at or above zero.
        If Diff_Days > 30 Then Diff_Days = "30"
        ' The difference from 30 is stored back as text: 12 elapsed days gives "18", and 30 or
        ' more gives "0", which makes CheckOKProceed disable Button1.
        DaysLeft = 30 - Diff_Days
    End Sub

    ''' <summary>
    ''' Each input's TextChanged handler clears Result, so a shown result always belongs to the
    ''' current inputs until they change.
    ''' </summary>
    Private Sub Time1_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Time1.TextChanged
        Result.Text = ""
    End Sub

    Private Sub Date1_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Date1.TextChanged
        Result.Text = ""
    End Sub

    Private Sub Time2_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Time2.TextChanged
        Result.Text = ""
    End Sub

    Private Sub Date2_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Date2.TextChanged
        Result.Text = ""
    End Sub

    Private Sub N_Days_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles N_Days.TextChanged
        Result.Text = ""
    End Sub

    ''' <summary>
    ''' Enabled only on the registered path in Form1_Load, where it keeps hiding this form after the
    ''' program has been opened.
    ''' </summary>
    Private Sub Timer2_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer2.Tick
        Me.Hide()
    End Sub
    ''' <summary>
    ''' Each call shows a new Import, separate from DefInstance.
    ''' </summary>
    Public Sub LoadProgram()
        Dim ImportForm As New Import
        ImportForm.Show()
    End Sub
End Class
