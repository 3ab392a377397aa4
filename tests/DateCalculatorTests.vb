''' <summary>regnot's hidden date calculator, whose difference DayDif turns into the trial's days.</summary>
Public Class DateCalculatorTests
    Private Shared Function Compute(ByVal Window As regnot) As List(Of String)
        Dim Said As List(Of String) = UI.AnswerMessage("NoFooling")
        Window.Compute_Button.PerformClick()
        Return Said
    End Function

    <Theory>
    <InlineData("18 jan 2001", "17", "17 days = 2 weeks and 3 days")>
    <InlineData("9 Jan 2001", "8", "8 days = 1 week and 1 day")>
    <InlineData("15 Jan 2001", "14", "14 days = 2 weeks")>
    <InlineData("8 Jan 2001", "7", "")>
    Public Sub DifferencePutsTheEarlierDateFirstAndBreaksItIntoWeeks(ByVal Later As String, ByVal Days As String, ByVal Weeks As String)
        UI.Run(Sub()
                   Dim Window As New regnot
                   Window.Show()
                   Window.Date1.Text = Later : Window.Time1.Text = "6"
                   Window.Date2.Text = "1 Jan 2001" : Window.Time2.Text = "00:00"
                   Dim Said As List(Of String) = Compute(Window)
                   Assert.Equal("Date/Time Difference is" & vbCrLf & Days & "06:00:00.0" & vbCrLf & Weeks, Window.Result.Text)
                   Assert.Equal("1 Jan 2001 AD", Window.Date1.Text)
                   Assert.Equal("00:00:00.0", Window.Time1.Text)
                   Assert.Equal("06:00:00.0", Window.Time2.Text)
                   Assert.Equal({Days}, Said)
                   Assert.Equal(Days, Window.DaysLeft)
               End Sub)
    End Sub

    <Fact> Public Sub DateInNDaysGivesTheDatesBeforeAndAfter()
        UI.Run(Sub()
                   Dim Window As New regnot
                   Window.Show()
                   Window.Date_In_N_Days_Option.Checked = True
                   Window.Date1.Text = "1 Jan 2001" : Window.Time1.Text = "0"
                   Window.N_Days.Text = "-10" : Window.Time2.Text = "12:00"
                   Dim Said As List(Of String) = Compute(Window)
                   Assert.Equal("- N Days/Time = 21 Dec 2000 AD  at 12:00:00.0" & vbCrLf & vbCrLf & _
                                "+ N Days/Time = 11 Jan 2001 AD  at 12:00:00.0", Window.Result.Text)
                   Assert.Equal("10", Window.N_Days.Text)
                   Assert.Equal({"0"}, Said)
               End Sub)
    End Sub

    <Theory>
    <InlineData(False, "31 Feb 2001", "0", "ERROR: Invalid Date 1")>
    <InlineData(False, "1 Jan 2001", "25:00", "ERROR: Invalid Time 1 - Must be positive and < 24 hr.")>
    <InlineData(True, "1 Jan 2001", "-1", "ERROR: Invalid Time 1 - Must be positive and < 24 hr.")>
    <InlineData(True, "1 Jan 4713 BC", "0", "ERROR: Out of calendar range - Prior to 1 Jan 4713 BC")>
    Public Sub ComputeRefusesWhatTheCalendarCannotHold(ByVal InNDays As Boolean, ByVal Date1 As String, ByVal Time1 As String, ByVal Expected As String)
        UI.Run(Sub()
                   Dim Window As New regnot
                   Window.Show()
                   Dim DaysLeft As String = Window.DaysLeft
                   Window.Date_In_N_Days_Option.Checked = InNDays
                   Window.Date1.Text = Date1 : Window.Time1.Text = Time1 : Window.N_Days.Text = "10"
                   Window.Compute_Button.PerformClick()
                   Assert.Equal(Expected, Window.Result.Text)
                   Assert.Equal(DaysLeft, Window.DaysLeft)
               End Sub)
    End Sub
End Class
