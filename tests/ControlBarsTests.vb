Imports Xunit

''' <summary>
''' CurrencyBar, TabHeader and ButtonBar answer a click as the program's main form relies on, and
''' paint with their embedded pictures.
''' </summary>
Public Class ControlBarsTests
    ''' <summary>
    ''' Sends the button-down and button-up messages of a left click at (x, y), so the control runs
    ''' the MouseDown, Click and MouseClick path of a real click (Click gets a MouseEventArgs). Like
    ''' Windows, Mono's X11 driver gives a disabled window no mouse input, so that one gets none.
    ''' </summary>
    Private Shared Sub ClickAt(c As Control, x As Integer, y As Integer)
        If Not c.Enabled Then Return
        Dim wndProc = GetType(Control).GetMethod("WndProc", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        For Each msg In {&H201, &H202}
            wndProc.Invoke(c, New Object() {Message.Create(c.Handle, msg, New IntPtr(If(msg = &H201, 1, 0)), New IntPtr((y << 16) Or x))})
        Next
    End Sub

    Private Shared Function Paint(c As Control) As Bitmap
        Dim bmp As New Bitmap(c.Width, c.Height)
        c.DrawToBitmap(bmp, New Rectangle(0, 0, c.Width, c.Height))
        Return bmp
    End Function

    <Fact>
    Public Sub CurrencyClickSelectsFlag()
        OnUi(Sub()
                 Dim bar As New prjCurrencyBar.CurrencyBar
                 Dim got As New List(Of prjCurrencyBar.CurrencyBar.CurencyType)
                 AddHandler bar.CurrencyChanged, Sub(c) got.Add(c)
                 ClickAt(bar, 60, 12)
                 ClickAt(bar, 30, 12)
                 Assert.Equal({prjCurrencyBar.CurrencyBar.CurencyType.EU, prjCurrencyBar.CurrencyBar.CurencyType.CA}, got.ToArray())
                 Assert.Equal(prjCurrencyBar.CurrencyBar.CurencyType.CA, bar.SetCurrency)
                 ' The coloured flag (white placeholder) is drawn in the CA slot, the greyed ones beside it.
                 Dim bmp = Paint(bar)
                 Assert.Equal(Color.White.ToArgb, bmp.GetPixel(36, 12).ToArgb)
                 Assert.Equal(Color.FromArgb(192, 192, 192).ToArgb, bmp.GetPixel(12, 12).ToArgb)
                 Assert.Equal(Color.FromArgb(192, 192, 192).ToArgb, bmp.GetPixel(60, 12).ToArgb)
             End Sub)
    End Sub

    <Fact>
    Public Sub TabClickRaisesColumnNumber()
        OnUi(Sub()
                 Dim hdr As New TabHeader.TabHeader
                 hdr.MainTabHeaderTxt = {"1", "2", "3", "4", "5", "6", "7"}
                 hdr.TabsEnabled(2) = False
                 Dim got As New List(Of Integer)
                 AddHandler hdr.TabChanged, Sub(n) got.Add(n)
                 ClickAt(hdr, 10, 20)
                 ClickAt(hdr, 300, 20)
                 ClickAt(hdr, 400, 20)
                 ClickAt(hdr, 860, 20)
                 Assert.Equal({1, 4, 7}, got.ToArray())
                 Paint(hdr)
             End Sub)
    End Sub

    <Fact>
    Public Sub ButtonBarClicksRaiseEvents()
        OnUi(Sub()
                 Dim bar As New ButtonBar.ButtonBar
                 Dim got As New List(Of String)
                 AddHandler bar.NewClick, Sub(s, e) got.Add("New")
                 AddHandler bar.OpenClick, Sub(s, e) got.Add("Open")
                 AddHandler bar.SaveClick, Sub(s, e) got.Add("Save")
                 AddHandler bar.PrintClick, Sub(s, e) got.Add("Print")
                 AddHandler bar.MeasureClick, Sub(s, e) got.Add("Measure")
                 AddHandler bar.HelpClick, Sub(s, e) got.Add("Help")
                 AddHandler bar.CloseClick, Sub(s, e) got.Add("Close")
                 AddHandler bar.LanguageChanged, Sub(l) got.Add(l)
                 ' As the host does: a button set enabled shows its enabled picture.
                 bar.SaveEnabled = True : bar.PrintEnabled = True : bar.MeasureEnabled = True
                 Dim Hosted = {"btn3", "btn4", "btn5"}
                 Dim Shown = Function(n As String) DirectCast(DirectCast(bar.Controls(n), PictureBox).Image, Bitmap).GetPixel(32, 32)
                 Dim EnabledLook = Hosted.Select(Shown).ToArray()
                 For Each n In {"btn1", "btn2", "btn3", "btn4", "btn5", "btn6", "btn7", "btnFrench", "btnEnglish"}
                     ClickAt(bar.Controls(n), 10, 10)
                 Next
                 Assert.Equal({"New", "Open", "Save", "Print", "Measure", "Help", "Close", "Fr-CA", "En-US"}, got.ToArray())
                 got.Clear()
                 bar.SaveEnabled = False : bar.PrintEnabled = False : bar.MeasureEnabled = False : bar.HelpEnabled = False
                 For Each n In {"btn3", "btn4", "btn5", "btn6", "btn7"}
                     ClickAt(bar.Controls(n), 10, 10)
                 Next
                 Assert.Equal({"Close"}, got.ToArray())
                 For i = 0 To Hosted.Length - 1
                     Assert.NotEqual(EnabledLook(i), Shown(Hosted(i)))
                 Next
                 Paint(bar)
             End Sub)
    End Sub
End Class
