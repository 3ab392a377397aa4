Imports System.Configuration
Imports System.Globalization
Imports System.IO
Imports System.Net.Sockets
Imports System.Runtime.InteropServices

Module Daytime
    ''' <summary>
    ''' The computer's clock counts as incorrect when it is more than this many seconds away from
    ''' the server's time.
    ''' </summary>
    Private Const ToleranceSeconds As Integer = 5

    <StructLayout(LayoutKind.Sequential)> Private Structure SYSTEMTIME
        Public wYear, wMonth, wDayOfWeek, wDay, wHour, wMinute, wSecond, wMilliseconds As Short
    End Structure

    Private Declare Function SetSystemTime Lib "kernel32" (ByRef lpSystemTime As SYSTEMTIME) As Boolean

    ''' <summary>
    ''' Asks the daytime server named by the DaytimeServer setting (RFC 867, TCP port 13) for the
    ''' time in GMT. NIST answers "JJJJJ YY-MM-DD HH:MM:SS TT L H msADV UTC(NIST) OTM".
    ''' </summary>
    Public Function GetTime() As Date
        Dim Client As New TcpClient(ConfigurationManager.AppSettings("DaytimeServer"), 13)
        Dim Reply As String = New StreamReader(Client.GetStream()).ReadToEnd()
        Client.Close()
        Dim Fields() As String = Reply.Split(New Char() {" "c, vbLf, vbCr}, StringSplitOptions.RemoveEmptyEntries)
        ' NIST's YY counts from 2000; "yy" alone would read 30 as 1930.
        Return Date.ParseExact("20" & Fields(1) & " " & Fields(2), "yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture, _
            DateTimeStyles.AssumeUniversal Or DateTimeStyles.AdjustToUniversal)
    End Function

    Public Function WindowsClockIncorrect() As Boolean
        Return Math.Abs((Date.UtcNow - GetTime()).TotalSeconds) > ToleranceSeconds
    End Function

    ''' <summary>
    ''' Sets the computer's clock to Time, given in GMT, through Windows' SetSystemTime.
    ''' </summary>
    Public Function SetWindowsClock(ByVal Time As Date) As Boolean
        Dim Clock As New SYSTEMTIME
        Clock.wYear = Time.Year
        Clock.wMonth = Time.Month
        Clock.wDayOfWeek = Time.DayOfWeek
        Clock.wDay = Time.Day
        Clock.wHour = Time.Hour
        Clock.wMinute = Time.Minute
        Clock.wSecond = Time.Second
        Clock.wMilliseconds = Time.Millisecond
        Return SetSystemTime(Clock)
    End Function
End Module
