' Builds six parallel display arrays for three operating cases (summer, winter and winter
' defrost), one metric and one imperial array per case, each read from its own case object. Each
' case fills indices 0 to 27 in one layout: four six-slot state-point blocks starting at 0, 6, 14
' and 20 (airflow, dry bulb, wet bulb, RH, humidity, enthalpy), with pressure drop and face
' velocity at 12–13 after points 1–2 and at 26–27 after points 3–4. Metric slots take the stored
' SI values. Imperial slots pass them through ClsConvert, and imperial enthalpy is recomputed from
' the converted temperature. The arrays show whatever the three case objects hold when this runs,
' so it has to be called after those objects are filled.
Partial Public Class clsInterClass

    ''' <summary>
    ''' The three With blocks repeat the same index pattern, so a slot added or moved in one case
    ''' must be changed in all three, and in both arrays of each case, to keep them lined up.
    ''' </summary>
    Private Sub fillMetricImperialArraysWH()
        ' ReDim without Preserve throws away the old contents and makes 41 slots (0 to 40). Only 0
        ' to 27 are written below, so slots 28 to 40 keep the element type's default value.
        ReDim SummerMetricVars(40)
        ReDim WinterMetricVars(40)
        ReDim Winter_D_MetricVars(40)
        ReDim SummerImperialVars(40)
        ReDim WinterImperialVars(40)
        ReDim Winter_D_ImperialVars(40)

        ' Block for point 1 starts at 0: airflow at b, temperature at b+1, wet bulb b+2, RH b+3,
        ' humidity b+4, enthalpy b+5. Points 2, 3 and 4 use b = 6, 14 and 20.
        With ClsWhSUMMER
            ' Airflow at point 1 is the sum of cfms, cfmOACF and cfmpurge. With 1000, 100 and 50
            ' this converts 1150, while slot 6 converts only 1000. The unit comes from the form's
            ' airflow combo, not from the metric or imperial choice, so modMain.frm must be set
            ' before this is called.
            SummerMetricVars(0) = ConvertAirflow(.cfms + .cfmOACF + .cfmpurge, modMain.frm.MiniTabs1.genOAAirflowUnit.SelectedIndex)
            ' Metric and imperial airflow are the same value, so switching unit systems never
            ' changes the airflow column. Only the combo selection does.
            SummerImperialVars(0) = ConvertAirflow(.cfms + .cfmOACF + .cfmpurge, modMain.frm.MiniTabs1.genOAAirflowUnit.SelectedIndex)
            SummerMetricVars(1) = .T1C
            ' Metric keeps the stored Celsius value. The imperial slot converts it, and the
            ' enthalpy in slot 5 later reads it back.
            SummerImperialVars(1) = ClsConvert.CtoF(.T1C)
            ' Wet bulb is worked out from dry bulb, humidity ratio, FlagStd and elevation. The
            ' imperial line repeats the same call with the same inputs and converts the Celsius
            ' result, so the two slots always come from one calculation.
            SummerMetricVars(2) = Wetbulb(.T1C, .W1, .FlagStd, .Elevation)
            SummerImperialVars(2) = ClsConvert.CtoF(Wetbulb(.T1C, .W1, .FlagStd, .Elevation))
            ' Relative humidity has no unit, so both arrays get the same value.
            SummerMetricVars(3) = .RH1
            SummerImperialVars(3) = .RH1
            ' Grain(W) goes straight into the imperial slot. The metric slot passes it through
            ' GrLbToGKg, so any change to Grain's output unit shows up in both arrays.
            SummerMetricVars(4) = ClsConvert.GrLbToGKg(Grain(.W1))
            SummerImperialVars(4) = Grain(.W1)
            SummerMetricVars(5) = .E1
            ' Imperial enthalpy is not a conversion of .E1. It is recomputed from the imperial
            ' temperature already in slot 1 and the humidity ratio. That is why slot 1 must be
            ' filled first: if this line ran earlier it would read the empty slot left by ReDim.
            SummerImperialVars(5) = ClsConvert.EnthalpyIMP(CDbl(SummerImperialVars(1)), .W1)
            ' Point 2 airflow is cfms alone, with no cfmOACF or cfmpurge added.
            SummerMetricVars(6) = ConvertAirflow(.cfms, modMain.frm.MiniTabs1.genOAAirflowUnit.SelectedIndex)
            SummerImperialVars(6) = ConvertAirflow(.cfms, modMain.frm.MiniTabs1.genOAAirflowUnit.SelectedIndex)
            SummerMetricVars(7) = .T2C
            SummerImperialVars(7) = ClsConvert.CtoF(.T2C)
            SummerMetricVars(8) = Wetbulb(.T2C, .W2, .FlagStd, .Elevation)
            SummerImperialVars(8) = ClsConvert.CtoF(Wetbulb(.T2C, .W2, .FlagStd, .Elevation))
            SummerMetricVars(9) = .RH2
            SummerImperialVars(9) = .RH2
            SummerMetricVars(10) = ClsConvert.GrLbToGKg(Grain(.W2))
            SummerImperialVars(10) = Grain(.W2)
            SummerMetricVars(11) = .E2
            SummerImperialVars(11) = ClsConvert.EnthalpyIMP(CDbl(SummerImperialVars(7)), .W2)
            ' Slots 12 and 13 hold pressure drop and face velocity for the stream through points 1
            ' and 2. They sit between the point-2 and point-3 blocks, which is why point 3 starts
            ' at 14 and not 12.
            SummerMetricVars(12) = .APDs
            ' Imperial pressure drop is the Pa value passed through PatoInWG.
            SummerImperialVars(12) = ClsConvert.PatoInWG(.APDs)
            SummerMetricVars(13) = .fvels
            SummerImperialVars(13) = ClsConvert.MPStoFPM(.fvels)
            ' Point 3 airflow is cfme alone. Point 4 adds cfmOACF and cfmpurge to it, mirroring
            ' how points 1 and 2 differ on the cfms side.
            SummerMetricVars(14) = ConvertAirflow(.cfme, modMain.frm.MiniTabs1.genOAAirflowUnit.SelectedIndex)
            SummerImperialVars(14) = ConvertAirflow(.cfme, modMain.frm.MiniTabs1.genOAAirflowUnit.SelectedIndex)
            SummerMetricVars(15) = .T3C
            SummerImperialVars(15) = ClsConvert.CtoF(.T3C)
            SummerMetricVars(16) = Wetbulb(.T3C, .W3, .FlagStd, .Elevation)
            SummerImperialVars(16) = ClsConvert.CtoF(Wetbulb(.T3C, .W3, .FlagStd, .Elevation))
            SummerMetricVars(17) = .RH3
            SummerImperialVars(17) = .RH3
            SummerMetricVars(18) = ClsConvert.GrLbToGKg(Grain(.W3))
            SummerImperialVars(18) = Grain(.W3)
            SummerMetricVars(19) = .E3
            ' Point 3 enthalpy (b = 14) reads imperial temperature from slot 15, which was written
            ' just above.
            SummerImperialVars(19) = ClsConvert.EnthalpyIMP(CDbl(SummerImperialVars(15)), .W3)
            ' With cfme 900, cfmOACF 100 and cfmpurge 50, this converts 1050.
            SummerMetricVars(20) = ConvertAirflow(.cfme + .cfmOACF + .cfmpurge, modMain.frm.MiniTabs1.genOAAirflowUnit.SelectedIndex)
            SummerImperialVars(20) = ConvertAirflow(.cfme + .cfmOACF + .cfmpurge, modMain.frm.MiniTabs1.genOAAirflowUnit.SelectedIndex)
            SummerMetricVars(21) = .T4C
            SummerImperialVars(21) = ClsConvert.CtoF(.T4C)
            SummerMetricVars(22) = Wetbulb(.T4C, .W4, .FlagStd, .Elevation)
            SummerImperialVars(22) = ClsConvert.CtoF(Wetbulb(.T4C, .W4, .FlagStd, .Elevation))
            SummerMetricVars(23) = .RH4
            SummerImperialVars(23) = .RH4
            SummerMetricVars(24) = ClsConvert.GrLbToGKg(Grain(.W4))
            SummerImperialVars(24) = Grain(.W4)
            SummerMetricVars(25) = .E4
            ' Point 4 enthalpy reads its imperial temperature from slot 21.
            SummerImperialVars(25) = ClsConvert.EnthalpyIMP(CDbl(SummerImperialVars(21)), .W4)
            ' Slots 26 and 27 are pressure drop and face velocity for the stream through points 3
            ' and 4, and they are the last slots written in each case.
            SummerMetricVars(26) = .APDe
            SummerImperialVars(26) = ClsConvert.PatoInWG(.APDe)
            SummerMetricVars(27) = .fvele
            SummerImperialVars(27) = ClsConvert.MPStoFPM(.fvele)
        End With

        ' The winter case uses the same layout and conversions as summer, reading ClsWhWINTER, so
        ' the same index rules and ordering limits apply.
        With ClsWhWINTER
            WinterMetricVars(0) = ConvertAirflow(.cfms + .cfmOACF + .cfmpurge, modMain.frm.MiniTabs1.genOAAirflowUnit.SelectedIndex)
            WinterImperialVars(0) = ConvertAirflow(.cfms + .cfmOACF + .cfmpurge, modMain.frm.MiniTabs1.genOAAirflowUnit.SelectedIndex)
            WinterMetricVars(1) = .T1C
            WinterImperialVars(1) = ClsConvert.CtoF(.T1C)
            WinterMetricVars(2) = Wetbulb(.T1C, .W1, .FlagStd, .Elevation)
            WinterImperialVars(2) = ClsConvert.CtoF(Wetbulb(.T1C, .W1, .FlagStd, .Elevation))
            WinterMetricVars(3) = .RH1
            WinterImperialVars(3) = .RH1
            WinterMetricVars(4) = ClsConvert.GrLbToGKg(Grain(.W1))
            WinterImperialVars(4) = Grain(.W1)
            WinterMetricVars(5) = .E1
            ' As in summer, this needs WinterImperialVars(1) to be written first.
            WinterImperialVars(5) = ClsConvert.EnthalpyIMP(CDbl(WinterImperialVars(1)), .W1)
            WinterMetricVars(6) = ConvertAirflow(.cfms, modMain.frm.MiniTabs1.genOAAirflowUnit.SelectedIndex)
            WinterImperialVars(6) = ConvertAirflow(.cfms, modMain.frm.MiniTabs1.genOAAirflowUnit.SelectedIndex)
            WinterMetricVars(7) = .T2C
            WinterImperialVars(7) = ClsConvert.CtoF(.T2C)
            WinterMetricVars(8) = Wetbulb(.T2C, .W2, .FlagStd, .Elevation)
            WinterImperialVars(8) = ClsConvert.CtoF(Wetbulb(.T2C, .W2, .FlagStd, .Elevation))
            WinterMetricVars(9) = .RH2
            WinterImperialVars(9) = .RH2
            WinterMetricVars(10) = ClsConvert.GrLbToGKg(Grain(.W2))
            WinterImperialVars(10) = Grain(.W2)
            WinterMetricVars(11) = .E2
            WinterImperialVars(11) = ClsConvert.EnthalpyIMP(CDbl(WinterImperialVars(7)), .W2)
            WinterMetricVars(12) = .APDs
            WinterImperialVars(12) = ClsConvert.PatoInWG(.APDs)
            WinterMetricVars(13) = .fvels
            WinterImperialVars(13) = ClsConvert.MPStoFPM(.fvels)
            WinterMetricVars(14) = ConvertAirflow(.cfme, modMain.frm.MiniTabs1.genOAAirflowUnit.SelectedIndex)
            WinterImperialVars(14) = ConvertAirflow(.cfme, modMain.frm.MiniTabs1.genOAAirflowUnit.SelectedIndex)
            WinterMetricVars(15) = .T3C
            WinterImperialVars(15) = ClsConvert.CtoF(.T3C)
            WinterMetricVars(16) = Wetbulb(.T3C, .W3, .FlagStd, .Elevation)
            WinterImperialVars(16) = ClsConvert.CtoF(Wetbulb(.T3C, .W3, .FlagStd, .Elevation))
            WinterMetricVars(17) = .RH3
            WinterImperialVars(17) = .RH3
            WinterMetricVars(18) = ClsConvert.GrLbToGKg(Grain(.W3))
            WinterImperialVars(18) = Grain(.W3)
            WinterMetricVars(19) = .E3
            WinterImperialVars(19) = ClsConvert.EnthalpyIMP(CDbl(WinterImperialVars(15)), .W3)

            ' Same airflow sum as summer slot 20, taken from the winter object.
            WinterMetricVars(20) = ConvertAirflow(.cfme + .cfmOACF + .cfmpurge, modMain.frm.MiniTabs1.genOAAirflowUnit.SelectedIndex)
            WinterImperialVars(20) = ConvertAirflow(.cfme + .cfmOACF + .cfmpurge, modMain.frm.MiniTabs1.genOAAirflowUnit.SelectedIndex)
            WinterMetricVars(21) = .T4C
            WinterImperialVars(21) = ClsConvert.CtoF(.T4C)
            WinterMetricVars(22) = Wetbulb(.T4C, .W4, .FlagStd, .Elevation)
            WinterImperialVars(22) = ClsConvert.CtoF(Wetbulb(.T4C, .W4, .FlagStd, .Elevation))
            WinterMetricVars(23) = .RH4
            WinterImperialVars(23) = .RH4
            WinterMetricVars(24) = ClsConvert.GrLbToGKg(Grain(.W4))
            WinterImperialVars(24) = Grain(.W4)
            WinterMetricVars(25) = .E4
            ' Reads WinterImperialVars(21), which is filled two lines earlier.
            WinterImperialVars(25) = ClsConvert.EnthalpyIMP(CDbl(WinterImperialVars(21)), .W4)
            WinterMetricVars(26) = .APDe
            WinterImperialVars(26) = ClsConvert.PatoInWG(.APDe)
            WinterMetricVars(27) = .fvele
            WinterImperialVars(27) = ClsConvert.MPStoFPM(.fvele)
        End With

        ' The defrost case repeats the same layout once more from ClsWhWINTER_Defrost, so its
        ' slots match the summer and winter arrays index by index.
        With ClsWhWINTER_Defrost
            Winter_D_MetricVars(0) = ConvertAirflow(.cfms + .cfmOACF + .cfmpurge, modMain.frm.MiniTabs1.genOAAirflowUnit.SelectedIndex)
            Winter_D_ImperialVars(0) = ConvertAirflow(.cfms + .cfmOACF + .cfmpurge, modMain.frm.MiniTabs1.genOAAirflowUnit.SelectedIndex)
            Winter_D_MetricVars(1) = .T1C
            Winter_D_ImperialVars(1) = ClsConvert.CtoF(.T1C)
            Winter_D_MetricVars(2) = Wetbulb(.T1C, .W1, .FlagStd, .Elevation)
            Winter_D_ImperialVars(2) = ClsConvert.CtoF(Wetbulb(.T1C, .W1, .FlagStd, .Elevation))
            Winter_D_MetricVars(3) = .RH1
            Winter_D_ImperialVars(3) = .RH1
            Winter_D_MetricVars(4) = ClsConvert.GrLbToGKg(Grain(.W1))
            Winter_D_ImperialVars(4) = Grain(.W1)
            Winter_D_MetricVars(5) = .E1
            ' Depends on Winter_D_ImperialVars(1) already holding the converted temperature.
            Winter_D_ImperialVars(5) = ClsConvert.EnthalpyIMP(CDbl(Winter_D_ImperialVars(1)), .W1)
            Winter_D_MetricVars(6) = ConvertAirflow(.cfms, modMain.frm.MiniTabs1.genOAAirflowUnit.SelectedIndex)
            Winter_D_ImperialVars(6) = ConvertAirflow(.cfms, modMain.frm.MiniTabs1.genOAAirflowUnit.SelectedIndex)
            Winter_D_MetricVars(7) = .T2C
            Winter_D_ImperialVars(7) = ClsConvert.CtoF(.T2C)
            Winter_D_MetricVars(8) = Wetbulb(.T2C, .W2, .FlagStd, .Elevation)
            Winter_D_ImperialVars(8) = ClsConvert.CtoF(Wetbulb(.T2C, .W2, .FlagStd, .Elevation))
            Winter_D_MetricVars(9) = .RH2
            Winter_D_ImperialVars(9) = .RH2
            Winter_D_MetricVars(10) = ClsConvert.GrLbToGKg(Grain(.W2))
            Winter_D_ImperialVars(10) = Grain(.W2)
            Winter_D_MetricVars(11) = .E2
            ' Uses Winter_D_ImperialVars(7), the point-2 imperial temperature.
            Winter_D_ImperialVars(11) = ClsConvert.EnthalpyIMP(CDbl(Winter_D_ImperialVars(7)), .W2)
            Winter_D_MetricVars(12) = .APDs
            Winter_D_ImperialVars(12) = ClsConvert.PatoInWG(.APDs)
            Winter_D_MetricVars(13) = .fvels
            Winter_D_ImperialVars(13) = ClsConvert.MPStoFPM(.fvels)
            Winter_D_MetricVars(14) = ConvertAirflow(.cfme, modMain.frm.MiniTabs1.genOAAirflowUnit.SelectedIndex)
            Winter_D_ImperialVars(14) = ConvertAirflow(.cfme, modMain.frm.MiniTabs1.genOAAirflowUnit.SelectedIndex)
            Winter_D_MetricVars(15) = .T3C
            Winter_D_ImperialVars(15) = ClsConvert.CtoF(.T3C)
            Winter_D_MetricVars(16) = Wetbulb(.T3C, .W3, .FlagStd, .Elevation)
            Winter_D_ImperialVars(16) = ClsConvert.CtoF(Wetbulb(.T3C, .W3, .FlagStd, .Elevation))
            Winter_D_MetricVars(17) = .RH3
            Winter_D_ImperialVars(17) = .RH3
            Winter_D_MetricVars(18) = ClsConvert.GrLbToGKg(Grain(.W3))
            Winter_D_ImperialVars(18) = Grain(.W3)
            Winter_D_MetricVars(19) = .E3
            Winter_D_ImperialVars(19) = ClsConvert.EnthalpyIMP(CDbl(Winter_D_ImperialVars(15)), .W3)

            ' Exhaust-side total for the defrost case: cfme plus cfmOACF plus cfmpurge.
            Winter_D_MetricVars(20) = ConvertAirflow(.cfme + .cfmOACF + .cfmpurge, modMain.frm.MiniTabs1.genOAAirflowUnit.SelectedIndex)
            Winter_D_ImperialVars(20) = ConvertAirflow(.cfme + .cfmOACF + .cfmpurge, modMain.frm.MiniTabs1.genOAAirflowUnit.SelectedIndex)
            Winter_D_MetricVars(21) = .T4C
            Winter_D_ImperialVars(21) = ClsConvert.CtoF(.T4C)
            Winter_D_MetricVars(22) = Wetbulb(.T4C, .W4, .FlagStd, .Elevation)
            Winter_D_ImperialVars(22) = ClsConvert.CtoF(Wetbulb(.T4C, .W4, .FlagStd, .Elevation))
            Winter_D_MetricVars(23) = .RH4
            Winter_D_ImperialVars(23) = .RH4
            Winter_D_MetricVars(24) = ClsConvert.GrLbToGKg(Grain(.W4))
            Winter_D_ImperialVars(24) = Grain(.W4)
            Winter_D_MetricVars(25) = .E4
            ' Reads Winter_D_ImperialVars(21), so the temperature line above must stay before it.
            Winter_D_ImperialVars(25) = ClsConvert.EnthalpyIMP(CDbl(Winter_D_ImperialVars(21)), .W4)
            Winter_D_MetricVars(26) = .APDe
            Winter_D_ImperialVars(26) = ClsConvert.PatoInWG(.APDe)
            Winter_D_MetricVars(27) = .fvele
            ' Last slot written, index 27. Slots 28 to 40 of all six arrays stay at their default
            ' value.
            Winter_D_ImperialVars(27) = ClsConvert.MPStoFPM(.fvele)
        End With
    End Sub
End Class
