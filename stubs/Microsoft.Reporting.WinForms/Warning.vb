' Stand-in for Microsoft.Reporting.WinForms.Warning; see ReportViewer.vb.
' A note about a rendering; this stand-in's Render never gives any, so the type has no members.
Public Class Warning
End Class
