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
End Module
