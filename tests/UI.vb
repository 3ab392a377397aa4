Imports System.Reflection
Imports System.Threading
Imports Microsoft.Win32

''' <summary>
''' Runs a test's forms as the program would, on a thread of their own, with Mono's registry in a
''' temporary folder, and answers modal dialogs as a user would.
''' </summary>
Module UI
    Public Const ProgramKey As String = "Software\JalleRia NoFooling 2.0 Beta\"

    Sub New()
        Dim Folder As String = IO.Path.Combine(IO.Path.GetTempPath(), "nofooling-registry-" & Guid.NewGuid().ToString("N"))
        Environment.SetEnvironmentVariable("MONO_REGISTRY_PATH", Folder)
    End Sub

    ''' <summary>Runs Body on a new thread with no values under the program key; forms left open are closed.</summary>
    Public Sub Run(ByVal Body As Action)
        Dim Key As RegistryKey = Registry.LocalMachine.CreateSubKey(ProgramKey)
        For Each Name As String In Key.GetValueNames()
            Key.DeleteValue(Name)
        Next
        Key.Close()
        Dim Failure As Exception = Nothing
        Dim Worker As New Thread(Sub()
                                     Try
                                         ' Mono starts a thread's timers only once the thread has a message queue.
                                         Application.DoEvents()
                                         Body()
                                     Catch Ex As Exception
                                         Failure = Ex
                                     Finally
                                         For Each Open As Form In Application.OpenForms.Cast(Of Form).ToList()
                                             Open.Dispose()
                                         Next
                                     End Try
                                 End Sub)
        Worker.SetApartmentState(ApartmentState.STA)
        Worker.IsBackground = True
        Worker.Start()
        If Not Worker.Join(60000) Then Throw New TimeoutException("The forms still wait, most likely on a dialog no test answers.")
        If Failure IsNot Nothing Then Throw New Exception(Failure.Message, Failure)
    End Sub

    ''' <summary>Lets the thread's message loop run for a while, so timers tick and forms show.</summary>
    Public Sub Pump(Optional ByVal Milliseconds As Integer = 200)
        Dim Until As Date = Date.Now.AddMilliseconds(Milliseconds)
        Do
            Application.DoEvents()
            Thread.Sleep(5)
        Loop While Date.Now < Until
    End Sub

    Public Function OpenForm(Of T As Form)() As T
        Return Application.OpenForms.OfType(Of T).FirstOrDefault(Function(F) F.Visible)
    End Function

    ''' <summary>
    ''' Waits, inside whatever modal loop comes next, for a shown form captioned Caption, and hands
    ''' it to Reply.
    ''' </summary>
    Public Sub Answer(ByVal Caption As String, ByVal Reply As Action(Of Form))
        Dim Watch As New System.Windows.Forms.Timer With {.Interval = 20}
        AddHandler Watch.Tick, Sub()
                                   Dim Dialog As Form = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(F) F.Visible AndAlso F.Text = Caption)
                                   If Dialog Is Nothing Then Return
                                   Watch.Stop()
                                   Reply(Dialog)
                               End Sub
        Watch.Start()
    End Sub

    ''' <summary>Presses the dialog's button captioned Caption.</summary>
    Public Sub Press(ByVal Dialog As Form, ByVal Caption As String)
        Dialog.Controls.OfType(Of Button).First(Function(B) B.Text = Caption).PerformClick()
    End Sub

    ''' <summary>Answers the next message box captioned Caption with OK; the list collects its text.</summary>
    Public Function AnswerMessage(ByVal Caption As String) As List(Of String)
        Dim Said As New List(Of String)
        Answer(Caption, Sub(Box)
                            Said.Add(CStr(Box.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(Box)))
                            Press(Box, "OK")
                        End Sub)
        Return Said
    End Function

    ''' <summary>In Mono's file dialog captioned Caption: picks the file type (none for 0), types the name, presses ButtonText.</summary>
    Public Sub AnswerFileDialog(ByVal Caption As String, ByVal FileName As String, ByVal FilterIndex As Integer, ByVal ButtonText As String)
        Answer(Caption, Sub(Dialog)
                            Dim Boxes = Dialog.Controls.OfType(Of ComboBox).Where(Function(C) C.GetType() Is GetType(ComboBox)).ToList()
                            If FilterIndex > 0 Then Boxes.First(Function(C) C.DropDownStyle = ComboBoxStyle.DropDownList).SelectedIndex = FilterIndex - 1
                            Boxes.First(Function(C) C.DropDownStyle <> ComboBoxStyle.DropDownList).Text = FileName
                            Press(Dialog, ButtonText)
                        End Sub)
    End Sub

    ''' <summary>Clicks a control that has no PerformClick, such as a PictureBox, as a mouse click does.</summary>
    Public Sub Click(ByVal Target As Control)
        GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Target, New Object() {EventArgs.Empty})
    End Sub
End Module
