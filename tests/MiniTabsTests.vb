Imports Xunit
Imports Tabs = MiniTabs.MiniTabs

''' <summary>
''' MiniTabs as the main form uses it: loaded on a shown form, then initForm False,
''' FillDefaultValues and RefreshIt.
''' </summary>
Public Class MiniTabsTests
    Private Shared Function Loaded() As Tabs
        Dim frm As New Form
        Dim mt As New Tabs
        frm.Controls.Add(mt)
        frm.Show()
        mt.initForm = False
        mt.FillDefaultValues()
        mt.RefreshIt()
        Return mt
    End Function

    ''' <summary>Controls the designer declares Friend, found by name.</summary>
    Private Shared Function Ctl(mt As Tabs, name As String) As Control
        Return mt.Controls.Find(name, True)(0)
    End Function

    ''' <summary>A left click at (x, y) through the control's own message handling.</summary>
    Private Shared Sub ClickAt(c As Control, x As Integer, y As Integer)
        Dim wndProc = GetType(Control).GetMethod("WndProc", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        For Each msg In {&H201, &H202}
            wndProc.Invoke(c, New Object() {Message.Create(c.Handle, msg, New IntPtr(If(msg = &H201, 1, 0)), New IntPtr((y << 16) Or x))})
        Next
    End Sub

    <Fact>
    Public Sub EachProductTypeShowsItsPanel()
        OnUi(Sub()
                 Dim mt = Loaded()
                 Dim panels As New Dictionary(Of Tabs.ProdType, Panel) From {{Tabs.ProdType.Plate, mt.PlateTab1},
                     {Tabs.ProdType.Heatpipe, mt.HeatpipeTab1}, {Tabs.ProdType.WrapAround, mt.WrapAroundTab1}, {Tabs.ProdType.Wheel, mt.WheelTab1}}
                 Dim bmp As New Bitmap(mt.Width, mt.Height)
                 For Each shown In panels
                     mt.ProductType = shown.Key
                     mt.RefreshIt()
                     For Each p In panels.Values
                         Assert.Equal(p Is shown.Value, p.Visible)
                     Next
                     mt.DrawToBitmap(bmp, New Rectangle(0, 0, mt.Width, mt.Height))
                 Next
                 ' The season header and the tab strip are painted with their pictures (white
                 ' placeholders): the Summer icon and the first tab picture.
                 Assert.Equal(Color.White.ToArgb, bmp.GetPixel(108, 12).ToArgb)
                 Assert.Equal(Color.White.ToArgb, bmp.GetPixel(20, 50).ToArgb)
                 mt.FindForm().Dispose()
             End Sub)
    End Sub

    <Fact>
    Public Sub UnitChangeConvertsShownValue()
        OnUi(Sub()
                 Dim mt = Loaded()
                 mt.cboPlateType.SelectedItem = "ICS1"
                 Dim reported As Integer = 0
                 AddHandler mt.ProductPropertiesChanged, Sub(s) reported += 1
                 Assert.Equal(5000, CDbl(mt.genOAAirFlowS.Text))
                 mt.genOAAirflowUnit.SelectedIndex = 1
                 Assert.Equal(2359.7, CDbl(mt.genOAAirFlowS.Text))
                 Assert.Equal(2359.7, CDbl(mt.genOAAirFlowW.Text))
                 mt.genOAAirflowUnit.SelectedIndex = 0
                 Assert.Equal(5000, CDbl(mt.genOAAirFlowS.Text))
                 ' The rewritten texts are not reported as changes made by the user.
                 Assert.Equal(0, reported)

                 ' The other separator typed at the end becomes the local one, and the caret stays after it.
                 mt.genOAAirFlowS.Text = "12"
                 mt.genOAAirFlowS.SelectionStart = 2
                 mt.genOAAirFlowS.SelectedText = IIf(mt.DecimalSeparator = ".", ",", ".")
                 Assert.Equal("12" & mt.DecimalSeparator, mt.genOAAirFlowS.Text)
                 Assert.Equal(3, mt.genOAAirFlowS.SelectionStart)

                 ' Heat pipe symmetric lengths follow the fin length unit, and a plain refill leaves them.
                 mt.ProductType = Tabs.ProdType.Heatpipe
                 mt.HPSym.Checked = False
                 mt.HPSymSlength.Text = 20
                 Assert.Equal(72, CDbl(mt.HPSymElength.Text))
                 mt.FillDefaultValues()
                 Assert.Equal(20, CDbl(mt.HPSymSlength.Text))
                 mt.HPFinslengthUnit.SelectedIndex = 0
                 Assert.Equal(508.0, CDbl(mt.HPSymSlength.Text), 1)
                 Assert.Equal(1828.8, CDbl(mt.HPSymElength.Text), 1)
                 mt.HPFinslengthUnit.SelectedIndex = 1
                 Assert.Equal({96.0, 20.0, 72.0}, {CDbl(mt.HPFinslength.Text), CDbl(mt.HPSymSlength.Text), CDbl(mt.HPSymElength.Text)})
                 mt.FindForm().Dispose()
             End Sub)
    End Sub

    <Fact>
    Public Sub SeasonHeaderClickRaisesSeasonChangedUnlessLocked()
        OnUi(Sub()
                 Dim mt = Loaded()
                 Dim got As New List(Of Tabs.Season)
                 AddHandler mt.SeasonChanged, Sub(s, season) got.Add(season)
                 ClickAt(mt, 180, 10)
                 Assert.Empty(got)
                 mt.SeasonLocked = False
                 ClickAt(mt, 180, 10)
                 ClickAt(mt, 50, 10)
                 Assert.Equal({Tabs.Season.Winter, Tabs.Season.Summer}, got.ToArray())
                 mt.FindForm().Dispose()
             End Sub)
    End Sub

    <Fact>
    Public Sub PlateChoiceRaisesPlateSelChangedWithItsDescription()
        OnUi(Sub()
                 Dim mt = Loaded()
                 Dim got As New List(Of String)
                 AddHandler mt.PlateSelChanged, Sub(s, plate) got.Add(plate)
                 ' ICS1 shows the UL box, and a plate without it hides it again.
                 mt.cboPlateType.SelectedItem = "ICS1"
                 Assert.True(mt.PL_UL.Visible)
                 ' IPE6-IP and SAM are not listed by default, so IPE6-PM is the seventh entry.
                 mt.cboPlateType.SelectedItem = "IPE6-PM"
                 Assert.False(mt.PL_UL.Visible)
                 Assert.Equal({"ICS1", "IPE6-PM"}, got.ToArray())
                 Assert.Equal("Commercial Enthalpy core IPE6-PM", Ctl(mt, "txtPlateDescription").Text)
                 mt.FindForm().Dispose()
             End Sub)
    End Sub

    <Fact>
    Public Sub PlateListsAndResetBypass()
        OnUi(Sub()
                 Dim mt = Loaded()
                 mt.cboPlateType.SelectedItem = "Milazo"
                 ' The spacing list is filled, so the model's default height, side and spacing are chosen.
                 Assert.Equal({72, 33.46, 0.209}, {CDbl(mt.PLHeight.Text), CDbl(mt.PLSSide.Text), CDbl(mt.PLSpacing.Text)})
                 Assert.Equal(5, mt.PLSpacing.Items.Count)
                 ' The end side, disabled for Milazo, follows the start side.
                 mt.PLSSide.SelectedIndex = 4
                 Assert.Equal(4, mt.PLESide.SelectedIndex)

                 mt.PLBypassS.Checked = True
                 mt.PLSideChk.Checked = True
                 mt.PLSpecified.Checked = True
                 mt.PLBypassWidth.Text = 6
                 Assert.True(mt.PLBypassWidth.Enabled)
                 CType(Ctl(mt, "Button1"), Button).PerformClick()
                 Assert.False(mt.PLBypassS.Checked Or mt.PLBypassE.Checked Or mt.PLSideChk.Checked Or mt.PLMiddleChk.Checked Or mt.PLSpecified.Checked)
                 Assert.Equal("0", mt.PLBypassWidth.Text)
                 Assert.False(mt.PLBypassWidth.Enabled)
                 mt.FindForm().Dispose()
             End Sub)
    End Sub

    <Fact>
    Public Sub MetricSizesFollowTheInchRules()
        OnUi(Sub()
                 Dim mt = Loaded()
                 ' ICS1 at 9 in (228.6 mm) offers two spacings.
                 mt.cboPlateType.SelectedItem = "ICS1"
                 mt.PLSSideUnit.SelectedIndex = 0
                 mt.PLSpacingUnit.SelectedIndex = 0
                 mt.PLHeightUnit.SelectedIndex = 0
                 mt.PLHeight.Text = "228.6"
                 Assert.Equal(2, mt.PLSpacing.Items.Count)

                 ' Wheel field installation: fixed off at 48 in, free at 62 in, fixed on at 132 in, in mm too.
                 mt.ProductType = Tabs.ProdType.Wheel
                 mt.whDiameterUnit.SelectedIndex = 0
                 For Each c In {New With {.Index = 0, .Enabled = False, .Checked = False},
                                New With {.Index = 2, .Enabled = True, .Checked = False},
                                New With {.Index = 10, .Enabled = False, .Checked = True}}
                     mt.whDiameter.SelectedIndex = c.Index
                     Assert.Equal({c.Enabled, c.Checked}, {mt.whFieldInsta.Enabled, mt.whFieldInsta.Checked})
                 Next
                 mt.FindForm().Dispose()
             End Sub)
    End Sub
End Class
