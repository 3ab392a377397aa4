Imports Microsoft.Win32

Public Class RegistrationTests
    Private Shared Sub StoreFirstRun(ByVal FirstRun As Date)
        Dim Key As RegistryKey = Registry.LocalMachine.CreateSubKey(UI.ProgramKey)
        Key.SetValue("firstrun", "0")
        Key.SetValue("day", FirstRun.Day)
        Key.SetValue("month", FirstRun.Month)
        Key.SetValue("year", FirstRun.Year)
        Key.Close()
    End Sub

    <Fact> Public Sub FirstRunStoresTodayAndShowsThirtyDays()
        UI.Run(Sub()
                   Dim Window As New regnot
                   Window.Show()
                   Dim Key As RegistryKey = Registry.LocalMachine.OpenSubKey(UI.ProgramKey)
                   Assert.Equal("0", Key.GetValue("firstrun"))
                   Assert.Equal(Today.Day, Key.GetValue("day"))
                   Assert.Equal(Today.Month, Key.GetValue("month"))
                   Assert.Equal(Today.Year, Key.GetValue("year"))
                   Assert.Equal("30 Days", Window.Label4.Text)
                   Assert.True(Window.Button1.Enabled)
               End Sub)
    End Sub

    <Theory>
    <InlineData(12, "18 Days", 60, True)>
    <InlineData(30, "0 Days", 0, False)>
    <InlineData(45, "0 Days", 0, False)>
    Public Sub TrialCountsDownFromTheStoredFirstRun(ByVal DaysAgo As Integer, ByVal Shown As String, ByVal Bar As Integer, ByVal CanContinue As Boolean)
        UI.Run(Sub()
                   StoreFirstRun(Today.AddDays(-DaysAgo))
                   Dim Window As New regnot
                   Window.Show()
                   Assert.Equal(Shown, Window.Label4.Text)
                   Assert.Equal(Bar, Window.ProgressBar1.Value)
                   Assert.Equal(CanContinue, Window.Button1.Enabled)
               End Sub)
    End Sub

    <Fact> Public Sub ContinueUnregisteredOpensTheConsole()
        UI.Run(Sub()
                   Dim Window As New regnot
                   Window.Show()
                   Window.Button1.PerformClick()
                   Assert.False(Window.Visible)
                   Assert.NotNull(UI.OpenForm(Of Import)())
               End Sub)
    End Sub

    <Fact> Public Sub EnterCodeRefusesAWrongCodeAndCancelGoesBack()
        UI.Run(Sub()
                   Dim Window As New regnot
                   Window.Show()
                   Window.Button2.PerformClick()
                   Dim Dialog As Enter_Code = UI.OpenForm(Of Enter_Code)()
                   Assert.False(Window.Visible)
                   Dialog.TextBox1.Text = "A. Tester"
                   Dialog.TextBox2.Text = "0123456789"
                   Dim Said As List(Of String) = UI.AnswerMessage("Incorrect Code")
                   Dialog.Button2.PerformClick()
                   Assert.Equal({"That code was incorrect."}, Said)
                   Assert.Equal("", Dialog.TextBox2.Text)
                   Dialog.Button1.PerformClick()
                   Assert.False(Dialog.Visible)
                   Assert.True(Dialog.regnot.Visible)
               End Sub)
    End Sub

    <Fact> Public Sub ProcessOKRegistersAndOpensTheProgram()
        UI.Run(Sub()
                   Dim Dialog As New Enter_Code
                   Dialog.Show()
                   Dim Said As List(Of String) = UI.AnswerMessage("Congratulations!")
                   Dialog.ProcessOK()
                   Assert.Equal({"Congratulations on your registration!"}, Said)
                   Assert.Equal("5006751", Registry.LocalMachine.OpenSubKey(UI.ProgramKey).GetValue("regstatus"))
                   Assert.NotNull(UI.OpenForm(Of Import)())
               End Sub)
    End Sub

    <Fact> Public Sub RegisteredStartSkipsTheRegistrationWindow()
        UI.Run(Sub()
                   Call New regnot().SetOK()
                   Dim Window As New regnot
                   Window.Show()
                   UI.Pump()
                   Assert.False(Window.Visible)
                   Assert.NotNull(UI.OpenForm(Of Import)())
               End Sub)
    End Sub
End Class
