' Shows a dialog that paints one heading and a column of text rows directly onto the form surface
' instead of using controls. The caller fills the public Dimensions field, and the Paint handler
' reads it on every repaint: Type becomes the underlined heading and each entry of the Dimensions
' array becomes one row. Rows are spaced by the measured height of a sample string. A helper
' builds a rounded-rectangle path, outlines it and fills it with a faint translucent brush.
Imports System.Drawing.Drawing2D

Public Class frmDimensions
    Structure DimDetails
        Public Type As String
        Public Dimensions As String()
        Public Units As String()
    End Structure

    ''' <summary>
    ''' Read on every repaint, so a change shows only at the next Paint. If its Dimensions array is
    ''' Nothing, the For Each over it throws.
    ''' </summary>
    Public Dimensions As DimDetails

    Private Sub frmDimensions_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.StartPosition = FormStartPosition.CenterParent
    End Sub

    Private Sub TitleBarVista1_ClosePressed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Traces the outline clockwise, starting on the top edge. Each straight edge is joined to the
    ''' next by a 90-degree arc whose bounding square is radius pixels on a side.
    ''' </summary>
    Private Sub DrawRoundRect(ByVal g As Graphics, ByVal p As Pen, ByVal x As Integer, ByVal y As Integer, ByVal width As Integer, _
                          ByVal height As Integer, ByVal radius As Integer)
        Dim gp As New GraphicsPath
        ' Nécessaire pour le dessin et anti-aliasing de la forme

        g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias


        ' Création du GraphicsPath 
        gp.AddLine(x + radius, y, x + width - radius, y)
        gp.AddArc(x + width - radius, y, radius, radius, 270, 90)
        gp.AddLine(x + width, y + radius, x + width, y + height - radius)
        gp.AddArc(x + width - radius, y + height - radius, radius, radius, 0, 90)
        gp.AddLine(x + width - radius, y + height, x + radius, y + height)
        gp.AddArc(x, y + height - radius, radius, radius, 90, 90)
        gp.AddLine(x, y + height - radius, x, y + radius)
        gp.AddArc(x, y, radius, radius, 180, 90)
        ' CloseFigure joins the last arc back to the start so DrawPath and FillPath both see one
        ' closed shape. The later fill uses alpha 10 of 255, so it only faintly tints the area.
        gp.CloseFigure()

        ' Dessiner la forme
        g.DrawPath(p, gp)

        ' Remplissage du coin rond du bord d'un cadre
        Dim fill As New SolidBrush(Color.FromArgb(10, 6, 35, 31))

        ' Effctuer le remplissage 
        g.FillPath(fill, gp)

        gp.Dispose()
    End Sub

    Private Sub frmDimensions_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        e.Graphics.SmoothingMode = SmoothingMode.AntiAlias
        e.Graphics.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAlias

        Using borderPen As New Pen(Color.FromArgb(200, Color.Black), 2)
            ' The frame starts 3 pixels in, and its bottom edge sits 72 pixels above the form's
            ' outer height.
            e.Graphics.DrawRectangle(borderPen, 3, 3, Me.Width - 13, Me.Height - 75)
        End Using

        Dim fBold As FontStyle
        fBold = FontStyle.Bold Or FontStyle.Underline
        Dim sSize As SizeF

        ' Measuring "XXX" in the same 12-point Consolas used for the rows gives the line height
        ' that sets the row spacing.
        Using measureFont As New Font("Consolas", 12, FontStyle.Regular)
            sSize = e.Graphics.MeasureString("XXX", measureFont)
        End Using

        Using titleFont As New Font("Consolas", 14, fBold), titleBrush As New SolidBrush(Color.FromArgb(200, Color.Black))
            e.Graphics.DrawString(Me.Dimensions.Type, titleFont, titleBrush, 15, 20)
        End Using


        Dim i As Integer = 0
        Using rowFont As New Font("Consolas", 12, FontStyle.Regular), rowBrush As New SolidBrush(Color.FromArgb(200, Color.Black))
            For Each dimension In Me.Dimensions.Dimensions
                ' Row i is drawn at y = 55 + i × line height. For example, a measured height of 19
                ' puts the third row (i = 2) at 55 + 38 = 93.
                e.Graphics.DrawString(dimension, rowFont, rowBrush, 15, 50 + i * sSize.Height + 5)
                i += 1
            Next
        End Using
    End Sub

    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        ' Closed, so that the modal loop enables its owner again (under Mono a dialog that is only
        ' disposed leaves its owner disabled), then disposed: callers need a new instance.
        Me.Close()
        Me.Dispose()
    End Sub
End Class
