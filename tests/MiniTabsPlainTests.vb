Imports Xunit

Public Class MiniTabsPlainTests
    ''' <summary>
    ''' ClsDefrost.vb:38-45: a checked Chk_RPM gives the wheel Def_RPM as its speed; otherwise the
    ''' set-point Def_T4 is taken in °C, through FtoC when cboDefT4Units is 1 (°F).
    ''' </summary>
    <Fact>
    Public Sub DefrostInputsReadAsClsDefrostReadsThem()
        OnUi(Sub()
                 Dim p As New MiniTabsEcono.MiniTabsPlain
                 p.SelectedTabType = MiniTabsEcono.MiniTabsPlain.TabType.Custom
                 p.GreenTabLocked = True
                 Dim w As New prjClsWheels.ClsWheel
                 p.Chk_RPM.Checked = True
                 p.Def_RPM.Text = CStr(2.5)
                 Assert.False(p.Chk_T4.Checked)
                 If (p.Chk_RPM.Checked = True) Then w.RPM = p.Def_RPM.Text
                 Assert.Equal(2.5, w.RPM)

                 p.Chk_T4.Checked = True
                 Assert.False(p.Chk_RPM.Checked)
                 p.Def_T4.Text = CStr(41)
                 p.cboDefT4Units.SelectedIndex = 1
                 Dim T4C As Double = Choose(1 + p.cboDefT4Units.SelectedIndex, p.Def_T4.Text, (CDbl(p.Def_T4.Text) - 32) * 5 / 9)
                 Assert.Equal(5, T4C, 6)
             End Sub)
    End Sub

    ''' <summary>
    ''' The host sets Imp and calls RefreshDefrostUnits: the shown set-point follows the unit once,
    ''' and a second call with the same Imp leaves it alone.
    ''' </summary>
    <Fact>
    Public Sub RefreshDefrostUnitsConvertsTheSetPoint()
        OnUi(Sub()
                 Dim p As New MiniTabsEcono.MiniTabsPlain
                 Assert.Equal(0, p.cboDefT4Units.SelectedIndex)
                 Assert.Equal(2.0, CDbl(p.Def_T4.Text))
                 p.Imp = True
                 p.RefreshDefrostUnits()
                 p.RefreshDefrostUnits()
                 Assert.Equal(1, p.cboDefT4Units.SelectedIndex)
                 Assert.Equal(35.6, CDbl(p.Def_T4.Text))
                 p.Imp = False
                 p.RefreshDefrostUnits()
                 Assert.Equal(0, p.cboDefT4Units.SelectedIndex)
                 Assert.Equal(2.0, CDbl(p.Def_T4.Text))
             End Sub)
    End Sub

    ''' <summary>
    ''' The economy lists are ClsEconomics' own, and the costs and efficiencies go to it as numbers
    ''' in the units its unit lists name.
    ''' </summary>
    <Fact>
    Public Sub EconomyInputsFeedTheEconomyCalculation()
        OnUi(Sub()
                 Dim p As New MiniTabsEcono.MiniTabsPlain
                 Assert.Equal(ClsEcono.ClsEconomics.LocationNames, p.cboLocation.Items.Cast(Of String)())
                 Assert.Equal(ClsEcono.ClsEconomics.ScheduleNames, p.cboOperatingHour.Items.Cast(Of String)())
                 p.cboLocation.SelectedItem = "Winnipeg MB"
                 p.ECHeatingValue.Text = CStr(0.7)

                 Dim e As New ClsEcono.ClsEconomics
                 e.Location = p.cboLocation.Text
                 e.Schedule = p.cboOperatingHour.Text
                 e.ECCoolingValue = p.ECCoolingValue.Text : e.ECCoolingUnit = p.ECCoolingUnit.SelectedIndex
                 e.ECHeatingValue = p.ECHeatingValue.Text : e.ECHeatingUnit = p.ECHeatingUnit.SelectedIndex
                 e.EECoolingValue = p.EECoolingValue.Text : e.EECoolingUnit = p.EECoolingUnit.SelectedIndex
                 e.EEHeatingValue = p.EEHeatingValue.Text : e.EEHeatingUnit = p.EEHeatingUnit.SelectedIndex
                 Assert.Equal({0.1, 0.7, 3, 80}, {e.ECCoolingValue, e.ECHeatingValue, e.EECoolingValue, e.EEHeatingValue})
                 Assert.Equal(ClsEcono.ClsEconomics.CostUnitNames(e.ECHeatingUnit), p.ECHeatingUnit.Text)
                 Assert.Equal(ClsEcono.ClsEconomics.CoolingEfficiencyUnitNames(e.EECoolingUnit), p.EECoolingUnit.Text)
                 Assert.Equal({60.0, 90.0}, {CDbl(p.EEBlowerValue.Text), CDbl(p.EEMotorValue.Text)})

                 e.cfmSW = 5000 : e.cfmEW = 5000 : e.DBEW = 21 : e.HumEW = 30 : e.SEffecW = 75 : e.LEffecW = 65
                 e.Calculs()
                 Assert.False(e.Err)
                 Assert.True(e.SECostHeatWR > 0)
             End Sub)
    End Sub

    ''' <summary>
    ''' The first caption is painted "Spécifications" after ChangeLanguage("FR-CA"), and the second,
    ''' "Conditions" in both languages, is unchanged.
    ''' </summary>
    <Fact>
    Public Sub ChangeLanguageFrenchPaintsTheFrenchCaptions()
        OnUi(Sub()
                 Using f As New Form
                     Dim p As New MiniTabsEcono.MiniTabsPlain
                     p.BackColor = Color.White
                     f.Controls.Add(p)
                     f.Show()
                     p.Language = "En-US"
                     Dim En As Bitmap = Strip(p)
                     p.ChangeLanguage("FR-CA")
                     Dim Fr As Bitmap = Strip(p)
                     Assert.True(Same(Fr, Caption("Spécifications", "Conditions")))
                     Assert.True(Same(En, Caption("Specifications", "Conditions")))
                     Assert.False(Same(En, Fr))
                 End Using
             End Sub)
    End Sub

    Private Function Strip(p As MiniTabsEcono.MiniTabsPlain) As Bitmap
        Dim b As New Bitmap(p.Width, p.Height)
        p.DrawToBitmap(b, New Rectangle(0, 0, p.Width, p.Height))
        Return b.Clone(New Rectangle(0, 0, p.Width, 31), b.PixelFormat)
    End Function

    ''' <summary>
    ''' The strip as the captions alone paint it on white (the placeholder tab art is blank).
    ''' </summary>
    Private Function Caption(t0 As String, t1 As String) As Bitmap
        Dim b As New Bitmap(241, 31)
        Using g = Graphics.FromImage(b), ft As New Font("Arial", 10, FontStyle.Bold)
            Dim sf As New StringFormat
            sf.FormatFlags = StringFormatFlags.NoFontFallback
            g.Clear(Color.White)
            g.DrawString(t0, ft, Brushes.Black, 35, 2, sf)
            g.DrawString(t1, ft, Brushes.Black, 142, 2, sf)
        End Using
        Return b
    End Function

    Private Function Same(a As Bitmap, b As Bitmap) As Boolean
        For x = 0 To a.Width - 1
            For y = 0 To a.Height - 1
                If a.GetPixel(x, y).ToArgb() <> b.GetPixel(x, y).ToArgb() Then Return False
            Next
        Next
        Return True
    End Function
End Class
