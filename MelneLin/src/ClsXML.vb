''' <summary>
''' Writes the project (.wpf): one element per saved field of the chosen product, under a root
''' named after the product's record.
''' </summary>
Public Class ClsXML

    Public Sub SaveFile(ByVal FileName As String)
        Dim Product As Integer = IIf(frm.ProductTypeHX1.SelectedIndex > 0, frm.ProductTypeHX1.SelectedIndex, 1)
        Dim Doc As New System.Xml.XmlDocument
        Dim Root As System.Xml.XmlElement = Doc.AppendChild(Doc.CreateElement(RecordOf(Product)))
        For Each Field As String In FieldsOf(Product)
            Dim Value As String
            Select Case Field
                Case "Version"
                    Value = My.Application.Info.Version.ToString
                Case "Model"
                    Value = frm.ModelNumber
                Case Else
                    Dim Ctl As Control = FieldControl(Field, Product)
                    If Ctl Is Nothing Then Continue For
                    Value = FieldValue(Ctl)
            End Select
            Root.AppendChild(Doc.CreateElement(Field)).InnerText = Value
        Next
        Doc.Save(FileName)
    End Sub

End Class
