''' <summary>
''' prjClsPlate.ClsPlate set up as the program sets it (clsInterClass.CalculPlate.vb), with the
''' selection tab's default summer and winter air; sizes in inches, passed in mm.
''' </summary>
Public Class PlateTests
    Private Shared Function Plate(ByVal PlateType As Integer, ByVal Summer As Boolean, ByVal cfm As Double, ByVal HeightIN As Double, ByVal SideIN As Double, ByVal SpacingIN As Double) As prjClsPlate.ClsPlate
        Dim Cls As New prjClsPlate.ClsPlate
        With Cls
            .FlagStd = True
            .Elevation = 0
            .T1C = IIf(Summer, 33.33, 0)
            .T3C = IIf(Summer, 23.89, 21.11)
            .cfms = cfm
            .cfme = cfm
            .SP1 = 375
            .SP3 = 0
            .RH1 = IIf(Summer, 50.1, 49.8)
            .RH3 = IIf(Summer, 50.1, 29.8)
            .varUL = False
            .varPLHorizontal = False
            .PlateType = PlateType
            .sides = SideIN * 25.4
            .sidee = SideIN * 25.4
            .spacing = SpacingIN * 25.4
            .height = HeightIN * 25.4
            .Calculs()
        End With
        Return Cls
    End Function

    <Xunit.Fact>
    Public Sub SensibleEnthalpyAndCounterflowCoresInBothSeasons()
        For Each Summer As Boolean In {True, False}
            Dim Cores() As prjClsPlate.ClsPlate = {Plate(0, Summer, 150, 13, 12, 0.11), Plate(8, Summer, 5000, 84, 40, 0.1), Plate(2, Summer, 150, 12, 12, 12)}
            For Each p In Cores
                Xunit.Assert.False(p.Err, p.Model & ": " & p.ErrMsg)
                Xunit.Assert.InRange(p.T2C, Math.Min(p.T1C, p.T3C), Math.Max(p.T1C, p.T3C))
                Xunit.Assert.InRange(p.T4C, Math.Min(p.T1C, p.T3C), Math.Max(p.T1C, p.T3C))
                Xunit.Assert.InRange(p.SEffec, 40, 90)
                Xunit.Assert.Equal(IIf(Summer, 50.1, 49.8), p.RH1)
                Xunit.Assert.False(p.FlagFrost)
            Next
            ' The sensible core moves no moisture without condensation; the others do.
            Xunit.Assert.Equal(0.0, Cores(0).LEffec)
            Xunit.Assert.Equal(0.0, Cores(0).Cond)
            Xunit.Assert.InRange(Cores(1).LEffec, 30, 90)
            Xunit.Assert.InRange(Cores(2).LEffec, 30, 90)
            ' Counterflow ICCO1 against the cross-flow ICE2 of the same size and plate gap.
            Xunit.Assert.True(Cores(2).SEffec > Plate(1, Summer, 150, 12, 12, 0.09).SEffec + 3)
        Next
    End Sub

    <Xunit.Fact>
    Public Sub SensibleCoreCondensesAndFrosts()
        Dim p As prjClsPlate.ClsPlate = Plate(0, True, 150, 13, 12, 0.11)
        ' Humid outdoor air cooled below its dew point.
        p.T1C = 35
        p.RH1 = 85
        p.Calculs()
        Xunit.Assert.False(p.Err, p.ErrMsg)
        Xunit.Assert.True(p.W2 < p.W1 And p.Cond > 0 And p.LEffec > 0)
        Xunit.Assert.Equal(p.W3, p.W4)
        ' Cold winter: the exhaust condenses and leaves below 0 C.
        p = Plate(0, False, 150, 13, 12, 0.11)
        p.T1C = -20
        p.Calculs()
        Xunit.Assert.True(p.W4 < p.W3 And p.Cond > 0 And p.FlagFrost)
        Xunit.Assert.Equal(0.0, p.LEffec)
    End Sub

    <Xunit.Fact>
    Public Sub InputsOutOfRangeSetErr()
        ' A side the IPE6 does not offer, a flow too high for the core, a Milazo type.
        For Each p In {Plate(8, True, 5000, 84, 30, 0.1), Plate(8, True, 5000, 84, 40, 0.14), Plate(8, True, 15000, 84, 40, 0.1), Plate(7, True, 5000, 84, 40, 0.1)}
            Xunit.Assert.True(p.Err, p.Model)
            Xunit.Assert.False(String.IsNullOrEmpty(p.ErrMsg))
            Xunit.Assert.NotNull(p.Model)
        Next
    End Sub
End Class
