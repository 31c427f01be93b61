Imports Xunit

''' <summary>
''' Each test builds a fresh selection and runs Calculs on it. The results are read from the same
''' object afterwards, so every assertion depends on the inputs set just before that run.
''' </summary>
Public Class EconoTests
    ''' <summary>
    ''' A wheel-like selection: 5000 cfm each way, 75 % sensible and 65 % latent, return air 24 °C 50 %
    ''' in summer and 21 °C 30 % in winter, cooling COP 3, heating 85 %, 0.10 $/kWh and 0.40 $/m³.
    ''' </summary>
    Private Function Selection(Location As String) As ClsEcono.ClsEconomics
        Dim e As New ClsEcono.ClsEconomics
        e.Location = Location
        e.Schedule = "24 h / 7 days"
        e.cfmSS = 5000 : e.cfmES = 5000 : e.cfmSW = 5000 : e.cfmEW = 5000
        e.DBES = 24 : e.HumES = 50 : e.DBEW = 21 : e.HumEW = 30
        e.SEffecS = 75 : e.LEffecS = 65 : e.SEffecW = 75 : e.LEffecW = 65
        e.ECCoolingValue = 0.1 : e.ECCoolingUnit = 0 : e.EECoolingValue = 3 : e.EECoolingUnit = 0
        e.ECHeatingValue = 0.4 : e.ECHeatingUnit = 1 : e.EEHeatingValue = 85 : e.EEHeatingUnit = 0
        ' Six places is finer than the four- and three-place precision that the cost comparisons
        ' below use.
        e.DecimalPlace = 6
        Return e
    End Function

    <Fact>
    Public Sub LocationsDecideTheSavings()
        Dim names = ClsEcono.ClsEconomics.LocationNames
        Dim w = Selection("Winnipeg MB")
        w.Calculs()
        Assert.False(w.Err)
        ' In a cold city the heating recovered must be more than ten times the cooling recovered.
        Assert.True(w.SEConsHeatWR + w.LEConsHeatWR > 10 * (w.SEConsCoolWR + w.LEConsCoolWR))
        Dim m = Selection("Miami FL")
        m.Calculs()
        ' Humid Miami must recover more latent than sensible cooling, while dry Phoenix below must
        ' show the reverse.
        Assert.True(m.LEConsCoolWR > m.SEConsCoolWR And m.LEConsCoolWR > 0)
        Assert.True(m.LECostCoolWR > 0 And m.LVLICool > 1)
        Dim p = Selection("Phoenix AZ")
        p.Calculs()
        Assert.True(p.SEConsCoolWR > p.LEConsCoolWR)
        ' The accented spelling must match the shared list exactly.
        Assert.Contains("Montréal QC", names)
    End Sub

    <Fact>
    Public Sub NoOperatingHoursGivesZero()
        Dim e = Selection("Toronto ON")
        e.Calculs()
        Assert.True(e.SEConsHeatWR > 0)
        ' The first run left non-zero results, so the zero sums below prove that a failed run
        ' clears them.
        e.Schedule = ""
        e.Calculs()
        Assert.True(e.Err)
        Assert.Equal(0, e.SEConsCoolWR + e.LEConsCoolWR + e.SEConsHeatWR + e.LEConsHeatWR)
        Assert.Equal(0, e.SECostCoolWR + e.LECostCoolWR + e.SECostHeatWR + e.LECostHeatWR)
        ' An office runs fewer, warmer hours than the whole week: less heating saved.
        Dim o = Selection("Toronto ON")
        o.Schedule = "Office 8-18 Mon-Fri"
        o.Calculs()
        Dim a = Selection("Toronto ON")
        a.Calculs()
        ' 10 hours × 5 days out of 24 × 7 gives 50/168 ≈ 0.30. The office must save less than 30 %
        ' of the round-the-clock heating, so it does worse than the share of hours alone would
        ' give.
        Assert.True(o.SEConsHeatWR < a.SEConsHeatWR * 10 * 5 / (24 * 7))
    End Sub

    <Fact>
    Public Sub DoublingAPriceDoublesThatCost()
        Dim e = Selection("Houston TX")
        e.Calculs()
        Dim sc = e.SECostCoolWR, lc = e.LECostCoolWR, sh = e.SECostHeatWR
        e.ECHeatingValue *= 2
        e.Calculs()
        Assert.Equal(2 * sh, e.SECostHeatWR, 4)
        ' Doubling the heating price must leave the cooling cost as it was to four places.
        Assert.Equal(sc, e.SECostCoolWR, 4)
        e.ECCoolingValue *= 2
        e.Calculs()
        Assert.Equal(2 * sc, e.SECostCoolWR, 4)
        Assert.Equal(2 * lc, e.LECostCoolWR, 4)
        ' The same price per therm as per m³ of gas costs 29.3/10.36 times less per kWh.
        e.ECHeatingUnit = 2
        e.Calculs()
        ' The heating price is still doubled here. With 10.36/29.3071 ≈ 0.354, the expected cost
        ' is about 0.707 × sh.
        Assert.Equal(2 * sh * 10.36 / 29.3071, e.SECostHeatWR, 3)
    End Sub
End Class
