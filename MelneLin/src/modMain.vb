Imports System.Windows.Forms
Imports System.Management
Imports TabHeader
Imports ModPrice
''' <summary>
''' Process-wide state; Booleans start False, references Nothing until assigned.
''' </summary>
Module modMain
    Public frm As MainForm
    Public WithPrice As Boolean
    Public NoLimits As Boolean
    Public INTERCO As Boolean
    Public FileSoftVersion As String
    Public PlateHeightNoLimit As Boolean
    Public ShowIPE6IP As Boolean

    ''' <summary>
    ''' Hands a document or an address to the desktop: the shell on Windows, xdg-open elsewhere.
    ''' </summary>
    Public Sub OpenOnDesktop(ByVal Target As String)
        If Environment.OSVersion.Platform = PlatformID.Win32NT Then
            System.Diagnostics.Process.Start(Target)
        Else
            System.Diagnostics.Process.Start("xdg-open", """" & Target & """")
        End If
    End Sub
End Module
