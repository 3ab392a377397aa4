Imports System.Net
Imports System.Net.Sockets
Imports System.Reflection
Imports System.Text.RegularExpressions
Imports System.Threading
Imports System.Xml.Linq

Public Class ImportTests
    <Fact> Public Sub ImportStampsEncryptsAndSavesTheChosenFile()
        Dim Document As String = IO.Path.GetTempFileName()
        IO.File.WriteAllText(Document, "Minutes of the meeting")
        Dim Saved As String = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".xml")
        UI.Run(Sub()
                   Dim Window As New Import
                   Window.Show()
                   Window.TextBox1.Text = Document
                   UI.AnswerFileDialog("Save As", Saved, 0, "Save")
                   Dim Said As List(Of String) = UI.AnswerMessage("Save Successful")
                   UI.Click(Window.PictureBox2)
                   Assert.Equal({"File Saved!"}, Said)
                   Dim Boxes As Dictionary(Of String, String) = XElement.Load(Saved).Elements("Setting").ToDictionary(Function(S) S.Attribute("Name").Value, Function(S) S.Value)
                   Dim Des As Object = GetType(Import).GetField("des", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(Window)
                   Assert.Equal("Minutes of the meeting", Des.Decrypt(Boxes("tzi6KdeW18Bh6dEEOEFpiA")))
                   Dim Stamp As String = Des.Decrypt(Boxes("BM2Wjtbd5W7ETQG3JQg7w"))
                   Assert.Equal(Boxes("CreatedDate"), Stamp)
                   Dim Parts As Match = Regex.Match(Stamp, "^Created by user (.+) on (.+) GMT  \(Computer says Created .+\)\.$")
                   Assert.Equal(Environment.UserName, Parts.Groups(1).Value)
                   Assert.InRange(CDate(Parts.Groups(2).Value), Date.UtcNow.AddMinutes(-1), Date.UtcNow)
               End Sub)
    End Sub

    <Theory>
    <InlineData(1, "mht")>
    <InlineData(2, "html")>
    <InlineData(3, "txt")>
    Public Sub BrowseTakesTheFileAndItsKindFromTheFilter(ByVal FilterIndex As Integer, ByVal Kind As String)
        Dim Chosen As String = IO.Path.GetTempFileName()
        UI.Run(Sub()
                   Dim Window As New Import
                   Window.Show()
                   UI.AnswerFileDialog("Open", Chosen, FilterIndex, "Open")
                   Window.Button1.PerformClick()
                   Assert.Equal(Chosen, Window.TextBox1.Text)
                   Assert.Equal(Kind, Window.ext.Text)
               End Sub)
    End Sub

    <Fact> Public Sub TheHtmlFilterListsBothHtmlEndings()
        Dim Folder As String = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(Folder)
        For Each Name As String In {"a.html", "b.htm", "c.txt"}
            IO.File.WriteAllText(IO.Path.Combine(Folder, Name), "")
        Next
        Dim Listed As New List(Of String)
        UI.Run(Sub()
                   Dim Window As New Import
                   Window.Show()
                   Window.OpenFileDialog1.InitialDirectory = Folder
                   UI.Answer("Open", Sub(Dialog)
                                         Dialog.Controls.OfType(Of ComboBox).First(Function(C) C.GetType() Is GetType(ComboBox) AndAlso C.DropDownStyle = ComboBoxStyle.DropDownList).SelectedIndex = 1
                                         UI.Pump()
                                         Listed.AddRange(Dialog.Controls.OfType(Of ListView).Single().Items.Cast(Of ListViewItem).Select(Function(Item) Item.Text))
                                         UI.Press(Dialog, "Cancel")
                                     End Sub)
                   Window.Button1.PerformClick()
               End Sub)
        Assert.Equal({"a.html", "b.htm"}, Listed.OrderBy(Function(Name) Name))
    End Sub

    <Fact> Public Sub ThePictureAtTheLowerLeftHidesTheConsole()
        UI.Run(Sub()
                   Dim Window As New Import
                   Window.Show()
                   UI.Click(Window.PictureBox5)
                   Assert.False(Window.Visible)
               End Sub)
    End Sub

    Private Structure ClockTime
        Public Year, Month, DayOfWeek, Day, Hour, Minute, Second, Milliseconds As Short
    End Structure

    ' The clock stand-in's record of what SetSystemTime was asked to set, and how often.
    Private Declare Function StubLastSetSystemTime Lib "kernel32" (ByRef Time As ClockTime) As Integer

    ''' <summary>Runs in a domain whose config points DaytimeServer at the skewed server.</summary>
    Private Shared Sub CheckAndSetTheClock()
        AppDomain.CurrentDomain.SetData("Incorrect", Daytime.WindowsClockIncorrect())
        AppDomain.CurrentDomain.SetData("Set", Daytime.SetWindowsClock(Daytime.GetTime()))
    End Sub

    <Theory>
    <InlineData("52061 01-06-01", 2001, 6, 5)>
    <InlineData("62502 30-01-01", 2030, 1, 2)>
    Public Sub ClockIsSetOnlyWhenFarFromTheServersTime(ByVal ServerDate As String, ByVal Year As Short, ByVal Month As Short, ByVal DayOfWeek As Short)
        Dim Before As ClockTime
        Dim CallsBefore As Integer = StubLastSetSystemTime(Before)
        Assert.False(Daytime.WindowsClockIncorrect())

        ' A daytime server of the test's own, at another loopback address, far from the clock.
        Dim Skewed As New TcpListener(IPAddress.Parse("127.0.0.2"), 13)
        Skewed.Start()
        Dim Serving As New Thread(Sub()
                                      Try
                                          For Answers As Integer = 1 To 2
                                              Using Client As TcpClient = Skewed.AcceptTcpClient()
                                                  Dim Line As Byte() = Text.Encoding.ASCII.GetBytes(vbLf & ServerDate & " 12:00:00 50 0 0  50.0 UTC(NIST) * " & vbLf)
                                                  Client.GetStream().Write(Line, 0, Line.Length)
                                              End Using
                                          Next
                                      Catch Stopped As SocketException
                                      End Try
                                  End Sub)
        Serving.Start()
        Dim Config As XDocument = XDocument.Load(AppDomain.CurrentDomain.SetupInformation.ConfigurationFile)
        Config.Descendants("add").Single(Function(A) A.Attribute("key").Value = "DaytimeServer").SetAttributeValue("value", "127.0.0.2")
        Dim SkewedConfig As String = IO.Path.GetTempFileName()
        Config.Save(SkewedConfig)
        Dim Setup As New AppDomainSetup With {.ApplicationBase = AppDomain.CurrentDomain.SetupInformation.ApplicationBase, .ConfigurationFile = SkewedConfig}
        Dim Domain As AppDomain = AppDomain.CreateDomain("Skewed daytime server", Nothing, Setup)
        Try
            Domain.DoCallBack(AddressOf CheckAndSetTheClock)
            Assert.True(CBool(Domain.GetData("Incorrect")))
            Assert.True(CBool(Domain.GetData("Set")))
            Dim Recorded As ClockTime
            Assert.Equal(CallsBefore + 1, StubLastSetSystemTime(Recorded))
            Assert.Equal({Year, Month, DayOfWeek, 1S, 12S, 0S, 0S}, {Recorded.Year, Recorded.Month, Recorded.DayOfWeek, Recorded.Day, Recorded.Hour, Recorded.Minute, Recorded.Second})
        Finally
            AppDomain.Unload(Domain)
            Skewed.Stop()
            Serving.Join()
        End Try
    End Sub
End Class
