' Declares nested types shared by the form's partial class files.
Option Strict Off
Option Explicit On

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Pairs a section count with a section length.
    ''' </summary>
    Public Structure PlateSect
        Dim NbrSection As Integer
        Dim Sectionlength As Double
    End Structure
    Public Enum Unlocked_software
        ''' <summary>
        ''' Sole member, explicitly valued -1.
        ''' </summary>
        IPE6_core_height = -1
    End Enum


End Class
