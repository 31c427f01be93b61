' Stand-in for Microsoft.Reporting.WinForms.ReportDataSource; see ReportViewer.vb.
' The data given to a report for one of the data sets its definition declares, by name.
Public Class ReportDataSource
    Friend ReadOnly Name As String
    Friend ReadOnly Value As Object

    Public Sub New(ByVal name As String, ByVal dataSourceValue As Object)
        Me.Name = name
        Value = dataSourceValue
    End Sub
End Class
