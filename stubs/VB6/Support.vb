' Stand-in for Microsoft.VisualBasic.Compatibility.VB6.Support, the VB6 compatibility library that
' is not to be had here. It holds Format alone and reads date and time patterns as VB6 does:
' letters in any case, d/dd/ddd/dddd, m/mm/mmm/mmmm (minutes right after an hour), n/nn, y/yy/yyyy,
' h/hh on the 24-hour clock and s/ss; every other character is copied as it stands.
Imports System.Globalization
Imports System.Text

Namespace Microsoft.VisualBasic.Compatibility.VB6
    Public NotInheritable Class Support
        Public Shared Function Format(ByVal Expression As Object, Optional ByVal Style As String = "") As String
            Dim Value As Date = CDate(Expression)
            Dim Names As DateTimeFormatInfo = CultureInfo.CurrentCulture.DateTimeFormat
            Dim Result As New StringBuilder
            Dim AfterHour As Boolean = False
            Dim i As Integer = 0
            Do While i < Style.Length
                Dim Letter As Char = Char.ToLowerInvariant(Style(i))
                Dim Count As Integer = 1
                Do While i + Count < Style.Length AndAlso Char.ToLowerInvariant(Style(i + Count)) = Letter
                    Count += 1
                Loop
                Select Case Letter
                    Case "d"c
                        If Count = 1 Then Result.Append(Value.Day)
                        If Count = 2 Then Result.Append(Value.Day.ToString("00"))
                        If Count = 3 Then Result.Append(Names.GetAbbreviatedDayName(Value.DayOfWeek))
                        If Count >= 4 Then Result.Append(Names.GetDayName(Value.DayOfWeek))
                    Case "m"c
                        If AfterHour And Count <= 2 Then
                            Result.Append(Value.Minute.ToString(New String("0"c, Count)))
                        ElseIf Count <= 2 Then
                            Result.Append(Value.Month.ToString(New String("0"c, Count)))
                        ElseIf Count = 3 Then
                            Result.Append(Names.GetAbbreviatedMonthName(Value.Month))
                        Else
                            Result.Append(Names.GetMonthName(Value.Month))
                        End If
                    Case "n"c
                        Result.Append(Value.Minute.ToString(New String("0"c, Math.Min(Count, 2))))
                    Case "y"c
                        If Count = 1 Then Result.Append(Value.DayOfYear)
                        If Count = 2 Then Result.Append((Value.Year Mod 100).ToString("00"))
                        If Count >= 3 Then Result.Append(Value.Year.ToString("0000"))
                    Case "h"c
                        Result.Append(Value.Hour.ToString(New String("0"c, Math.Min(Count, 2))))
                    Case "s"c
                        Result.Append(Value.Second.ToString(New String("0"c, Math.Min(Count, 2))))
                    Case Else
                        Result.Append(Style, i, Count)
                End Select
                If Char.IsLetter(Letter) Then AfterHour = (Letter = "h"c)
                i += Count
            Loop
            Return Result.ToString()
        End Function
    End Class
End Namespace
