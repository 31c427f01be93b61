''' <summary>
''' Paints an economics summary during a Windows Forms paint event: a part-type label with a drop
''' shadow, a framed block of titles, and two three-by-three tables of energy and dollar savings.
''' DrawEcono is the entry point and calls the steps in a fixed order, so grid lines and headers are
''' drawn before the values that sit in their cells. DrawDetails copies figures from the economics
''' object into the two EconoDetails arrays, works out the totals, and then draws them. The dollar
''' table uses the energy table's cell layout moved down 220 pixels, and DrawRoundRect draws every
''' rounded frame.
''' </summary>
Public Class ClsDrawEcono

#Region "StructDeclaration"
    ''' <summary>
    ''' One table cell. Value is the number to show. Unit is plain text appended to the energy
    ''' cells, but it is the tail of a numeric format string for the dollar cells.
    ''' </summary>
    Public Structure EconoDetails
        Dim Value As Single
        Dim Unit As String
    End Structure

    ''' <summary>
    ''' Text and styling for one title: its top-left position, colour, font size and font style.
    ''' </summary>
    Public Structure Title
        Dim Name As String
        Dim X As Integer
        Dim Y As Integer
        Dim Color As System.Drawing.Color
        Dim FontSize As Integer
        Dim FontStyle As System.Drawing.FontStyle
    End Structure
#End Region

#Region "VariableDeclaration"
    ''' <summary>
    ''' DrawTitleEcono reads its titles from the TabTitles of the ClsDraw argument, not from this
    ''' field.
    ''' </summary>
    Public TabTitles() As Title
    ''' <summary>
    ''' The first index is the column (0 cooling, 1 heating, 2 total) and the second is the row (0
    ''' sensible, 1 latent, 2 total), matching the x and y offsets in DrawDetails. DrawDetails
    ''' rewrites every cell on each paint.
    ''' </summary>
    Public EconoDetailsEnergy(,) As EconoDetails
    Public EconoDetailsDollars(,) As EconoDetails
#End Region

#Region "Drawing operations"

    Public Sub New()
        ' ReDim (2, 2) allows indexes 0 to 2 in each dimension, giving the nine cells that the
        ' drawing loops visit.
        ReDim EconoDetailsEnergy(2, 2)
        ReDim EconoDetailsDollars(2, 2)
    End Sub

    ''' <summary>
    ''' Each corner arc uses a bounding box radius pixels square, so the curve itself spans
    ''' radius/2. GraphicsPath joins the end of each segment to the start of the next with a
    ''' straight line. For example, with radius 15 each corner bends over 7.5 pixels.
    ''' </summary>
    Public Sub DrawRoundRect(ByVal g As Graphics, ByVal p As Pen, ByVal x As Integer, ByVal y As Integer, ByVal width As Integer, ByVal height As Integer, ByVal radius As Integer)
        'set up a new GraphicsPath object
        Dim gp As New System.Drawing.Drawing2D.GraphicsPath
        'set the smoothing mode to get rounded corners
        'that are nicely antialiased
        g.SmoothingMode = Drawing.Drawing2D.SmoothingMode.AntiAlias
        'top line
        gp.AddLine(x + radius, y, x + width - radius, y)
        'top right corner
        gp.AddArc((x + width) - radius, y, radius, radius, 270, 90)
        'right line
        gp.AddLine(x + width, y + radius, x + width, (y + height) - radius)
        'bottom right corner
        gp.AddArc((x + width) - radius, (y + height) - radius, radius, radius, 0, 90)
        'bottom line
        gp.AddLine((x + width) - radius, y + height, x + radius, y + height)
        'bottom left corner
        gp.AddArc(x, (y + height) - radius, radius, radius, 90, 90)
        'left line
        gp.AddLine(x, (y + height) - radius, x, y + radius)
        'top left corner
        gp.AddArc(x, y, radius, radius, 180, 90)
        'end the figure
        gp.CloseFigure()
        ' The outline is stroked first and then the nearly transparent fill (alpha 10) is painted
        ' over it, so the inner half of the outline is tinted slightly. The caller keeps ownership
        ' of the pen.
        g.DrawPath(p, gp)
        Dim b As New SolidBrush(Color.FromArgb(10, 6, 35, 31))
        g.FillPath(b, gp)
        'dispose of the objects
        gp.Dispose()
        b.Dispose()
    End Sub

    Private Sub DrawRectangle(ByVal e As System.Windows.Forms.PaintEventArgs, ByVal posx As Integer) 'Drawing Arrow (Box from two to supply and exhaust drawing (left to right))
        Dim posy
        Dim x As Integer = posx - 185
        Dim y As Integer = posy - 2
        Dim width As Integer = 185
        Dim height As Integer = 128
        Dim p As New Pen(Color.FromArgb(30, 6, 35, 31))
        ' Four boxes of the same size: two columns 385 pixels apart and two rows 140 pixels apart,
        ' starting 10 pixels above y.
        DrawRoundRect(e.Graphics, p, x, y - 10, width, height, 15)
        DrawRoundRect(e.Graphics, p, x, y + 130, width, height, 15)
        DrawRoundRect(e.Graphics, p, x + 385, y - 10, width, height, 15)
        DrawRoundRect(e.Graphics, p, x + 385, y + 130, width, height, 15)
        Dim b As New SolidBrush(Color.FromArgb(10, 6, 35, 31))
        Dim p1 As New Pen(Color.FromArgb(75, 3, 17, 15), 1)
        ' The small grid below uses fixed form coordinates and ignores posx.
        e.Graphics.FillRectangle(b, 263, 438, 185, 92)
        e.Graphics.DrawRectangle(p1, 263, 438, 185, 92)
        e.Graphics.FillRectangle(b, 325, 455, 123, 15)
        e.Graphics.FillRectangle(b, 263, 470, 62, 60)
        e.Graphics.DrawLine(p1, 325, 455, 325, 530)
        e.Graphics.DrawLine(p1, 380, 455, 380, 530)
        e.Graphics.DrawLine(p1, 263, 470, 448, 470)
        e.Graphics.DrawLine(p1, 325, 455, 448, 455)
        e.Graphics.DrawLine(p1, 263, 490, 448, 490)
        e.Graphics.DrawLine(p1, 263, 510, 448, 510)
    End Sub

    Public Sub DrawEcono(ByVal e As System.Windows.Forms.PaintEventArgs, ByVal PartType As String, ByVal cls As ClsDraw, ByVal clsEcono As ClsEcono.ClsEconomics)
        Try
            Dim g = e.Graphics
            ' These settings stay on the Graphics object, so every later step draws and writes
            ' text with antialiasing.
            g.SmoothingMode = Drawing.Drawing2D.SmoothingMode.AntiAlias
            g.TextRenderingHint = System.Drawing.Text.TextRenderingHint.AntiAlias
            ' Order matters: each step paints over the previous one. An exception in any step ends
            ' the rest of the painting without being raised to the caller.
            DrawPartType(e, PartType)
            DrawTitleEcono(e, cls)
            DrawDetailsHeader(e)
            DrawDetails(e, clsEcono)
        Catch
        End Try
    End Sub

    Private Sub DrawDetails(ByVal e As System.Windows.Forms.PaintEventArgs, ByVal clsEcono As ClsEcono.ClsEconomics)
        Try
            'fonts
            Dim BoldFont As New Font("Arial", 14, FontStyle.Bold)
            Dim RegFont As New Font("Arial", 12, FontStyle.Regular)
            'brushes
            Dim b As New StringFormat
            Dim myBrush As New SolidBrush(Color.FromArgb(150, 3, 17, 15))
            'Rectangle
            Dim rect As System.Drawing.RectangleF
            Dim LVLIC = clsEcono.LVLICool
            ' A source value that IsNumeric rejects is shown as 0.
            EconoDetailsEnergy(0, 0).Value = IIf(IsNumeric(clsEcono.SEConsCoolWR), clsEcono.SEConsCoolWR, 0)
            EconoDetailsEnergy(0, 0).Unit = "KWh"
            EconoDetailsEnergy(0, 1).Value = IIf(IsNumeric(clsEcono.LEConsCoolWR), clsEcono.LEConsCoolWR, 0)
            EconoDetailsEnergy(0, 1).Unit = "KWh"
            ' The row total is rounded to clsEcono.DecimalPlace. For example, 120.456 plus 30.1
            ' with DecimalPlace 1 shows as 150.6.
            EconoDetailsEnergy(0, 2).Value = Math.Round(CSng(IIf(IsNumeric(EconoDetailsEnergy(0, 0).Value + EconoDetailsEnergy(0, 1).Value), EconoDetailsEnergy(0, 0).Value + EconoDetailsEnergy(0, 1).Value, 0)), clsEcono.DecimalPlace)
            EconoDetailsEnergy(0, 2).Unit = "KWh"

            EconoDetailsEnergy(1, 0).Value = IIf(IsNumeric(clsEcono.SEConsHeatWR), clsEcono.SEConsHeatWR, 0)
            EconoDetailsEnergy(1, 0).Unit = "KWh"
            EconoDetailsEnergy(1, 1).Value = IIf(IsNumeric(clsEcono.LEConsHeatWR), clsEcono.LEConsHeatWR, 0)
            EconoDetailsEnergy(1, 1).Unit = "KWh"
            EconoDetailsEnergy(1, 2).Value = Math.Round(CSng(IIf(IsNumeric(EconoDetailsEnergy(1, 0).Value + EconoDetailsEnergy(1, 1).Value), EconoDetailsEnergy(1, 0).Value + EconoDetailsEnergy(1, 1).Value, 0)), clsEcono.DecimalPlace)
            EconoDetailsEnergy(1, 2).Unit = "KWh"

            ' The total-sensible cell is not rounded, unlike the row totals.
            EconoDetailsEnergy(2, 0).Value = IIf(IsNumeric(EconoDetailsEnergy(0, 0).Value + EconoDetailsEnergy(1, 0).Value), EconoDetailsEnergy(0, 0).Value + EconoDetailsEnergy(1, 0).Value, 0)
            EconoDetailsEnergy(2, 0).Unit = "KWh"
            ' The heating-latent term is read from MainForm.clsEcono rather than from the clsEcono
            ' argument, so this cell only agrees with (1, 1) when both refer to the same data.
            EconoDetailsEnergy(2, 1).Value = IIf(IsNumeric(clsEcono.LEConsCoolWR + MainForm.clsEcono.LEConsHeatWR), clsEcono.LEConsCoolWR + MainForm.clsEcono.LEConsHeatWR, 0)
            EconoDetailsEnergy(2, 1).Unit = "KWh"
            EconoDetailsEnergy(2, 2).Value = Math.Round(CSng(IIf(IsNumeric(EconoDetailsEnergy(0, 2).Value + EconoDetailsEnergy(1, 2).Value), EconoDetailsEnergy(0, 2).Value + EconoDetailsEnergy(1, 2).Value, 0)), clsEcono.DecimalPlace)
            EconoDetailsEnergy(2, 2).Unit = "KWh"

            b.LineAlignment = StringAlignment.Center
            ' Values are right-aligned and vertically centred in cells 135 wide and 25 high.
            ' Columns start at x 405, 545 and 685, and rows at y 200, 230 and 260.
            b.Alignment = StringAlignment.Far
            For x = 0 To 2
                For y = 0 To 2
                    rect = New System.Drawing.RectangleF(405 + (x * 140), 200 + (30 * y), 135, 25)
                    e.Graphics.DrawString(String.Format("{0} {1}", EconoDetailsEnergy(x, y).Value, EconoDetailsEnergy(x, y).Unit), RegFont, myBrush, rect, b)
                Next
            Next

            EconoDetailsDollars(0, 0).Value = clsEcono.SECostCoolWR
            ' The unit ends the number format, so a value of 12 renders as "12.00 $" and 12.5 as
            ' "12.50 $".
            EconoDetailsDollars(0, 0).Unit = ".00 $"
            EconoDetailsDollars(0, 1).Value = clsEcono.LECostCoolWR
            EconoDetailsDollars(0, 1).Unit = ".00 $"
            ' Rounding follows DecimalPlace, but the format string always shows two decimals.
            EconoDetailsDollars(0, 2).Value = Math.Round(EconoDetailsDollars(0, 0).Value + EconoDetailsDollars(0, 1).Value, clsEcono.DecimalPlace)
            EconoDetailsDollars(0, 2).Unit = ".00 $"

            EconoDetailsDollars(1, 0).Value = clsEcono.SECostHeatWR
            EconoDetailsDollars(1, 0).Unit = ".00 $"
            EconoDetailsDollars(1, 1).Value = clsEcono.LECostHeatWR
            EconoDetailsDollars(1, 1).Unit = ".00 $"
            EconoDetailsDollars(1, 2).Value = Math.Round(EconoDetailsDollars(1, 0).Value + EconoDetailsDollars(1, 1).Value, clsEcono.DecimalPlace)
            EconoDetailsDollars(1, 2).Unit = ".00 $"

            EconoDetailsDollars(2, 0).Value = EconoDetailsDollars(0, 0).Value + EconoDetailsDollars(1, 0).Value
            EconoDetailsDollars(2, 0).Unit = ".00 $"
            EconoDetailsDollars(2, 1).Value = EconoDetailsDollars(0, 1).Value + EconoDetailsDollars(1, 1).Value
            EconoDetailsDollars(2, 1).Unit = ".00 $"
            EconoDetailsDollars(2, 2).Value = Math.Round(EconoDetailsDollars(0, 2).Value + EconoDetailsDollars(1, 2).Value, clsEcono.DecimalPlace)
            EconoDetailsDollars(2, 2).Unit = ".00 $"

            For x = 0 To 2
                For y = 0 To 2
                    ' The 220-pixel offset places these rows at y 420, 450 and 480, inside the
                    ' dollar frame that starts at y 360.
                    rect = New System.Drawing.RectangleF(405 + (x * 140), 200 + (30 * y) + 220, 135, 25)
                    e.Graphics.DrawString(EconoDetailsDollars(x, y).Value.ToString("0" & EconoDetailsDollars(x, y).Unit), RegFont, myBrush, rect, b)
                Next
            Next

            ' These disposals run only on the normal path. An exception above goes straight to the
            ' Catch.
            BoldFont.Dispose()
            RegFont.Dispose()
            b.Dispose()
            myBrush.Dispose()
        Catch
        End Try
    End Sub

    Private Sub DrawDetailsHeader(ByVal e As System.Windows.Forms.PaintEventArgs)
        'Properties
        Dim TitleFont As New Font("Arial", 14, FontStyle.Bold)
        Dim RegFont As New Font("Arial", 12, FontStyle.Bold)
        Dim b As New StringFormat
        Dim myBrush As New SolidBrush(Color.FromArgb(95, 3, 17, 15))
        Dim MaxSize As SizeF
        Dim rect As System.Drawing.RectangleF
        Dim headers() As String, values() As String
        Dim p As New Pen(Color.FromArgb(50, 3, 17, 15), 1)
        Dim pb As New Pen(Color.FromArgb(50, 3, 17, 15), 2)
        Dim p1 As New Pen(Color.FromArgb(25, 3, 17, 15), 1)
        'energy saving rectangle
        DrawRoundRect(e.Graphics, pb, 265, 140, 560, 145, 15)
        ' Horizontal lines at 170 and 195 mark the title band and the column-header band. The two
        ' diagonals form an X in the empty top-left corner cell.
        e.Graphics.DrawLine(pb, 266, 170, 824, 170)
        e.Graphics.DrawLine(pb, 266, 195, 824, 195)
        e.Graphics.DrawLine(pb, 266, 170, 405, 195)
        e.Graphics.DrawLine(pb, 266, 195, 405, 170)
        For x As Integer = 0 To 3
            ' Vertical lines: x = 0 and 1 use the 2-pixel pen at 405 and 545. x = 2 uses the thin
            ' pen at 685, and x = 3 uses it at 405 + 282 = 687, giving a thin double line before
            ' the Total column.
            e.Graphics.DrawLine(IIf(x = 2 Or x = 3, p, pb), 405 + IIf(x = 3, 282, (x * 140)), 170, 405 + IIf(x = 3, 282, (x * 140)), 285)
        Next
        ' Thin row separators span only the value columns, from 406 to 824.
        e.Graphics.DrawLine(p1, 406, 225, 824, 225)
        e.Graphics.DrawLine(p1, 406, 255, 824, 255)
        'dollar saving rectangle
        DrawRoundRect(e.Graphics, pb, 265, 360, 560, 145, 15)
        ' The same grid as the energy frame, moved down 220 pixels.
        e.Graphics.DrawLine(pb, 266, 390, 824, 390)
        e.Graphics.DrawLine(pb, 266, 415, 824, 415)
        e.Graphics.DrawLine(pb, 266, 390, 405, 415)
        e.Graphics.DrawLine(pb, 266, 415, 405, 390)
        For x As Integer = 0 To 3
            e.Graphics.DrawLine(IIf(x = 2 Or x = 3, p, pb), 405 + IIf(x = 3, 282, (x * 140)), 390, 405 + IIf(x = 3, 282, (x * 140)), 505)
        Next
        e.Graphics.DrawLine(p1, 406, 445, 824, 445)
        e.Graphics.DrawLine(p1, 406, 475, 824, 475)
        ' the headers
        MaxSize = e.Graphics.MeasureString("Energy Savings", TitleFont)
        ' The rectangle is the measured size of the text, so the heading is drawn on one line with
        ' no wrapping.
        rect = New System.Drawing.RectangleF(275, 145, MaxSize.Width, MaxSize.Height)
        e.Graphics.DrawString("Energy Savings", TitleFont, myBrush, rect)

        MaxSize = e.Graphics.MeasureString("Dollars Savings", TitleFont)
        rect = New System.Drawing.RectangleF(275, 365, MaxSize.Width, MaxSize.Height)
        e.Graphics.DrawString("Dollars Savings", TitleFont, myBrush, rect)

        ' the col1
        b.LineAlignment = StringAlignment.Center
        b.Alignment = StringAlignment.Far
        headers = New String() {"Sensible", "Latent", "Total"}
        For x As Integer = 0 To 5
            If x < 3 Then
                ' Row labels are right-aligned so they end at x 400, just left of the first
                ' vertical line at 405. Iterations 3 to 5 repeat the labels for the dollar table,
                ' 220 pixels lower.
                rect = New System.Drawing.RectangleF(265, 200 + (30 * x), 135, 30)
                e.Graphics.DrawString(headers(x), RegFont, myBrush, rect, b)
            Else
                rect = New System.Drawing.RectangleF(265, 200 + (30 * (x - 3)) + 220, 135, 30)
                e.Graphics.DrawString(headers(x - 3), RegFont, myBrush, rect, b)
            End If
        Next

        'first raw
        b.LineAlignment = StringAlignment.Center
        b.Alignment = StringAlignment.Center
        values = New String() {"Cooling", "Heating", "Total"}
        For y = 0 To 1
            For x = 0 To 2
                rect = New System.Drawing.RectangleF(405 + (x * 140), 172 + IIf(y = 1, +220, 0), 140, 25)
                e.Graphics.DrawString(values(x), RegFont, myBrush, rect, b)
            Next
        Next
    End Sub

    Private Sub DrawPartType(ByVal e As System.Windows.Forms.PaintEventArgs, ByVal PartType As String)
        Dim partTypeFont As New Font("Arial", 20, FontStyle.Bold)
        Dim partTypeBrush As New SolidBrush(Color.FromArgb(150, 3, 17, 15))
        Dim partTypeBrush0 As New SolidBrush(Color.FromArgb(50, 3, 17, 15))
        Dim Partyypesize = e.Graphics.MeasureString(PartType, partTypeFont)
        ' The layout box is 240 wide and 2.5 times the text height, so a long part type wraps onto
        ' extra lines within the box.
        Dim partTyperect = New RectangleF(20, 15, 240, Partyypesize.Height * 2.5)
        Dim partTyperect2 = New RectangleF(20 + 1, 15 + 1, 240, Partyypesize.Height * 2.5)
        Dim b As New StringFormat
        b.LineAlignment = StringAlignment.Center
        b.Alignment = StringAlignment.Center
        ' The faint copy is drawn first, one pixel lower and to the right, so the solid text on
        ' top appears to have a shadow.
        e.Graphics.DrawString(PartType, partTypeFont, partTypeBrush0, partTyperect2, b)
        e.Graphics.DrawString(PartType, partTypeFont, partTypeBrush, partTyperect, b)
    End Sub

    Private Sub DrawTitleEcono(ByVal e As System.Windows.Forms.PaintEventArgs, ByVal cls As ClsDraw)
        ' The full background size is used as each title's layout box, so titles are placed only
        ' by their X and Y and are rarely wrapped.
        Dim width As Single = MainForm.Tab5Background.Width
        Dim height As Single = MainForm.Tab5Background.Height
        Dim text As String
        Dim pb As New Pen(Color.FromArgb(75, 3, 17, 15), 3)
        DrawRoundRect(e.Graphics, pb, 265, 20, 570, 90, 15)
        ' Only indexes 1 to 7 are drawn, so cls.TabTitles needs an upper bound of at least 7.
        ' Index 0 is skipped.
        For i As Integer = 1 To 7
            Dim b As New SolidBrush(cls.TabTitles(i).Color)
            Dim fonstyle As New System.Drawing.FontStyle
            fonstyle = cls.TabTitles(i).FontStyle
            Dim fontsize As Single = cls.TabTitles(i).FontSize
            ' A font and brush are made for each title from that title's own style, and both are
            ' disposed at the end of the same iteration.
            Dim titleFont As Font = New Font("Arial", fontsize, fonstyle)
            text = cls.TabTitles(i).Name

            Dim rect = New RectangleF(cls.TabTitles(i).X, cls.TabTitles(i).Y, width, height)
            e.Graphics.DrawString(text, titleFont, b, rect)
            titleFont.Dispose()
            b.Dispose()
        Next
    End Sub
#End Region

End Class
