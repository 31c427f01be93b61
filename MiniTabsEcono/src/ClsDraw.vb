Option Explicit On

''' <summary>
''' Paints the two mini tabs of MiniTabsPlain as MiniTabs' ClsDraw paints those of MiniTabs, with this
''' assembly's MiniTab1/MiniTab2 art. MiniTabsPlain has no season header, so the strip sits at the
''' top of the control (y = 0) instead of y = 25.
''' </summary>
Friend Class ClsDraw
    ''' <summary>
    ''' Tabs 0 draws MiniTab1 and any other value draws MiniTab2. txt needs two entries, drawn at the
    ''' x offsets 35 and 142.
    ''' </summary>
    Public Sub DrawTabs(ByVal Tabs As Integer, ByVal e As PaintEventArgs, ByVal txt() As String)
        Dim f As New Font("Arial", 10, FontStyle.Bold)
        Dim sf As New StringFormat
        sf.FormatFlags = StringFormatFlags.NoFontFallback
        If Tabs = 0 Then
            e.Graphics.DrawImage(My.Resources.MiniTab1, New Point(8, 0))
        Else
            e.Graphics.DrawImage(My.Resources.MiniTab2, New Point(8, 0))
        End If

        Dim BlackPen As New Pen(Color.FromArgb(255, 0, 0, 0))
        e.Graphics.DrawString(txt(0), f, BlackPen.Brush, 35, 2, sf)
        e.Graphics.DrawString(txt(1), f, BlackPen.Brush, 142, 2, sf)
    End Sub
    ''' <summary>
    ''' Tab 0 gets the line from x 18 to 104, and any other value gets it from 136 to 222, along the
    ''' top edge of the strip.
    ''' </summary>
    Public Sub DrawSelectedLine(ByVal Tabs As Integer, ByVal e As PaintEventArgs)
        Dim x1 As Integer = CInt(IIf(Tabs = 0, 18, 136))
        Dim x2 As Integer = CInt(IIf(Tabs = 0, 104, 222))
        Dim sourlignePen As New Pen(Color.FromArgb(150, 200, 50, 50), 3)
        e.Graphics.SmoothingMode = SmoothingMode.HighQuality
        e.Graphics.DrawLine(sourlignePen, x1, 1, x2, 1)
    End Sub
End Class
