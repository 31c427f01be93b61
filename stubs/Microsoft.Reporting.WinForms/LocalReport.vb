' Stand-in for Microsoft.Reporting.WinForms.LocalReport; see ReportViewer.vb. A report renderer is not
' rebuilt here: Render reads the report definition (.rdlc, RDL XML of any version), checks that the
' parameters set and the data sources given match what it declares, and returns a PDF that lists each
' declared parameter's prompt with the value set for it.
Imports System.IO
Imports System.Xml.Linq
Imports sharpPDF
Imports sharpPDF.Enumerators

Public Class LocalReport
    Private ReadOnly mValues As New Dictionary(Of String, String)

    ''' <summary>The report definition file (.rdlc).</summary>
    Public Property ReportPath As String

    Public ReadOnly Property DataSources As New List(Of ReportDataSource)

    ''' <summary>Sets a parameter's value; throws if the report definition declares no such parameter.</summary>
    Public Sub SetParameters(ByVal parameter As ReportParameter)
        CheckDeclared(Definition(), parameter.Name)
        mValues(parameter.Name) = parameter.Value
    End Sub

    ''' <summary>
    ''' Renders the report in format ("PDF" only) and returns the file's bytes. The page is Letter, as
    ''' the deviceInfo MelneLin passes asks.
    ''' </summary>
    Public Function Render(ByVal format As String, ByVal deviceInfo As String, ByRef mimeType As String, ByRef encoding As String, ByRef fileNameExtension As String, ByRef streams As String(), ByRef warnings As Warning()) As Byte()
        If Not String.Equals(format, "PDF", StringComparison.OrdinalIgnoreCase) Then
            Throw New NotSupportedException("Only PDF rendering is available, not " & format & ".")
        End If
        Dim rdl As XElement = Definition()
        For Each name As String In mValues.Keys
            CheckDeclared(rdl, name)
        Next
        For Each dataSet As XElement In rdl.Elements.Where(Function(e) e.Name.LocalName = "DataSets").Elements
            Dim dataSetName As String = CStr(dataSet.Attribute("Name"))
            If Not DataSources.Any(Function(d) d.Name = dataSetName) Then
                Throw New InvalidOperationException("No data source was given for the data set '" & dataSetName & "'.")
            End If
        Next

        Dim doc As New pdfDocument(Path.GetFileNameWithoutExtension(ReportPath), "")
        Dim page As pdfPage = doc.addPage()
        page.addText(Path.GetFileNameWithoutExtension(ReportPath), 50, 740, predefinedFont.csHelveticaBold, 16)
        Dim y As Integer = 710
        For Each p As XElement In Parameters(rdl)
            If y < 50 Then
                page = doc.addPage()
                y = 740
            End If
            Dim name As String = CStr(p.Attribute("Name"))
            Dim prompt As XElement = p.Elements.FirstOrDefault(Function(e) e.Name.LocalName = "Prompt")
            Dim value As String = Nothing
            mValues.TryGetValue(name, value)
            page.addText(If(prompt Is Nothing OrElse prompt.Value = "", name, prompt.Value), 50, y, predefinedFont.csHelveticaBold, 10)
            page.addText(value, 250, y, predefinedFont.csHelvetica, 10)
            y -= 14
        Next

        Dim file As String = Path.GetTempFileName()
        Try
            doc.createPDF(file)
            mimeType = "application/pdf"
            encoding = Nothing
            fileNameExtension = "pdf"
            streams = New String() {}
            warnings = New Warning() {}
            Return IO.File.ReadAllBytes(file)
        Finally
            IO.File.Delete(file)
        End Try
    End Function

    ' The root Report element of the definition at ReportPath.
    Private Function Definition() As XElement
        Dim rdl As XElement
        Using stream As FileStream = File.OpenRead(ReportPath)
            rdl = XDocument.Load(stream).Root
        End Using
        If rdl.Name.LocalName <> "Report" Then Throw New InvalidDataException(ReportPath & " is not a report definition.")
        Return rdl
    End Function

    Private Shared Function Parameters(ByVal rdl As XElement) As IEnumerable(Of XElement)
        Return rdl.Elements.Where(Function(e) e.Name.LocalName = "ReportParameters").Elements.Where(Function(e) e.Name.LocalName = "ReportParameter")
    End Function

    Private Shared Sub CheckDeclared(ByVal rdl As XElement, ByVal name As String)
        If Not Parameters(rdl).Any(Function(p) CStr(p.Attribute("Name")) = name) Then
            Throw New ArgumentException("The report definition declares no parameter '" & name & "'.")
        End If
    End Sub
End Class
