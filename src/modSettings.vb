Imports System.Xml

Module modSettings
    ''' <summary>
    ''' Writes every text box on the form (TextBox and RichTextBox) to a plain XML file, one Setting
    ''' element a box, named by the control's Name and holding its Text.
    ''' </summary>
    Public Sub SaveSettings(ByVal Form As Form, ByVal FileName As String)
        Dim Writer As New XmlTextWriter(FileName, System.Text.Encoding.UTF8)
        Writer.Formatting = Formatting.Indented
        Writer.WriteStartDocument()
        Writer.WriteStartElement("Settings")
        For Each Box As Control In Form.Controls
            If TypeOf Box Is TextBoxBase Then
                Writer.WriteStartElement("Setting")
                Writer.WriteAttributeString("Name", Box.Name)
                Writer.WriteString(Box.Text)
                Writer.WriteEndElement()
            End If
        Next
        Writer.WriteEndElement()
        Writer.WriteEndDocument()
        Writer.Close()
    End Sub
End Module
