' Stand-in for Microsoft.Reporting.WinForms.ReportViewer, the report viewer control, which is not served
' by any package registry. MelneLin never shows the viewer: it only renders its LocalReport to PDF, so
' this is a plain object holding that report (see LocalReport.vb). Only the members MelneLin calls.
Public Class ReportViewer
    Public ReadOnly Property LocalReport As New LocalReport
End Class
