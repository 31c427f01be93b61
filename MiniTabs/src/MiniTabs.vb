' Declares the designer half of a Windows Forms user control: three public events, a product-type
' field, three Double arrays and three picture boxes.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class MiniTabs
    Inherits System.Windows.Forms.UserControl

    Public Event SeasonChanged As SeasonChangedEventHandler
    Public Event ProductPropertiesChanged As ProductPropertiesChangedEventHandler
    Public Event PlateSelChanged As PlateSelChangedEventHandler
    Dim VarProdType As ProdType
    ''' <summary>
    ''' These arrays are declared without bounds, so each stays Nothing until assigned or ReDim'd,
    ''' and indexing one earlier throws NullReferenceException.
    ''' </summary>
    Dim PlateHeight() As Double
    Dim PlateSide() As Double
    Dim PlateSpacing() As Double

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods handle these boxes' events through Handles clauses.
    ''' </summary>
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents PictureBox3 As PictureBox
    Friend WithEvents PictureBox2 As PictureBox
End Class
