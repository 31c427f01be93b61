Imports System.Drawing.Drawing2D

Public Class clsDraw
    Public Sub DrawSelectedLine(SelectedTab As TabHeader.SelTab, e As PaintEventArgs)
        Dim PosXL, PosXR As Integer
        Dim PosYL, PosYR As Integer

        PosXL = 2   'x-Pos der linken Ecke der Line
        PosYL = 2   'y-Pos der linken Ecke der Line
        e.Graphics.SmoothingMode = SmoothingMode.HighQuality

        Dim pad As Integer  'Line soll durch pad etwas kürzer dargestellt werden
        pad = 1
        Using p As New Pen(Color.FromArgb(150, 255, 50, 50), 3)
            ' Both ends are at y = 4, so the line is horizontal.
            e.Graphics.DrawLine(p, SelectedTab.x1 + 1 - pad, PosXL + 1 + pad, SelectedTab.x2 - 3 + pad, PosYL + 1 + pad)   'Unterstrich der gewählten Tabheader zeichnen
        End Using
    End Sub


    Public Sub DrawTabHeaderLbl(e As PaintEventArgs, lblText As String, TabLblStart As Single, TabLblStop As Single, TabEnabled As Boolean)
        'Berechnet die augenblickliche Größe der Schrift in pixel und zeichnet den Text ent-/zentriert, so dass er in die Spalte passt bzw. zentriert ist

        Dim txt As String
        Using brush As New SolidBrush(CType(IIf(TabEnabled = True, Color.FromArgb(200, 0, 0, 0), Color.FromArgb(50, 255, 255, 255)), Color))
            Using font As New Font("Arial", 14, FontStyle.Bold) 'die lblTextschrift welche momentan verwendet wird. Hiermit wird die schriftgröße bestimmt
                txt = lblText  'gibt den tatsächlichen Text an
                Dim size As SizeF = e.Graphics.MeasureString(lblText, font)  'gibt die tatsächliche größe aus

                Dim Spalte As Single
                ' This is negative when the text is wider than the column, and the text then overhangs
                ' both edges equally.
                Spalte = ((TabLblStop) - (TabLblStart)) / 2 - size.Width / 2    'Berechnet die nullinienverschiebung
                Dim rect As New RectangleF((TabLblStart) + Spalte, 14, size.Width, size.Height)
                e.Graphics.DrawString(txt, font, brush, rect)
            End Using
        End Using
    End Sub
End Class


Public Class TabHeader
    Dim cls As New clsDraw     'System.Drawing etc
    Dim SelectedTab As SelTab           'definiert die 1x1x2x2 position der grauen box
    Structure SelTab
        Dim x1, x2 As Single
    End Structure

    ''' <summary>
    ''' Paint indexes both arrays from 0 to 6, so each needs seven entries.
    ''' </summary>
    Public MainTabHeaderTxt() As String = {"", "", "", "", "", "", ""}   'enthält die lblText der Tabheader-lblText
    Public TabsEnabled() As Boolean = {True, True, True, True, True, True, True}  'enthält den Enabled/Disabled-Status der Tabheader, für klick und lblTextfarbe

    Public Event TabChanged(ByVal TabNo As Integer) 'Eigendefiniertes Event für EventHandler in Parent-Instanz
    Public SelTabInt As Integer = -1

    Protected Overrides ReadOnly Property CreateParams() As CreateParams     'für flimmerfreies zeichnen
        Get
            Dim cp As CreateParams = MyBase.CreateParams
            ' &H2000000 is WS_EX_COMPOSITED, which has Windows double-buffer the whole window;
            ' MouseMove invalidates on every move, so this keeps repaints from flickering.
            cp.ExStyle = cp.ExStyle Or &H2000000
            Return cp
        End Get
    End Property


    '-----------------------------------------------------------------------------------------------------

    Private Sub TabHeader_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseClick
        Dim breite, ColumnNo As Integer
        breite = CInt(Me.Size.Width / 7)    'Breite jeder Tabspalte
        ' The result is 1-based. With width 865, breite = CInt(123.57) = 124, so X = 250 gives
        ' Floor(2.02) + 1 = 3.
        ColumnNo = CInt(Math.Floor(CSng(e.Location.X / breite)) + 1)    'x-Pos in Tabspaltennummer umrechnen 1 bis 7 von links
        If TabsEnabled(ColumnNo - 1) = True Then
            RaiseEvent TabChanged(ColumnNo) 'Event zum Parent mit Tabspaltennumer
        End If
    End Sub

    Private Sub TabHeader_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove
        Dim i As Integer = 0
        Dim Spalte As Single

        Spalte = (Me.Width / 7)

        SelectedTab.x1 = -1              'beim betreten des Controls wird SelectTab enabled
        SelectedTab.x2 = -1

        For i = 0 To 6
            ' A point exactly on a left edge counts for the column to its left. X = 0 matches no
            ' column, so x1 stays -1.
            If e.X > (Spalte * i) And e.X <= Spalte * (i + 1) Then
                ' The underline is inset 8 px on each side, so column 0 spans 8 to 115.57.
                SelectedTab.x1 = (Spalte * i + 8)
                SelectedTab.x2 = (Spalte * (i + 1) - 8)
                SelTabInt = i
            End If
        Next
        Me.Invalidate()  'Aufruf des Refresh-Events (Paint)
    End Sub

    Private Sub TabHeader_Paint(ByVal sender As Object, e As PaintEventArgs) Handles Me.Paint
        Dim Spalte As Single
        Dim i As Integer = 0

        Spalte = (Me.Width / 7)    'ermittelt die breite der 7 Spalten dieses Tabheaders
        For i = 0 To 6
            cls.DrawTabHeaderLbl(e, MainTabHeaderTxt(i), (Spalte * i), (Spalte * (i + 1)), TabsEnabled(i)) 'Ruft den prozeduraufruf für das zeichnen der taböerschriften auf
        Next

        ' AndAlso tests x1 first, so TabsEnabled is never indexed with the initial SelTabInt of
        ' -1.
        If (SelectedTab.x1 <> -1 AndAlso TabsEnabled(SelTabInt) = True) Then cls.DrawSelectedLine(SelectedTab, e)   'Unterstrich zeichnen wenn Mousepos>-1 und enabled=true
    End Sub

    Private Sub TabHeader_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        ' This pins the control to 865 x 44, so any size set by the parent or designer reverts at
        ' once.
        Me.Width = 865  'Das Panel hat die Mindestbreite des Rasters
        Me.Height = 44  'Das Panel hat die Mindesthöhe des Rasters
    End Sub

    Private Sub TabHeader_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        SelectedTab.x1 = -1
        SelectedTab.x2 = -1
    End Sub

    Private Sub TabHeader_MouseLeave(sender As Object, e As EventArgs) Handles Me.MouseLeave
        ' Resetting only x1 is enough because Paint tests only x1.
        SelectedTab.x1 = -1
        Me.Invalidate()  'Aufruf des Refresh-Events (Paint)
    End Sub
End Class
