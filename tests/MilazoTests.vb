Imports Xunit

Public Class MilazoTests

    ' Set up as the program sets up the Milazo plate (clsInterClass.CalculPlate.vb).
    Private Function RunMilazo(Elevation As Double, sides As Double, spacing As Double) As prjClsMilazo.ClsMilazo_heatex
        Dim m As New prjClsMilazo.ClsMilazo_heatex
        With m
            .FlagStd = True
            .Elevation = Elevation
            .cfms = 4000
            .cfme = 4400
            .T1C = -10
            .T3C = 20
            .RH1 = 80
            .RH3 = 40
            .SP1 = 0
            .SP3 = 0
            .spacing = spacing
            ' Product is "F" only for a spacing of exactly 7.19, so the 6 and 3 used here both
            ' give "S".
            .Product = IIf(.spacing = 7.19, "F", "S")
            .sides = sides
            ' The end side is always set equal to the start side.
            .sidee = .sides
            .height = 1200
            .Horizontal = False
            .Coating = False
            .BWidth = 0
            .BPos = 0
            .Labseal = False
            .Calculs()
        End With
        Return m
    End Function

    <Fact>
    Public Sub WinterJobGivesModelFromList()
        Dim m = RunMilazo(0, 750, 6)
        Assert.False(m.Err)
        ' Contains on a string is a substring test, so the model name only has to appear somewhere
        ' in the embedded CSV text.
        Assert.Contains(m.Model, m.ReadEmbeddedCsv("prjClsMilazo.Heatex_model_list_2024_09_17.csv"))
        ' Each leaving temperature must lie between the two entering temperatures, −10 and 20 °C.
        Assert.InRange(m.T2C, m.T1C, m.T3C)
        Assert.InRange(m.T4C, m.T1C, m.T3C)
        Assert.True(m.APDs > 0 And m.APDe > 0)
        Assert.True(m.Price > 0 And m.Weight > 0)

        ' A culture that writes decimals with a comma finds the same model.
        Dim Culture As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        ' fr-FR writes decimals with a comma. Finally restores the thread's culture even when the
        ' assertion fails, so later tests on this thread are unaffected.
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("fr-FR")
        Try
            Assert.Equal(m.Model, RunMilazo(0, 750, 6).Model)
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = Culture
        End Try
    End Sub

    <Fact>
    Public Sub PairNotInListSetsErr()
        ' A spacing of 3 at side 750 is not in the list, so Err is set along with the fixed
        ' message.
        Dim m = RunMilazo(0, 750, 3)
        Assert.True(m.Err)
        Assert.Equal("This Model is not available", m.ErrMsg)

        ' An imposed letter that the list does not hold for the size is not replaced by another.
        Dim Imposed = RunMilazo(0, 750, 6)
        ' The object from a successful run is reused. Its first result must not survive a rerun
        ' with an imposed series and letter.
        Imposed.Imposed_Serie_Letter = True
        Imposed.Imposed_Serie = "H"
        Imposed.Imposed_Letter = "C"
        Imposed.Calculs()
        Assert.True(Imposed.Err)
    End Sub

    <Fact>
    Public Sub ElevationGivesFiniteResults()
        Dim m = RunMilazo(1000, 750, 6)
        Assert.False(m.Err)
        ' At 1000 m of elevation, every listed output must be a finite number, neither NaN nor
        ' infinite.
        For Each v In {m.T2C, m.T4C, m.APDs, m.APDe, m.SEffec, m.OACF, m.qS}
            Assert.True(Not Double.IsNaN(v) And Not Double.IsInfinity(v))
        Next
        Assert.InRange(m.T2C, m.T1C, m.T3C)
    End Sub

End Class
