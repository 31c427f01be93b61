' Paints parts of a small tabbed window with GDI+: a two-tab header with labels, a red underline
' for the selected tab, a summer/winter selector and a bitmap shrunk to a fifth. Each public
' method draws directly onto the Graphics of the PaintEventArgs it is given. The tab or type
' argument picks one of two states, with 0 meaning the first. Every pen, brush, font, path and
' temporary bitmap is created per call and disposed before returning.
Option Explicit On
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports Microsoft.VisualBasic

Public Class ClsDraw
    ''' <summary>
    ''' Builds a closed path of four edges joined clockwise by corner arcs, starting top-right at
    ''' 270°, then fills it with br. The radius is used as the arc's bounding width and height, so
    ''' each corner curve spans radius pixels, and the shape sits one pixel left of x.
    ''' </summary>
    Private Sub DrawRoundRect(ByVal g As Graphics, ByVal p As Pen, ByVal br As Brush, ByVal x As Integer, ByVal y As Integer, ByVal width As Integer, ByVal height As Integer, ByVal radius As Integer)
        Dim gp As New GraphicsPath
        g.SmoothingMode = SmoothingMode.HighQuality
        gp.AddLine(x + radius - 1, y, x + width - radius, y)
        gp.AddArc(x + width - radius - 1, y, radius, radius, 270, 90)
        gp.AddLine(x + width - 1, y + radius, x + width - 1, y + height - radius)
        gp.AddArc(x + width - radius - 1, y + height - radius, radius, radius, 0, 90)
        gp.AddLine(x + width - radius - 1, y + height, x + radius - 1, y + height)
        gp.AddArc(x - 1, y + height - radius, radius, radius, 90, 90)
        gp.AddLine(x - 1, y + height - radius, x - 1, y + radius)
        gp.AddArc(x - 1, y, radius, radius, 180, 90)
        gp.CloseFigure()
        g.FillPath(br, gp)
        gp.Dispose()
    End Sub

    ''' <summary>
    ''' Tab 0 gets the MiniTab1 background and any other value MiniTab2, both at (8, 25). Labels
    ''' txt(0) and txt(1) go at x 35 and 142 on y 27, so txt needs at least two entries.
    ''' </summary>
    Public Sub DrawTabs(ByVal Tabs As Integer, ByVal e As PaintEventArgs, ByVal txt() As String)
        Dim Str As String = ""
        Dim f As New Font("Arial", 10, FontStyle.Bold)
        Dim sf As New StringFormat
        ' NoFontFallback keeps glyphs to Arial instead of substituting another font for missing
        ' characters.
        sf.FormatFlags = StringFormatFlags.NoFontFallback
        Dim GrayPen As New Pen(Color.FromArgb(50, 235, 235, 235))
        Dim GrayBrush As New SolidBrush(Color.FromArgb(255, 235, 235, 235))
        Dim WhitePen As New Pen(Color.FromArgb(50, 250, 250, 250))
        Dim WhiteBrush As New SolidBrush(Color.FromArgb(255, 255, 255, 255))
        If Tabs = 0 Then
            Using img As Image = My.Resources.MiniTab1
                e.Graphics.DrawImage(img, New Point(8, 25))
            End Using
        Else
            Using img As Image = My.Resources.MiniTab2
                e.Graphics.DrawImage(img, New Point(8, 25))
            End Using
        End If

        Dim BlackPen As New Pen(Color.FromArgb(255, 0, 0, 0))
        Str = txt(0)
        e.Graphics.DrawString(Str, f, BlackPen.Brush, 35, 27, sf)
        Str = txt(1)
        e.Graphics.DrawString(Str, f, BlackPen.Brush, 142, 27, sf)
        f.Dispose()
        sf.Dispose()
        GrayPen.Dispose()
        GrayBrush.Dispose()
        WhitePen.Dispose()
        WhiteBrush.Dispose()
        BlackPen.Dispose()
    End Sub
    ''' <summary>
    ''' Draws a 3-pixel, semi-transparent red line at y 25 from x 18 to 104 for tab 0, or from 136
    ''' to 222 for any other Tabs value.
    ''' </summary>
    Public Sub DrawSelectedLine(ByVal Tabs As Integer, ByVal e As PaintEventArgs)
        Dim x1 As Integer = CInt(IIf(Tabs = 0, 18, 136))
        Dim y1 As Integer = 25
        Dim x2 As Integer = CInt(IIf(Tabs = 0, 104, 222))
        Dim y2 As Integer = 25
        Dim sourlignePen As New Pen(Color.FromArgb(150, 200, 50, 50), 3)
        e.Graphics.SmoothingMode = SmoothingMode.HighQuality
        e.Graphics.DrawLine(sourlignePen, x1, y1, x2, y2)
        sourlignePen.Dispose()
    End Sub
    ''' <summary>
    ''' Type 0 draws Txt(0) in opaque red and Txt(1) faded to alpha 40, with the active summer icon
    ''' and the disabled winter icon. Any other type swaps the emphasis and the icons. Text starts
    ''' at x 0 and W/2, and the 24-pixel icons sit at x 96 and W - 34.
    ''' </summary>
    Public Sub DrawSummerWinter(ByVal type As Integer, ByVal e As PaintEventArgs, ByVal W As Integer, ByVal Txt() As String)
        e.Graphics.TextRenderingHint = System.Drawing.Text.TextRenderingHint.AntiAlias
        e.Graphics.SmoothingMode = SmoothingMode.AntiAlias
        e.Graphics.Clear(Color.FromArgb(255, 200, 200, 200))
        If type = 0 Then
            Dim RedBrush As New SolidBrush(Color.FromArgb(255, 195, 18, 0))
            Dim BlueBrush As New SolidBrush(Color.FromArgb(40, 76, 146, 192))
            Dim f As New Font("Arial", 15, FontStyle.Bold)
            e.Graphics.DrawString(Txt(0), f, RedBrush, 0, 0)
            e.Graphics.DrawString(Txt(1), f, BlueBrush, W / 2, 0)
            Using img As Image = My.Resources.Summer
                e.Graphics.DrawImage(img, 96, 0, 24, 24)
            End Using
            Using img As Image = My.Resources.WinterDis
                e.Graphics.DrawImage(img, W - 34, 0, 24, 24)
            End Using
            RedBrush.Dispose()
            BlueBrush.Dispose()
            f.Dispose()
        Else
            Dim RedBrush As New SolidBrush(Color.FromArgb(40, 195, 18, 0))
            Dim BlueBrush As New SolidBrush(Color.FromArgb(255, 76, 146, 192))
            Dim f As New Font("Arial", 15, FontStyle.Bold)
            e.Graphics.DrawString(Txt(0), f, RedBrush, 0, 0)
            e.Graphics.DrawString(Txt(1), f, BlueBrush, W / 2, 0)
            Using img As Image = My.Resources.SummerDis
                e.Graphics.DrawImage(img, 96, 0, 24, 24)
            End Using
            Using img As Image = My.Resources.Winter
                e.Graphics.DrawImage(img, W - 34, 0, 24, 24)
            End Using
            RedBrush.Dispose()
            BlueBrush.Dispose()
            f.Dispose()
        End If
    End Sub
    ''' <summary>
    ''' Copies Img, scales it to a fifth of each side with bicubic interpolation into a temporary
    ''' bitmap, and draws that at PosX, PosY. A 500 × 300 image becomes 100 × 60. CInt rounds, so a
    ''' 123-pixel side becomes 25, and a side of 2 pixels or less becomes 0, which the Bitmap
    ''' constructor rejects.
    ''' </summary>
    Public Sub ResizeAndPaint(ByVal e As PaintEventArgs, ByVal Img As Bitmap, ByVal PosX As Integer, ByVal PosY As Integer)
        Dim Bm3 As Bitmap = New Bitmap(CType(Img, Global.System.Drawing.Image))
        Dim w, H As Integer
        Dim w2, H2 As Integer

        w = CInt(Bm3.Width / 5)
        H = CInt(Bm3.Height / 5)
        w2 = CInt(Val(w))
        H2 = CInt(Val(H))
        Dim tmp As New Bitmap(w2, H2)
        Dim g As Graphics = Graphics.FromImage(tmp)
        g.InterpolationMode = InterpolationMode.HighQualityBicubic
        g.DrawImage(Bm3, New Rectangle(0, 0, w2, H2), New Rectangle(0, 0, Bm3.Width, Bm3.Height), GraphicsUnit.Pixel)
        e.Graphics.DrawImage(tmp, PosX, PosY)
        g.Dispose()
        Bm3.Dispose()
        tmp.Dispose()

    End Sub
End Class
