Public Class TimeArithmeticTests
    Private Shared Function Box(ByVal Text As String) As TextBox
        Return New TextBox With {.Text = Text}
    End Function

    <Theory>
    <InlineData("31 FEB 2001")>
    <InlineData("10 OCT 1582")>
    <InlineData("1-1-2001")>
    Public Sub ImpossibleDatesAreErrors(ByVal Text As String)
        Assert.True(Error_In(JD_Num_For(Box(Text), 0, 0, "STD", 0)))
    End Sub

    <Theory>
    <InlineData("1 jan 2000", 2451544.5, "1 Jan 2000 AD")>
    <InlineData("4 Oct 1582", 2299159.5, "4 Oct 1582 AD")>
    <InlineData("15 Oct 1582", 2299160.5, "15 Oct 1582 AD")>
    <InlineData("1 Jan 4713 BC", -0.5, "1 Jan 4713 BC")>
    Public Sub DatesCountDaysAcrossTheCalendarSwitchAndIntoBC(ByVal Text As String, ByVal DayNumber As Double, ByVal Normalised As String)
        Dim Result As Object = JD_Num_For(Box(Text), 0, 0, "STD", 0)
        Assert.Equal(DayNumber, CDbl(Result))
        Assert.Equal(Normalised, Date_For(Result))
    End Sub

    <Theory>
    <InlineData(0.25, "06:00:00.0")>
    <InlineData(-0.25, "-06:00:00.0")>
    <InlineData(1.5, "36:00:00.0")>
    <InlineData(59.96 / 86400, "00:01:00.0")>
    Public Sub TimesAreWrittenAsHoursMinutesAndSeconds(ByVal DayFraction As Double, ByVal Expected As String)
        Assert.Equal(Expected, Time_For(DayFraction))
    End Sub
End Class
