Imports System.Text
Imports System.IO
Imports System.Security
Imports System.Security.Cryptography
Public Class Enter_Code

    Public regnot As New regnot


    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Public ProgramName As String = regnot.ProgramName
#Region "CRYPTOGRAPHY"

    Friend Class cTripleDES
        Private m_des As New System.Security.Cryptography.TripleDESCryptoServiceProvider
        Private m_utf8 As New System.Text.UTF8Encoding
        Private m_key() As Byte
        Private m_iv() As Byte
        Public Sub New(ByVal key() As Byte, ByVal iv() As Byte)
            m_key = key
            m_iv = iv
        End Sub
        Public Function Encrypt(ByVal input() As Byte) As Byte()
            Return Transform(input, _
            m_des.CreateEncryptor(m_key, m_iv))
        End Function
        Public Function Decrypt(ByVal input() As Byte) As Byte()
            Return Transform(input, _
            m_des.CreateDecryptor(m_key, m_iv))
        End Function

        Public Function Encrypt(ByVal text As String) As String
            Dim input() As Byte = m_utf8.GetBytes(text)
            Dim output() As Byte = Transform(input, _
                m_des.CreateEncryptor(m_key, m_iv))
            Return Convert.ToBase64String(output)
        End Function
        Public Function Decrypt(ByVal text As String) As String
            Dim input() As Byte = Convert.FromBase64String(text)
            Dim output() As Byte = Transform(input, _
            m_des.CreateDecryptor(m_key, m_iv))
            Return m_utf8.GetString(output)
        End Function

        Private Function Transform(ByVal input() As Byte, _
            ByVal CryptoTransform _
            As System.Security.Cryptography.ICryptoTransform) _
            As Byte()
            Dim memStream As _
               New System.IO.MemoryStream
            Dim cryptStream As _
               New System.Security.Cryptography.CryptoStream(memStream, CryptoTransform, _
             System.Security.Cryptography.CryptoStreamMode.Write)
            cryptStream.Write(input, 0, input.Length)
            cryptStream.FlushFinalBlock()
            memStream.Position = 0
            Dim result(CInt(memStream.Length - 1)) As Byte
            memStream.Read(result, 0, result.Length)
            memStream.Close()
            cryptStream.Close()
            Return result
        End Function
    End Class
#End Region

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        CheckAdmin()
    End Sub

    Public Sub CheckAdmin()
        Checkmatch()

    End Sub

    Public NameNum As String
#Region "CHECK MATCH"

    Public Sub Checkmatch()

        NameNum = TextBox1.Text
        NameNum = des.Encrypt(NameNum)
        NameNum = NameNum.Remove(0, NameNum.Length - 10)

        If NameNum = TextBox2.Text Then
            ProcessOK()

        Else
            TextBox2.Text = ""
            MsgBox("That code was incorrect.", MsgBoxStyle.Information, "Incorrect Code")
        End If
    End Sub

    Public Sub ProcessOK()
        Dim newreg As New regnot
        newreg.IsOK = "Yes"
        newreg.Show()
        Me.Hide()
    End Sub
#End Region

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Hide()
        regnot.Show()
    End Sub

    Private ReadOnly key() As Byte = { _
    &H1, &H2, &H3, &H4, &H5, &H6, _
    &H7, &H8, &H9, &HA, &HB, &HC, _
    &HD, &HE, &HF, &H10, &H11, &H12, _
    &H13, &H14, &H15, &H16, &H17, &H18}
    Private ReadOnly iv() As Byte = { _
               &H1, &H2, &H3, &H4, &H5, _
               &H6, &H7, &H8}

    Dim des As New cTripleDES(key, iv)

End Class
