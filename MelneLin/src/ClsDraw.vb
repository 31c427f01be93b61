' Paints a product data sheet with GDI+ onto graphics surfaces owned by MainForm and its
' Tab1Background panel: a title block, header labels, four columns of detail rows around a product
' picture, footer values, optional defrost and certification marks, and overlays for loading,
' error and refresh states. Callers fill the public Title, Header, Details and DetailsFooter
' arrays before calling DrawIt; every draw loop reads them from index 1. DrawIt derives the
' horizontal anchor posx from the picture width and then runs the private helpers back to front,
' so later layers cover earlier ones. posy is the vertical anchor shared by the boxes and the
' detail rows, and H positions the drag-drop text.
Imports System.Drawing.Text
Imports System.Drawing.Drawing2D
Imports System.Drawing
Imports System.Windows.Forms

Public Class ClsDraw

    ''' <summary>
    ''' Title entries 1 to 5, drawn by DrawTitleDetails; each entry supplies its own text, position,
    ''' color, size and style.
    ''' </summary>
    Public TabTitleDetails() As Title
    ''' <summary>
    ''' Title entries 1 to 6, drawn by DrawTitle; DrawModel also reads entry 6 on its own.
    ''' </summary>
    Public TabTitles() As Title
    ''' <summary>
    ''' Footer label entries 1 to 15, drawn by DrawFooter.
    ''' </summary>
    Public TabFooterHeader() As Title
    ''' <summary>
    ''' Header label entries 1 to 8; DrawHeaders picks the font style from the index because Header
    ''' has no FontStyle field.
    ''' </summary>
    Public HeaderVal() As Header
    ''' <summary>
    ''' Rows for the top-left detail column; a row whose Value is Nothing ends the column, and at
    ''' most indices 1 to 8 are read.
    ''' </summary>
    Public DetailsT1() As Details
    ''' <summary>
    ''' Rows for the bottom-right detail column, which DrawDetails draws last.
    ''' </summary>
    Public DetailsT2() As Details
    ''' <summary>
    ''' Rows for the bottom-left detail column.
    ''' </summary>
    Public DetailsT3() As Details
    ''' <summary>
    ''' Rows for the top-right detail column.
    ''' </summary>
    Public DetailsT4() As Details
    ''' <summary>
    ''' Footer value entries 1 to 15; entries 1 to 3 get a smaller padded font in DrawFooterDetails.
    ''' </summary>
    Public TabFooterDetails() As DetailsFooter

    ''' <summary>
    ''' Vertical anchor for the detail boxes, the detail rows and the picture; with 130, the first
    ''' row lands at y 140 and the lower boxes at y 258.
    ''' </summary>
    Public posy As Integer = 130
    ''' <summary>
    ''' Read here only by DrawDragDrop, which switches the text color to black when this is below
    ''' 664 and places the text box at H - 165.
    ''' </summary>
    Public W As Integer = 0
    Public H As Integer = 0

    ''' <summary>
    ''' Uses radius as the size of each corner arc's bounding square, so the corner curve spans
    ''' radius pixels; with the value 1 used in this class the corners are practically square.
    ''' Setting AntiAlias on g persists for whatever the caller draws next.
    ''' </summary>
    Private Sub DrawRoundRect(ByVal g As Graphics, ByVal p As Pen, ByVal x As Integer, ByVal y As Integer, ByVal width As Integer, ByVal height As Integer, ByVal radius As Integer)
        Dim gp As New GraphicsPath
        g.SmoothingMode = SmoothingMode.AntiAlias
        gp.AddLine(x + radius, y, x + width - radius, y)
        gp.AddArc(x + width - radius, y, radius, radius, 270, 90)
        gp.AddLine(x + width, y + radius, x + width, y + height - radius)
        gp.AddArc(x + width - radius, y + height - radius, radius, radius, 0, 90)
        gp.AddLine(x + width - radius, y + height, x + radius, y + height)
        gp.AddArc(x, y + height - radius, radius, radius, 90, 90)
        gp.AddLine(x, y + height - radius, x, y + radius)
        gp.AddArc(x, y, radius, radius, 180, 90)
        gp.CloseFigure()
        g.DrawPath(p, gp)
        ' The fill is drawn after the outline with alpha 10, so it only faintly tints the area and
        ' leaves the outline visible.
        Dim backb As New SolidBrush(Color.FromArgb(10, 6, 35, 31))
        g.FillPath(backb, gp)
        gp.Dispose()
    End Sub

    ''' <summary>
    ''' Draws four outlined boxes anchored to posx: two stacked boxes to its left and two starting
    ''' 200 px to its right. With posx 465 and posy 130, the left boxes span x 280 to 465 at y 118
    ''' and 258, and the right boxes span x 665 to 850, leaving a 200 px gap for the picture that
    ''' DrawIt places at posx.
    ''' </summary>
    Private Sub DrawRectangle(ByVal e As System.Drawing.Graphics, ByVal posx As Integer)
        'GLOBAL PERFORMANCE
        Dim posixx As Integer = posx - 185
        ' The 2 px lift, combined with the -10 below, starts the top boxes 12 px above posy, so
        ' rows that begin at posy + 10 sit inside them.
        Dim posiyy As Integer = posy - 2
        Dim width As Integer = 185
        Dim heigth As Integer = 128

        Dim v0 As New Pen(Color.FromArgb(200, 235, 235, 235))

        DrawRoundRect(e, v0, posixx, posiyy - 10, width, heigth, 1)
        DrawRoundRect(e, v0, posixx, posiyy + 130, width, heigth, 1)
        DrawRoundRect(e, v0, posixx + 385, posiyy - 10, width, heigth, 1)
        DrawRoundRect(e, v0, posixx + 385, posiyy + 130, width, heigth, 1)


        Dim myBrush5 As New SolidBrush(Color.FromArgb(10, 75, 75, 75))
        Dim myPen7 As New Pen(Color.FromArgb(75, 235, 235, 235), 1)
        ' The grid below uses fixed pixel coordinates rather than posx, so it stays put when the
        ' picture width changes: a 185 x 92 frame at (263, 438) with shaded header cells and a
        ' shaded left column.
        e.FillRectangle(myBrush5, 263, 438, 185, 92)
        e.DrawRectangle(myPen7, 263, 438, 185, 92)

        ' The shaded cells mark the header row (y 455 to 470, right of x 325) and the left label
        ' column (x 263 to 325, below y 470).
        e.FillRectangle(myBrush5, 325, 455, 123, 15)
        e.FillRectangle(myBrush5, 263, 470, 62, 60)

        e.DrawLine(myPen7, 325, 455, 325, 530)
        e.DrawLine(myPen7, 380, 455, 380, 530)
        e.DrawLine(myPen7, 263, 470, 448, 470)
        e.DrawLine(myPen7, 325, 455, 448, 455)
        e.DrawLine(myPen7, 263, 490, 448, 490)
        e.DrawLine(myPen7, 263, 510, 448, 510)


    End Sub

    ''' <summary>
    ''' Fixed-position shading plus a bracket drawn from short lines: a vertical stroke at x 715
    ''' from y 441 to 498, ticks to x 725 at both ends, and a 2 px nub at y 465.
    ''' </summary>
    Private Sub DrawPriceRectangle(ByVal e As System.Drawing.Graphics)
        'GLOBAL PRICE
        Dim myBrush5 As New SolidBrush(Color.FromArgb(10, 75, 75, 75))
        Dim myPen7 As New Pen(Color.FromArgb(160, 235, 235, 235))
        e.FillRectangle(myBrush5, 579, 436, 131, 42)
        e.FillRectangle(myBrush5, 710, 436, 143, 69)

        e.DrawLine(myPen7, 715, 441, 715, 498)
        e.DrawLine(myPen7, 713, 465, 715, 465)
        e.DrawLine(myPen7, 715, 441, 725, 441)
        e.DrawLine(myPen7, 715, 498, 725, 498)
    End Sub

    ''' <summary>
    ''' Draws the eight header labels at their stored coordinates; entries 1 to 4 are bold and
    ''' underlined, entries 5 to 8 bold only. posx is accepted but not read.
    ''' </summary>
    Private Sub DrawHeaders(ByVal e As System.Drawing.Graphics, ByVal posx As Integer)
        'Header Variables
        Dim Width As Single = MainForm.Tab1Background.Width
        ' The layout rectangle is the whole panel size starting at the label's X, Y, so long
        ' labels run far before any wrapping occurs.
        Dim Height As Single = MainForm.Tab1Background.Height
        Dim imgLocation As String

        For i As Integer = 1 To 8

            Dim TitleFontColor As New SolidBrush(HeaderVal(i).Color)
            Dim TitleFontStyle As New FontStyle
            If i <= 4 Then
                TitleFontStyle = FontStyle.Bold Or FontStyle.Underline
            Else
                TitleFontStyle = FontStyle.Bold
            End If

            Dim TitleFont As New Font("Arial", HeaderVal(i).FontSize, TitleFontStyle)
            imgLocation = HeaderVal(i).Name
            Dim rect As New RectangleF(HeaderVal(i).X, HeaderVal(i).Y, Width, Height)

            e.DrawString(imgLocation, TitleFont, TitleFontColor, rect)
        Next
    End Sub

    ''' <summary>
    ''' Draws up to eight rows in each of four columns in a monospace font, so values padded to 10
    ''' characters line up at their right edge. The left columns start 5 px inside the left boxes
    ''' (posx - 180), and the right columns start 5 px inside the right boxes (posx + 205). The top
    ''' rows begin at posy + 10 and the bottom rows at posy + 150, spaced 13 px apart.
    ''' </summary>
    Private Sub DrawDetails(ByVal e As System.Drawing.Graphics, ByVal posx As Integer)
        'Details Variables
        Dim textval As String = "123456 cfm"
        Dim TitleFont As New Font("Courier New", 10, FontStyle.Regular)
        Dim strfmt As New StringFormat()
        ' NoFontFallback stops GDI+ from substituting another font for missing glyphs, which would
        ' break the fixed character widths.
        strfmt.FormatFlags = StringFormatFlags.NoFontFallback

        Dim Y As Integer = 0
        Dim X As Integer = posx - 180
        Dim k As Integer = 0
        Dim b5 As New Pen(Color.FromArgb(220, 6, 35, 31))

        'Detail Col1
        For k = 1 To 8
            ' This check must precede PadLeft, because calling PadLeft on a Nothing Value would
            ' throw; the first empty row therefore ends the column.
            If DetailsT1(k).Value Is Nothing Then
                Exit For
            End If

            ' With posy 130, row 1 lands at y 140 and row 8 at y 231, which stays inside the 128
            ' px box that starts at y 118.
            Y = posy + 10 + ((k - 1) * 13)
            ' For example, a Value of "1500" becomes six spaces + "1500" + two spaces + Units, so
            ' a Units of "cfm" gives "      1500  cfm"; values longer than 10 characters are not
            ' cut and push their units to the right.
            textval = DetailsT1(k).Value.PadLeft(10, " ") + "  " + DetailsT1(k).Units

            If DetailsT1(k).Highlight Then
                ' Measure the string.
                Dim measure_size As SizeF = e.MeasureString(textval, TitleFont)
                ' Make SpecialRectangle the size of what we measured.
                Dim TextRectangle2 As New RectangleF(X, Y, measure_size.Width, measure_size.Height - 2)
                ' The highlight is painted before the text, so the text stays on top; the
                ' rectangle is 2 px shorter than the measured height to keep neighbouring rows,
                ' only 13 px apart, from overlapping.
                DrawHighlight(e, TextRectangle2)
            End If

            e.DrawString(textval, TitleFont, b5.Brush, X, Y, strfmt)
        Next

        k = 0
        'Detail Col3
        For k = 1 To 8
            If DetailsT3(k).Value Is Nothing Then
                Exit For
            End If

            ' Same layout as the first column, shifted down 140 px into the lower left box, so
            ' rows run from y 280.
            Y = posy + 150 + ((k - 1) * 13)
            textval = DetailsT3(k).Value.PadLeft(10, " ") + "  " + DetailsT3(k).Units

            If DetailsT3(k).Highlight Then
                ' Measure the string.
                Dim measure_size As SizeF = e.MeasureString(textval, TitleFont)
                ' Make SpecialRectangle the size of what we measured.
                Dim TextRectangle2 As New RectangleF(X, Y, measure_size.Width, measure_size.Height - 2)
                DrawHighlight(e, TextRectangle2)
            End If

            e.DrawString(textval, TitleFont, b5.Brush, X, Y, strfmt)
        Next

        ' Moves to the right boxes; the labels "Col2" and "Col4" stand for the top-right
        ' (DetailsT4) and bottom-right (DetailsT2) positions.
        X = posx + 205
        k = 0
        'Detail Col2
        For k = 1 To 8
            If DetailsT4(k).Value Is Nothing Then
                Exit For
            End If

            Y = posy + 10 + ((k - 1) * 13)
            textval = DetailsT4(k).Value.PadLeft(10, " ") + "  " + DetailsT4(k).Units

            If DetailsT4(k).Highlight Then
                ' Measure the string.
                Dim measure_size As SizeF = e.MeasureString(textval, TitleFont)
                ' Make SpecialRectangle the size of what we measured.
                Dim TextRectangle2 As New RectangleF(X, Y, measure_size.Width, measure_size.Height - 2)
                DrawHighlight(e, TextRectangle2)
            End If

            e.DrawString(textval, TitleFont, b5.Brush, X, Y, strfmt)
        Next
        k = 0
        'Detail Col4
        For k = 1 To 8
            If DetailsT2(k).Value Is Nothing Then
                Exit For
            End If

            Y = posy + 150 + ((k - 1) * 13)
            textval = DetailsT2(k).Value.PadLeft(10, " ") + "  " + DetailsT2(k).Units

            If DetailsT2(k).Highlight Then
                ' Measure the string.
                Dim measure_size As SizeF = e.MeasureString(textval, TitleFont)
                ' Make SpecialRectangle the size of what we measured.
                Dim TextRectangle2 As New RectangleF(X, Y, measure_size.Width, measure_size.Height - 2)
                DrawHighlight(e, TextRectangle2)
            End If

            e.DrawString(textval, TitleFont, b5.Brush, X, Y, strfmt)
        Next

    End Sub

    ''' <summary>
    ''' Draws two lines of 24 pt text at y 200 and 240, each twice: first near-black, then a
    ''' translucent grey copy shifted 1 px right and down, which gives an embossed look.
    ''' </summary>
    Public Sub DrawLoading(ByVal e As System.Drawing.Graphics, ByVal txt1 As String, ByVal txt2 As String)
        ' SuspendLayout and ResumeLayout only pause child-control layout on the panel; they do not
        ' buffer the drawing.
        MainForm.Tab1Background.SuspendLayout()

        Dim ImgTitle = txt1
        Dim ImgTitle2 = txt2
        Dim TitleFontColor As New SolidBrush(Color.FromArgb(210, 10, 10, 10))
        Dim TitleFont As New Font("tahoma", 24, FontStyle.Bold)
        Dim rect As New RectangleF(280, 200, MainForm.Tab1Background.Width, MainForm.Tab1Background.Height)
        Dim rect2 As New RectangleF(280, 240, MainForm.Tab1Background.Width, MainForm.Tab1Background.Height)
        e.DrawString(ImgTitle, TitleFont, TitleFontColor, rect)
        e.DrawString(ImgTitle2, TitleFont, TitleFontColor, rect2)

        Dim TitleFontColor2 As New SolidBrush(Color.FromArgb(100, 125, 125, 125))
        Dim rect3 As New RectangleF(281, 201, MainForm.Tab1Background.Width, MainForm.Tab1Background.Height)
        Dim rect4 As New RectangleF(281, 241, MainForm.Tab1Background.Width, MainForm.Tab1Background.Height)
        e.DrawString(ImgTitle, TitleFont, TitleFontColor2, rect3)
        e.DrawString(ImgTitle2, TitleFont, TitleFontColor2, rect4)

        MainForm.Tab1Background.ResumeLayout()
    End Sub

    ''' <summary>
    ''' Draws an orange frame at (360, 165) sized 480 x 150 with the message wrapped inside it,
    ''' places Img at (290, 145) so it overlaps the frame's left edge, and then redraws the title
    ''' block.
    ''' </summary>
    Public Sub DrawError(ByVal e As System.Drawing.Graphics, _
                                 ByVal Img As Bitmap, _
                                 ByVal txt1 As String)


        MainForm.Tab1Background.SuspendLayout()

        Dim ImgTitle = txt1
        Dim TitleFontColor As New SolidBrush(Color.FromArgb(255, 205, 77, 0))
        Dim TitleFont As New Font("tahoma", 12, FontStyle.Bold)
        Dim rect As New Rectangle(360, 165, 480, 150)

        Dim Pen8 As New Pen(Color.FromArgb(30, 3, 17, 15), 2)
        e.DrawRectangle(New Pen(TitleFontColor, 3), rect)
        e.DrawString(ImgTitle, TitleFont, TitleFontColor, rect)
        e.DrawImage(Img, 290, 145, Img.Width, Img.Height)
        DrawTitle(e)

        MainForm.Tab1Background.ResumeLayout()
    End Sub

    ''' <summary>
    ''' Covers the sheet area (260, 112, 588 x 468) with a translucent light fill, then draws two
    ''' lines of 25 pt text, each centred horizontally on x 570.
    ''' </summary>
    Public Sub DrawRefresh(ByVal e As System.Drawing.Graphics, _
                           ByVal txt1 As String, _
                           ByVal txt2 As String)

        MainForm.Tab1Background.SuspendLayout()
        Dim bkg As New SolidBrush(Color.FromArgb(120, 235, 235, 235))
        e.FillRectangle(bkg, 260, 112, 588, 468)


        Dim TitleFontColor As New SolidBrush(Color.FromArgb(160, 20, 20, 20))
        Dim TitleFont As New Font("tahoma", 25, FontStyle.Bold)
        Dim rect3 As SizeF = e.MeasureString(txt1, TitleFont)
        Dim rect4 As SizeF = e.MeasureString(txt2, TitleFont)

        Dim y1 = CInt(570 - rect3.Width / 2)
        Dim x = 200
        Dim y2 = CInt((570 - rect4.Width / 2))
        ' The second line's top is 200 plus two thirds of the first line's height; for a 40 px
        ' line that is 200 + 26.67, which CInt rounds to 227.
        Dim rect5 As Integer = CInt(200 + (rect3.Height / 1.5))

        ' The arguments are (X, Y, width, height), so y1 and y2 supply the X and x supplies the Y.
        Dim rect As New RectangleF(y1, x, 580, 400)
        Dim rect2 As New RectangleF(y2, rect5, 580, 400)
        e.DrawString(txt1, TitleFont, TitleFontColor, rect)
        e.DrawString(txt2, TitleFont, TitleFontColor, rect2)
        MainForm.Tab1Background.ResumeLayout()

    End Sub

    ''' <summary>
    ''' Outlines the title box at (265, 20), 570 x 90, and then draws title entries 1 to 6, each
    ''' with its own font style and size.
    ''' </summary>
    Private Sub DrawTitle(ByVal e As System.Drawing.Graphics)
        'Title Variables
        Dim Width As Single = MainForm.Tab1Background.Width
        Dim Height As Single = MainForm.Tab1Background.Height
        Dim imgLocation As String

        Dim Pen8 As New Pen(Color.FromArgb(75, 25, 25, 25), 3)
        DrawRoundRect(e, Pen8, 265, 20, 570, 90, 1)

        For i As Integer = 1 To 6
            Dim TitleFontColor As New SolidBrush(TabTitles(i).Color)
            Dim TitleFontStyle As New FontStyle
            TitleFontStyle = TabTitles(i).FontStyle
            Dim TitleFont As New Font("Arial", TabTitles(i).FontSize, TitleFontStyle)
            imgLocation = TabTitles(i).Name
            Dim rect As New RectangleF(TabTitles(i).X, TabTitles(i).Y, Width, Height)

            e.DrawString(imgLocation, TitleFont, TitleFontColor, rect)
        Next
    End Sub

    Public Sub DrawVersion(ByVal e As System.Drawing.Graphics, ByVal lblText As String)

    End Sub

    ''' <summary>
    ''' Creates its own Graphics on MainForm rather than taking one from a paint event, so what it
    ''' draws is not repainted automatically; it draws title entry 6 and then calls DrawTitle, which
    ''' draws entry 6 again along with entries 1 to 5.
    ''' </summary>
    Public Sub DrawModel()
        Dim e As System.Drawing.Graphics = MainForm.CreateGraphics

        'Model Variables
        Dim Width As Single = MainForm.Tab1Background.Width
        Dim Height As Single = MainForm.Tab1Background.Height
        Dim imgLocation As String

        Dim TitleFontColor As New SolidBrush(TabTitles(6).Color)
        Dim TitleFontStyle As New FontStyle
        TitleFontStyle = TabTitles(6).FontStyle
        Dim TitleFont As New Font("Arial", TabTitles(6).FontSize, TitleFontStyle)
        imgLocation = TabTitles(6).Name

        Dim rect As New RectangleF(TabTitles(6).X, TabTitles(6).Y, Width, Height)
        e.DrawString(imgLocation, TitleFont, TitleFontColor, rect)

        DrawTitle(e)
        ' The Graphics was created here, so it is disposed here.
        e.Dispose()
    End Sub

    ''' <summary>
    ''' Draws title detail entries 1 to 5 with their stored styles, in the same way DrawTitle draws
    ''' its entries.
    ''' </summary>
    Private Sub DrawTitleDetails(ByVal e As System.Drawing.Graphics)
        'TitleDetails Variables
        Dim Width As Single = MainForm.Tab1Background.Width
        Dim Height As Single = MainForm.Tab1Background.Height
        Dim imgLocation As String

        For i As Integer = 1 To 5
            Dim TitleFontColor As New SolidBrush(TabTitleDetails(i).Color)
            Dim TitleFontStyle As New FontStyle
            TitleFontStyle = TabTitleDetails(i).FontStyle
            Dim TitleFont As New Font("Arial", TabTitleDetails(i).FontSize, TitleFontStyle)
            imgLocation = TabTitleDetails(i).Name
            Dim rect As New RectangleF(TabTitleDetails(i).X, TabTitleDetails(i).Y, Width, Height)

            e.DrawString(imgLocation, TitleFont, TitleFontColor, rect)
        Next
    End Sub

    ''' <summary>
    ''' Draws footer label entries 1 to 15; every index up to 15 must be filled, because each one's
    ''' Color and Name are read.
    ''' </summary>
    Private Sub DrawFooter(ByVal e As System.Drawing.Graphics)
        'Footer Variables
        Dim Width As Single = MainForm.Tab1Background.Width
        Dim Height As Single = MainForm.Tab1Background.Height
        Dim imgLocation As String

        For i As Integer = 1 To 15
            Dim TitleFontColor As New SolidBrush(TabFooterHeader(i).Color)
            Dim TitleFontStyle As New FontStyle
            TitleFontStyle = TabFooterHeader(i).FontStyle
            Dim TitleFont As New Font("Arial", TabFooterHeader(i).FontSize, TitleFontStyle)
            imgLocation = TabFooterHeader(i).Name
            Dim rect As New RectangleF(TabFooterHeader(i).X, TabFooterHeader(i).Y, Width, Height)

            e.DrawString(imgLocation, TitleFont, TitleFontColor, rect)
        Next
    End Sub

    ''' <summary>
    ''' Entries 1 to 3 use 9 pt text left-padded to 7 characters; for example, a Value of "12" with
    ''' Units of "kW" gives "12 kW", padded to "  12 kW". Entries 4 to 15 use 10 pt text without
    ''' padding. A highlighted entry gets a measured background painted before its text.
    ''' </summary>
    Private Sub DrawFooterDetails(ByVal e As System.Drawing.Graphics)
        'FooterDetails Variables
        Dim Width As Single = MainForm.Tab1Background.Width
        Dim Height As Single = MainForm.Tab1Background.Height
        Dim imgLocation As String

        For i As Integer = 1 To 15
            Dim rect As New RectangleF(TabFooterDetails(i).X, TabFooterDetails(i).Y, Width, Height)

            Dim TitleFontColor As New SolidBrush(TabFooterDetails(i).Color)
            If i <= 3 Then
                Dim TitleFont As New Font("Courier New", 9, FontStyle.Regular)
                ' PadLeft pads the joined value-and-units string, not the value alone, so only
                ' short totals move right.
                imgLocation = CStr(TabFooterDetails(i).Value + " " + TabFooterDetails(i).Units).PadLeft(7, " ")

                If TabFooterDetails(i).Highlight Then
                    ' Measure the string.
                    Dim measure_size As SizeF = e.MeasureString(imgLocation, TitleFont)
                    ' Make SpecialRectangle the size of what we measured.
                    Dim TextRectangle2 As New RectangleF(TabFooterDetails(i).X, _
                                                         TabFooterDetails(i).Y, _
                                                         measure_size.Width, _
                                                         measure_size.Height - 2)
                    DrawHighlight(e, TextRectangle2)
                End If

                e.DrawString(imgLocation, TitleFont, TitleFontColor, rect)
            Else
                Dim TitleFont As New Font("Courier New", 10, FontStyle.Regular)
                imgLocation = CStr(TabFooterDetails(i).Value + " " + TabFooterDetails(i).Units)

                If TabFooterDetails(i).Highlight Then
                    ' Measure the string.
                    Dim measure_size As SizeF = e.MeasureString(imgLocation, TitleFont)
                    ' Make SpecialRectangle the size of what we measured.
                    Dim TextRectangle2 As New RectangleF( _
                    TabFooterDetails(i).X, _
                    TabFooterDetails(i).Y, _
                    measure_size.Width, _
                    measure_size.Height - 2)
                    DrawHighlight(e, TextRectangle2)
                End If

                e.DrawString(imgLocation, TitleFont, TitleFontColor, rect)
            End If

        Next
    End Sub

    ''' <summary>
    ''' Copies the resource image into a new Bitmap, and the Using block disposes both after
    ''' drawing; the label text starts 40 px to the right of the image's left edge.
    ''' </summary>
    Private Sub DrawDefrost(ByVal g As Graphics, ByVal txt As String)

        Using Res As Bitmap = My.Resources.Defrost, Img As New Bitmap(Res)
            g.DrawImage(Img, 280, 400, Img.Width, Img.Height)
        End Using

        'Defrost Variables
        Dim Height As Single = MainForm.Tab1Background.Height
        Dim Width As Single = MainForm.Tab1Background.Width
        Dim imgLocation As String

        Dim TitleFontColor As New SolidBrush(Color.DarkSlateBlue)
        Dim TitleFont As New Font("Arial", 16, FontStyle.Bold)
        imgLocation = txt
        Dim rect As New RectangleF(320, 404, Width, Height)

        g.DrawString(imgLocation, TitleFont, TitleFontColor, rect)
    End Sub

    ''' <summary>
    ''' Builds the full sheet back to front: title, boxes, optional price shading, headers, detail
    ''' rows, optional defrost, footer, then the picture, certification marks and finally the
    ''' optional refresh overlay. txt(0) is read only when Defrost is set, and txt(1) and txt(2)
    ''' only when Refreshing is set. ISO is not read.
    ''' </summary>
    Public Sub DrawIt(ByVal e As System.Drawing.Graphics, ByVal Img As Bitmap, ByVal Defrost As Boolean, ByVal txt() As String, ByVal Refreshing As Boolean, ByVal AHRI As Boolean, ByVal UL As Boolean, ByVal ISO As Boolean)

        MainForm.Tab1Background.SuspendLayout()
        ' The picture is drawn from a copy, which is disposed after use, leaving the caller's Img
        ' untouched.
        Dim PicImg As New Bitmap(Img)
        ' Places the picture so its centre sits 115 px right of the panel centre; for a 900 px
        ' panel and a 200 px image, posx = 450 - 100 + 115 = 465.
        Dim posx As Integer = CInt(MainForm.Tab1Background.Width / 2 - PicImg.Width / 2 + 115)

        DrawTitle(e)
        DrawTitleDetails(e)
        DrawRectangle(e, posx)

        If WithPrice Then
            DrawPriceRectangle(e)
        End If
        DrawHeaders(e, posx)
        DrawDetails(e, posx)
        If Defrost Then DrawDefrost(e, txt(0))
        DrawFooter(e)
        DrawFooterDetails(e)

        ' The picture fills the gap between the left boxes, which end at posx, and the right
        ' boxes, which start at posx + 200, at the same height as the first detail row.
        e.DrawImage(PicImg, posx, posy + 10, PicImg.Width, PicImg.Height)
        PicImg.Dispose()

        ' The AHRI mark sits at x 698; when it is drawn, the UL mark shifts 60 px left to 638 so
        ' the two don't overlap. Both are scaled to 80 %.
        Dim Xarl As Integer = 698
        If AHRI Then
            e.DrawImage(My.Resources.ARI, Xarl, 527, _
                        CInt(My.Resources.ARI.Width * 0.8), _
                        CInt(My.Resources.ARI.Height * 0.8))
            Xarl -= 60
        End If
        If UL Then
            e.DrawImage(My.Resources.UL, Xarl, 527, _
                        CInt(My.Resources.UL.Width * 0.8), _
                        CInt(My.Resources.UL.Height * 0.8))
        End If

        If Refreshing Then
            ' Drawn last, so the translucent refresh fill covers everything drawn before it.
            DrawRefresh(e, txt(1), txt(2))
        End If

        MainForm.Tab1Background.ResumeLayout()
    End Sub

    ''' <summary>
    ''' Draws the label near the bottom-left of the form: the box spans y H - 165 to H - 45, and Far
    ''' line alignment pushes the text to its bottom edge. It then calls MainForm.Refresh, which
    ''' repaints the form.
    ''' </summary>
    Public Sub DrawDragDrop(ByVal e As System.Drawing.Graphics, ByVal lblText As String)

        On Error Resume Next
        Dim alpha As Integer = 200
        ' Black text for H below 664, white from 664 up; alpha 200 keeps some transparency.
        Dim CC = IIf(H < 664, Color.Black, Color.White)
        Dim BrushColor As New SolidBrush(Color.FromArgb(alpha, CC))
        Dim line4 As String = lblText
        Dim format As New StringFormat
        format.LineAlignment = StringAlignment.Far
        format.Alignment = StringAlignment.Near
        Dim styleOBJ As New FontStyle
        styleOBJ = FontStyle.Regular
        Dim font As New Font("Consolas", 10, styleOBJ)
        Dim rect4 As New RectangleF(4, H - 165, 140, 120)
        e.DrawString(line4, font, BrushColor, rect4, format)

        MainForm.Refresh()

    End Sub

    ''' <summary>
    ''' Wipes everything drawn on the panel by filling it with its own background color.
    ''' </summary>
    Public Sub ClearHX1()
        Using g As Graphics = MainForm.Tab1Background.CreateGraphics
            g.Clear(MainForm.Tab1Background.BackColor)
        End Using
    End Sub

    ''' <summary>
    ''' Centres the label in a 240 px wide strip: a 100 px wide string starts at (240 - 100) / 2 =
    ''' 70, and a string wider than 240 px starts at a negative X.
    ''' </summary>
    Public Sub DrawBtnLabelInactive(ByVal e As Graphics, ByVal lblText As String, ByVal col As Color)
        Dim BrushColor As New SolidBrush(col)

        Dim rect2 As String = lblText
        Dim font2 As New Font("Arial", 14, FontStyle.Bold)
        Dim size2 As SizeF = e.MeasureString(lblText, font2)
        Dim lab_xpos_2 As Integer = CInt((240 - size2.Width) / 2)
        Dim RegRect As New RectangleF(lab_xpos_2, 1, 240, 25)
        e.SmoothingMode = SmoothingMode.AntiAlias
        e.DrawString(rect2, font2, BrushColor, RegRect)

    End Sub

    ''' <summary>
    ''' Fills with a translucent yellow-green (alpha 175); callers draw their text afterwards so it
    ''' stays readable.
    ''' </summary>
    Public Sub DrawHighlight(ByVal e As Graphics, ByVal DrawRect As RectangleF)
        Dim ItemNotSelected As New SolidBrush(Color.FromArgb(175, 227, 255, 0))
        e.FillRectangle(ItemNotSelected, DrawRect)
    End Sub

    ''' <summary>
    ''' Draws the header text twice: white at (10, 4), then a translucent dark copy 1 px right and 1
    ''' px up on top of it.
    ''' </summary>
    Public Sub DrawFormHeader(ByVal e As Graphics, ByVal lblText As String)
        e.SmoothingMode = SmoothingMode.HighQuality

        Dim txt2 As String = lblText
        Dim txtB As New SolidBrush(Color.FromArgb(200, 255, 255, 255))
        Dim txtB2 As New SolidBrush(Color.FromArgb(100, 0, 0, 0))
        Dim font2 As New Font("Arial", 14, FontStyle.Bold)
        Dim tv As SizeF

        tv = e.MeasureString(lblText, font2)
        Dim FH1 As New RectangleF(10, 4, tv.Width, tv.Height)
        e.DrawString(txt2, font2, txtB, FH1)

        Dim FH2 As New RectangleF(11, 3, tv.Width, tv.Height)
        e.DrawString(txt2, font2, txtB2, FH2)
    End Sub

    ''' <summary>
    ''' Anchors the text to the form's bottom-right corner: X is 5 px in from the right edge, and Y
    ''' places the text's bottom 2 px below the form height.
    ''' </summary>
    Public Sub DrawFormFooter(ByVal e As Graphics, ByVal lblText As String)
        e.SmoothingMode = SmoothingMode.HighQuality

        Dim txt2 As String = lblText
        Dim txtB As New SolidBrush(Color.FromArgb(150, 50, 50, 50))
        Dim font2 As New Font("Consolas", 9, FontStyle.Regular)
        Dim tv As SizeF = e.MeasureString(txt2, font2)
        Dim FF3 As New RectangleF(MainForm.Width - tv.Width - 5, MainForm.Height - tv.Height + 2, tv.Width, tv.Height)
        e.DrawString(txt2, font2, txtB, FF3)

    End Sub

#Region "Structures"

    ''' <summary>
    ''' One detail row; DrawDetails reads Value, Units and Highlight, and a Nothing Value ends the
    ''' column.
    ''' </summary>
    Public Structure Details
        Public Value As String
        Public Units As String
        Public Color As Color
        Public Highlight As Boolean
    End Structure

    ''' <summary>
    ''' One footer value with its own position; DrawFooterDetails reads every field except Format.
    ''' </summary>
    Public Structure DetailsFooter
        Public Value As String
        Public Units As String
        Public Color As Color
        Public X As Integer
        Public Y As Integer
        Public Highlight As Boolean
        Public Format As StringFormat
    End Structure

    ''' <summary>
    ''' Header label data; its font style comes from the array index in DrawHeaders, not from this
    ''' structure.
    ''' </summary>
    Public Structure Header
        Public Name As String
        Public X As Integer
        Public Y As Integer
        Public Color As Color
        Public FontSize As Integer
    End Structure

    Public Structure Model
        Public Name As String
        Public X As Integer
        Public Y As Integer
        Public Color As Color
        Public FontSize As Integer
        Public FontStyle As FontStyle
    End Structure

    ''' <summary>
    ''' Label data read by the title, title detail and footer loops, including the font style.
    ''' </summary>
    Public Structure Title
        Public Name As String
        Public X As Integer
        Public Y As Integer
        Public Color As Color
        Public FontSize As Integer
        Public FontStyle As FontStyle
    End Structure

    Public Structure Version
        Public Name As String
        Public X As Integer
        Public Y As Integer
        Public Color As Color
        Public FontSize As Integer
        Public FontStyle As FontStyle
    End Structure

#End Region

End Class
