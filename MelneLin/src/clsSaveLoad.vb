''' <summary>
''' Reads a project (.wpf) that ClsXML wrote back into the same controls, in the order of the
''' product's field list, so that each unit is set before its value.
''' </summary>
Public Class clsSaveLoad

    Public Sub LoadFileFromXML(ByVal FileName As String)
        Dim Doc As New System.Xml.XmlDocument
        Doc.Load(FileName)
        Dim Product As Integer = 1
        While RecordOf(Product) <> Doc.DocumentElement.Name
            Product += 1
        End While

        frm.LoadFromFile = True
        For Each Field As String In FieldsOf(Product)
            Dim Node As System.Xml.XmlNode = Doc.DocumentElement.SelectSingleNode(Field)
            If Node Is Nothing Or Field = "Model" Then Continue For
            If Field = "Version" Then
                modMain.FileSoftVersion = Node.InnerText
                Continue For
            End If
            Dim Ctl As Control = FieldControl(Field, Product)
            If Ctl IsNot Nothing Then SetFieldValue(Ctl, Node.InnerText)
        Next
        frm.LoadFromFile = False
    End Sub

End Class
