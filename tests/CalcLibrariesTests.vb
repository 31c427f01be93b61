Imports Xunit

' The jobs of the calculation libraries, called as the main program calls them: set the inputs,
' run Calculs (or one pricing function), then read the results.
Public Class CalcLibrariesTests

    ' The verification code ClsPrice compares against (copied from the class; an invisible soft
    ' hyphen, U+00AD, follows the ¯).
    Const VeriCode As String = "sk4590d/&(mkselkdfs3576¯­][/?sdfg135"

    ' The MiniTabs default summer inputs, as CalculWheels sets them.
    Private Function SummerWheel() As prjClsWheels.ClsWheel
        Dim w As New prjClsWheels.ClsWheel
        With w
            .FlagStd = True
            .Elevation = 0
            .T1C = 33.33
            .RH1 = 50.1
            .T3C = 23.89
            .RH3 = 50.1
            .cfms = 5000
            .cfme = 5000
            .Desiccant = 0
            .Corrugation = 1
            .D = 1574.8
            .SP1 = 375
            .SP3 = 0
            .RPM = 18
            .PurgeAngle = 0
            .EATR_OACF = True
        End With
        Return w
    End Function

    <Fact>
    Public Sub WheelSelection()
        Dim w = SummerWheel()
        w.Calculs()
        Assert.False(w.Err, w.ErrMsg)
        Assert.Equal("I4-MS3A-62-09", w.Model)
        Assert.Equal(75.08, Math.Round(w.SEffec, 2))

        Dim s = SummerWheel()
        s.Desiccant = -1
        s.IsSensible = True
        s.Calculs()
        Assert.False(s.Err, s.ErrMsg)
        Assert.Equal("I4-S-62-09", s.Model)
        Assert.Equal(0.0, s.LEffec)

        ' A passive wheel turning slowly in a large flow removes no more water per half turn than
        ' the wheel holds.
        Dim p As New prjClsWheels.ClsWheel
        With p
            .FlagStd = True : .T1C = 30 : .RH1 = 70 : .T3C = 40 : .RH3 = 20 : .cfms = 20000 : .cfme = 20000
            .Corrugation = 1 : .D = 1574.8 : .RPM = 0.05 : .Passive = True : .CheckBoxRPM = True
            .Calculs()
        End With
        Assert.Equal(2.83, Math.Round(p.LEffec, 2))
    End Sub

    <Fact>
    Public Sub WheelUnbalancedParallelFlowUsesExhaustFlow()
        Dim w = SummerWheel()
        w.cfme = 4000
        w.Parallel = True
        w.Calculs()
        Assert.False(w.Err, w.ErrMsg)
        Assert.Equal(54.69, Math.Round(w.SEffec, 2))
    End Sub

    <Fact>
    Public Sub WheelInputOutOfRange()
        Dim w = SummerWheel()
        w.T1C = 55
        w.Calculs()
        Assert.True(w.Err)
        Assert.Contains("too high", w.ErrMsg)
    End Sub

    ' The heat-pipe inputs of CalculPipes, with the same summer air.
    Private Function SummerPipe() As prjClsHeatPipe.ClsHeatPipe
        Dim p As New prjClsHeatPipe.ClsHeatPipe
        With p
            .FlagStd = True
            .Elevation = 0
            .T1C = 33.33
            .RH1 = 50.1
            .T3C = 23.89
            .RH3 = 50.1
            .cfms = 5000
            .cfme = 5000
            .SP1 = 375
            .TubeFace = 18
            .length = 2438.4
            .Row = 7
            .fpi = 11
            .Sym = True
        End With
        Return p
    End Function

    <Fact>
    Public Sub HeatPipeSelection()
        Dim p = SummerPipe()
        p.Calculs()
        Assert.False(p.Err, p.ErrMsg)
        Assert.Equal("IFA-18TF-96L-11FPI-7R R-1233zd", p.Model)

        Dim u = SummerPipe()
        u.SP1 = 0
        u.Ushaped = True
        u.Parallel = True
        u.TubeFace = 28
        u.Row = 2
        u.DistCoil = 304.8
        u.Calculs()
        Assert.False(u.Err, u.ErrMsg)
        Assert.Equal("IFA-28TF-96L-11FPI-2RU-12 R-1233zd", u.Model)
    End Sub

    <Fact>
    Public Sub HeatPipeInputOutOfRange()
        Dim p = SummerPipe()
        p.Row = 4
        p.Calculs()
        Assert.True(p.Err)
        Assert.Equal("Minimum number of rows is 5", p.ErrMsg)

        ' Heating the supply air loads each tube as much as cooling it.
        Dim w = SummerPipe()
        w.T1C = -40 : w.RH1 = 20 : w.T3C = 40 : w.RH3 = 20
        w.cfms = 15000 : w.cfme = 15000
        w.TubeFace = 8 : w.length = 6096 : w.Row = 5
        w.Calculs()
        Assert.True(w.Err)
        Assert.StartsWith("Number of tubes too small", w.ErrMsg)
    End Sub

    <Fact>
    Public Sub PriceWithCode()
        Dim c As New PrjClsPrice.ClsPrice
        c.ExchangeRate = 1
        Assert.Equal(8507.07, c.subPrixWheel(False, 62, PrjClsPrice.ClsPrice.DesiccantType.MolecularSieve3A, False, VeriCode))
        Assert.Equal(8668.4, Math.Round(c.subPrixMilazo(1829, 2.95, 850, False, False, False, False, False, False, False, "SV-85/D-182.9", False, False, VeriCode), 2))
        Assert.Equal(34278.79, Math.Round(c.subPrixThermo(96, 18, 7, 91.99, 75, 11, False, False, False, False, False, False, 0, False, VeriCode), 2))
        Assert.Equal(4905.73, Math.Round(c.subPrixIPE6(1219.2, 2.54, 609.6, 609.6, False, VeriCode), 2))

        ' A coated U-shaped coil of 24 tubes per pipe costs more than one of 23 and less than one of 25.
        Dim UShaped = Function(TubeFace As Integer) c.subPrixThermo(96, TubeFace, 2, 91.99, 75, 11, True, False, False, False, False, True, 12, False, VeriCode)
        Assert.InRange(UShaped(24), UShaped(23), UShaped(25))
    End Sub

    <Fact>
    Public Sub HeatPipeCostBreakdown()
        Dim c As New PrjClsPrice.ClsPrice
        c.ExchangeRate = 1
        Dim Breakdown As String = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "Brivanix Pro", "thermo_cost_breakdown.csv")
        ' The big heresite table prices the coating of a coil shorter than 180 in as 180 in.
        Dim Coating = Function(Length As Double)
                          c.subPrixThermo(Length, 28, 8, 91.99, 75, 11, True, False, False, False, False, False, 0, False, VeriCode)
                          Return IO.File.ReadAllLines(Breakdown).Single(Function(Line) Line.StartsWith("Coating,"))
                      End Function
        Assert.Equal(Coating(178), Coating(150))

        ' A breakdown that cannot be written leaves the price.
        Using Held As New IO.FileStream(Breakdown, IO.FileMode.Open, IO.FileAccess.ReadWrite, IO.FileShare.None)
            Assert.Equal(34278.79, Math.Round(c.subPrixThermo(96, 18, 7, 91.99, 75, 11, False, False, False, False, False, False, 0, False, VeriCode), 2))
        End Using
    End Sub

    <Fact>
    Public Sub PriceWithWrongCode()
        Dim c As New PrjClsPrice.ClsPrice
        c.ExchangeRate = 1
        ' A code sorting before the right one stops at the first gate; one sorting after gets no markup.
        Assert.Equal(0.0, c.subPrixWheel(True, 48, PrjClsPrice.ClsPrice.DesiccantType.MolecularSieve3A, False, Nothing))
        Assert.Equal(2905.0, c.subPrixWheel(True, 48, PrjClsPrice.ClsPrice.DesiccantType.MolecularSieve3A, False, "zzz"))
        Assert.Equal(0.0, c.subPrixMilazo(1829, 2.95, 850, False, False, False, False, False, False, False, "SV-85/D-182.9", False, False, Nothing))
        Assert.Equal(999999999.0, c.subPrixThermo(96, 18, 7, 91.99, 75, 11, False, False, False, False, False, False, 0, False, "zzz"))
        Assert.Equal(0.0, c.subPrixIPE6(1219.2, 2.54, 609.6, 609.6, False, "zzz"))
    End Sub

    <Fact>
    Public Sub PriceNotPricedStaysExactly999999()
        Dim c As New PrjClsPrice.ClsPrice
        c.ExchangeRate = 1
        ' Single-row coil.
        Assert.Equal(999999.0, c.subPrixThermo(96, 18, 1, 91.99, 75, 11, False, False, False, False, False, False, 0, False, VeriCode))
        ' Coated bypass unit taller than one section.
        Assert.Equal(999999.0, c.subPrixMilazo(5000, 2.95, 850, True, False, True, False, False, False, False, "SV-85/D-182.9", False, False, VeriCode))
        ' A width that the tables do not list.
        Assert.Equal(999999.0, c.subPrixMilazo(1829, 2.95, 900, False, False, False, False, False, False, False, "SV-85/D-182.9", False, False, VeriCode))
        ' Section under 12 in.
        Assert.Equal(999999.0, c.subPrixIPE6(254, 2.54, 609.6, 609.6, False, VeriCode))
    End Sub

End Class
