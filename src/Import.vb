Option Strict Off
Option Explicit On 
Imports System.Windows.Forms
Imports System.IO
Imports System.Security.Cryptography
Public Class Import

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        AddHandler PictureBox2.Click, AddressOf PictureBox2_Click
    End Sub

    Public Declare Function GetUserName Lib "advapi32.dll" Alias "GetUserNameA" (ByVal lpBuffer As String, ByRef nSize As Integer) As Integer

    ' End of declarations


    Private Sub Import_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click
        OpenFileDialog1.ShowDialog()
    End Sub

    Private Sub OpenFileDialog1_FileOk(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles OpenFileDialog1.FileOk
        If OpenFileDialog1.FilterIndex = 1 Then
            ext.Text = "mht"
        ElseIf OpenFileDialog1.FilterIndex = 2 Then
            ext.Text = "html"
        Else
            ext.Text = "txt"
        End If
        TextBox1.Text = OpenFileDialog1.FileName
    End Sub

    Private ReadOnly key() As Byte = {1, 2, 3, 4, 5, 6, 7, 8, 9, 10, 11, 12, 13, 14, 15, 16, 17, 18, 19, 20, 21, 22, 23, 24}
    Private ReadOnly iv() As Byte = {1, 2, 3, 4, 5, 6, 7, 8}
    Dim des As cTripleDES = New cTripleDES(key, iv)
    Private Sub SaveFileDialog1_FileOk(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles SaveFileDialog1.FileOk
        Dim month As String = System.DateTime.Now.Month
        Dim day As String = System.DateTime.Now.Day
        Dim year As String = System.DateTime.Now.Year
        Dim hour As String = System.DateTime.Now.Hour
        Dim minute As String = System.DateTime.Now.Minute
        Dim second As String = System.DateTime.Now.Second
        Dim millisecond As String = System.DateTime.Now.Millisecond
        If month = 1 Then
            month = "Jan."
        ElseIf month = 2 Then
            month = "Feb."
        ElseIf month = 3 Then
            month = "Mar."
        ElseIf month = 4 Then
            month = "Apr."
        ElseIf month = 5 Then
            month = "May"
        ElseIf month = 6 Then
            month = "Jun."
        ElseIf month = 7 Then
            month = "Jul."
        ElseIf month = 8 Then
            month = "Aug."
        ElseIf month = 9 Then
            month = "Sep."
        ElseIf month = 10 Then
            month = "Oct."
        ElseIf month = 11 Then
            month = "Nov."
        ElseIf month = 12 Then
            month = "Dec."
        End If
        'Encrypt Document
        If Daytime.WindowsClockIncorrect() = True Then
            Daytime.SetWindowsClock(Daytime.GetTime())
        End If
        BM2Wjtbd5W7ETQG3JQg7w.AppendText("Created by user " & GetUserName() & " on ")
        BM2Wjtbd5W7ETQG3JQg7w.AppendText(Daytime.GetTime())
        BM2Wjtbd5W7ETQG3JQg7w.AppendText(" GMT ")
        BM2Wjtbd5W7ETQG3JQg7w.AppendText(" (Computer says ")
        BM2Wjtbd5W7ETQG3JQg7w.AppendText("Created ")
        BM2Wjtbd5W7ETQG3JQg7w.AppendText(month)
        BM2Wjtbd5W7ETQG3JQg7w.AppendText(" ")
        BM2Wjtbd5W7ETQG3JQg7w.AppendText(day)
        BM2Wjtbd5W7ETQG3JQg7w.AppendText(", ")
        BM2Wjtbd5W7ETQG3JQg7w.AppendText(year)
        BM2Wjtbd5W7ETQG3JQg7w.AppendText(" at ")
        BM2Wjtbd5W7ETQG3JQg7w.AppendText(hour)
        BM2Wjtbd5W7ETQG3JQg7w.AppendText(":")
        BM2Wjtbd5W7ETQG3JQg7w.AppendText(minute)
        BM2Wjtbd5W7ETQG3JQg7w.AppendText(":")
        BM2Wjtbd5W7ETQG3JQg7w.AppendText(second)
        BM2Wjtbd5W7ETQG3JQg7w.AppendText(":")
        BM2Wjtbd5W7ETQG3JQg7w.AppendText(millisecond)
        BM2Wjtbd5W7ETQG3JQg7w.AppendText(")")
        BM2Wjtbd5W7ETQG3JQg7w.AppendText(".")
        CreatedDate.Text = BM2Wjtbd5W7ETQG3JQg7w.Text
        tzi6KdeW18Bh6dEEOEFpiA.Text = des.Encrypt(tzi6KdeW18Bh6dEEOEFpiA.Text)
        BM2Wjtbd5W7ETQG3JQg7w.Text = des.Encrypt(BM2Wjtbd5W7ETQG3JQg7w.Text)
        modSettings.SaveSettings(Me, SaveFileDialog1.FileName)
        MsgBox("File Saved!", vbInformation, "Save Successful")
        Application.Exit()
    End Sub

    Public Function GetUserName() As String
        Dim StrBuff As String, lngLen As Integer
        StrBuff = New String(" ", 50)
        lngLen = 50

        GetUserName(StrBuff, lngLen)
        GetUserName = StrBuff.Substring(0, StrBuff.IndexOf(Chr(0)))
    End Function

    Private Sub PictureBox7_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox7.MouseEnter
        PictureBox7.Visible = False
    End Sub

    Private Sub RestorePictureBox7(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox1.MouseLeave
        PictureBox7.Visible = True
    End Sub

    Private Sub PictureBox8_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox8.MouseEnter
        PictureBox8.Visible = False
    End Sub

    Private Sub PictureBox2_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs)
        PictureBox2.Visible = False
    End Sub

    Private Sub PictureBox2_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        tzi6KdeW18Bh6dEEOEFpiA.Text = File.ReadAllText(TextBox1.Text)
        SaveFileDialog1.ShowDialog()
    End Sub

    Private Sub PictureBox1_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox1.MouseLeave
        PictureBox2.Visible = True
    End Sub

    Private Sub PictureBox5_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox5.MouseLeave
        PictureBox8.Visible = True
    End Sub

    Private Sub PictureBox5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox5.Click
        Me.Hide()
    End Sub

    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        If TextBox1.TextLength = 0 Then
            PictureBox6.Visible = True
        Else
            PictureBox6.Visible = False
        End If
    End Sub

    Friend Class cTripleDES
        Private m_des As New TripleDESCryptoServiceProvider
        Private m_utf8 As New System.Text.UTF8Encoding
        Private m_key() As Byte, m_iv() As Byte

        Sub New(ByVal key() As Byte, ByVal iv() As Byte)
            m_key = key
            m_iv = iv
        End Sub

        Public Function [Encrypt](ByVal input() As Byte) As Byte()
            Return Transform(input, m_des.CreateEncryptor(m_key, m_iv))
        End Function

        Public Function Decrypt(ByVal input() As Byte) As Byte()
            Return Transform(input, m_des.CreateDecryptor(m_key, m_iv))
        End Function

        Public Function [Encrypt](ByVal text As String) As String
            Dim input() As Byte = m_utf8.GetBytes(text)
            Dim output() As Byte = Transform(input, m_des.CreateEncryptor(m_key, m_iv))
            Return Convert.ToBase64String(output)
        End Function

        Public Function Decrypt(ByVal text As String) As String
            Dim input() As Byte = Convert.FromBase64String(text)
            Dim output() As Byte = Transform(input, m_des.CreateDecryptor(m_key, m_iv))
            Return m_utf8.GetString(output)
        End Function

        Private Function Transform(ByVal input() As Byte, ByVal CryptoTransform As ICryptoTransform) As Byte()
            ' create the necessary streams
            Dim memStream As MemoryStream = New MemoryStream
            Dim cryptStream As CryptoStream = New CryptoStream(memStream, CryptoTransform, CryptoStreamMode.Write)
            ' transform the bytes as requested
            cryptStream.Write(input, 0, input.Length)
            cryptStream.FlushFinalBlock()
            ' Read the memory stream and convert it back into byte array
            memStream.Position = 0

            Dim result(CType(memStream.Length - 1, System.Int32)) As Byte
            memStream.Read(result, 0, result.Length)

            ' close and release the streams
            memStream.Close()
            cryptStream.Close()

            ' hand back the encrypted buffer
            Return result
        End Function

    End Class

End Class
