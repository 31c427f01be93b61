' Builds four parallel arrays of pipe results, one metric and one imperial for each of the summer
' and winter objects. Each array gets the same fixed layout: indexes 0-5 and 6-11 are the airflow,
' dry bulb, wet bulb, RH, humidity and enthalpy for states 1 and 2, with airflow cfms; 12-13 are
' APDs and fvels; 14-19 and 20-25 repeat that pattern for states 3 and 4 with airflow cfme; 26-27
' are APDe and fvele. Temperatures and wet bulbs come in as Celsius and are converted with CtoF.
' Humidity ratios go through Grain first and are then converted for the metric side. The winter
' pair is filled only when the summer object is not U-shaped.
Partial Public Class clsInterClass


    Private Sub fillMetricImperialArraysPipe()

        ' ReDim without Preserve replaces all four arrays with new 41-slot arrays (0 to 40)
        ' holding default values, so nothing from an earlier call survives. Only slots 0 to 27 are
        ' written below, and in the U-shaped case both winter arrays stay at their defaults.
        ReDim SummerMetricVars(40)
        ReDim WinterMetricVars(40)
        ReDim SummerImperialVars(40)
        ReDim WinterImperialVars(40)

        With ClsPipeSUMMER
            ' Airflow is not split by unit system: the metric and imperial slots get the same
            ' ConvertAirflow result. The unit index comes from the U-shaped airflow selector when
            ' the summer object is U-shaped, otherwise from the general one. IIf reads both
            ' SelectedIndex values before choosing.
            SummerMetricVars(0) = ConvertAirflow(.cfms, IIf(ClsPipeSUMMER.Ushaped, frm.MiniTabs1.USOAAirflowUnit.SelectedIndex, frm.MiniTabs1.genOAAirflowUnit.SelectedIndex)) '[ Entering Air ] CFMS
            SummerImperialVars(0) = ConvertAirflow(.cfms, IIf(ClsPipeSUMMER.Ushaped, frm.MiniTabs1.USOAAirflowUnit.SelectedIndex, frm.MiniTabs1.genOAAirflowUnit.SelectedIndex))
            SummerMetricVars(1) = .T1C '[ Entering Air ] DBT
            SummerImperialVars(1) = ClsConvert.CtoF(.T1C)
            SummerMetricVars(2) = Wetbulb(.T1C, .W1, .FlagStd, .Elevation) '[ Entering Air ] WBT
            SummerImperialVars(2) = ClsConvert.CtoF(Wetbulb(.T1C, .W1, .FlagStd, .Elevation))
            SummerMetricVars(3) = .RH1 '[ Entering Air ] RH
            SummerImperialVars(3) = .RH1
            ' Grain turns the humidity ratio into grains per pound, which the imperial slot keeps
            ' as is. The metric slot converts that grains figure to grams per kilogram, so both
            ' slots start from the same Grain value.
            SummerMetricVars(4) = ClsConvert.GrLbToGKg(Grain(.W1)) '[ Entering Air ] W(Gr/lb)
            SummerImperialVars(4) = Grain(.W1)
            SummerMetricVars(5) = .E1 '[ Entering Air ] Enthalpy(KJ/Kg)
            ' The imperial enthalpy is computed from the Fahrenheit dry bulb already stored in
            ' slot 1, so slot 1 must be written before slot 5. The metric slot takes E1 directly
            ' instead of recomputing it.
            SummerImperialVars(5) = ClsConvert.EnthalpyIMP(SummerImperialVars(1), .W1)
            SummerMetricVars(6) = ConvertAirflow(.cfms, IIf(ClsPipeSUMMER.Ushaped, frm.MiniTabs1.USOAAirflowUnit.SelectedIndex, frm.MiniTabs1.genOAAirflowUnit.SelectedIndex)) '[ Leaving Air ] CFMS
            SummerImperialVars(6) = ConvertAirflow(.cfms, IIf(ClsPipeSUMMER.Ushaped, frm.MiniTabs1.USOAAirflowUnit.SelectedIndex, frm.MiniTabs1.genOAAirflowUnit.SelectedIndex))
            SummerMetricVars(7) = .T2C '[ Leaving Air ] DBT
            SummerImperialVars(7) = ClsConvert.CtoF(.T2C)
            SummerMetricVars(8) = Wetbulb(.T2C, .W2, .FlagStd, .Elevation) '[ Leaving Air ] WBT
            SummerImperialVars(8) = ClsConvert.CtoF(Wetbulb(.T2C, .W2, .FlagStd, .Elevation))
            SummerMetricVars(9) = .RH2 '[ Leaving Air ] RH
            SummerImperialVars(9) = .RH2
            SummerMetricVars(10) = ClsConvert.GrLbToGKg(Grain(.W2)) '[ Leaving Air ] W(Gr/lb)
            SummerImperialVars(10) = Grain(.W2)
            SummerMetricVars(11) = .E2 '[ Leaving Air ] Enthalpy(KJ/Kg)
            SummerImperialVars(11) = ClsConvert.EnthalpyIMP(SummerImperialVars(7), .W2)
            ' The pressure drop is converted from pascals to inches of water gauge, and the face
            ' velocity from metres per second to feet per minute. The RH slots in each state group
            ' are copied unchanged into both arrays.
            SummerMetricVars(12) = .APDs '[ PRESSURE Drop ] APDs (Pa)
            SummerImperialVars(12) = ClsConvert.PatoInWG(.APDs)
            SummerMetricVars(13) = .fvels '[ PRESSURE Drop ] Face Velocity (m/s)
            SummerImperialVars(13) = ClsConvert.MPStoFPM(.fvels)

            ' The second half of the layout starts here and uses cfme instead of cfms. It fills
            ' states 3 and 4 in the same six-slot pattern, with the state's temperature, humidity
            ' ratio and enthalpy members.
            SummerMetricVars(14) = ConvertAirflow(.cfme, IIf(ClsPipeSUMMER.Ushaped, frm.MiniTabs1.USOAAirflowUnit.SelectedIndex, frm.MiniTabs1.genOAAirflowUnit.SelectedIndex))
            SummerImperialVars(14) = ConvertAirflow(.cfme, IIf(ClsPipeSUMMER.Ushaped, frm.MiniTabs1.USOAAirflowUnit.SelectedIndex, frm.MiniTabs1.genOAAirflowUnit.SelectedIndex))
            SummerMetricVars(15) = .T3C
            SummerImperialVars(15) = ClsConvert.CtoF(.T3C)
            SummerMetricVars(16) = Wetbulb(.T3C, .W3, .FlagStd, .Elevation)
            SummerImperialVars(16) = ClsConvert.CtoF(Wetbulb(.T3C, .W3, .FlagStd, .Elevation))
            SummerMetricVars(17) = .RH3
            SummerImperialVars(17) = .RH3
            SummerMetricVars(18) = ClsConvert.GrLbToGKg(Grain(.W3))
            SummerImperialVars(18) = Grain(.W3)
            SummerMetricVars(19) = .E3
            ' Slot 15 must be filled first, because the enthalpy in slot 19 reads the Fahrenheit
            ' value stored there.
            SummerImperialVars(19) = ClsConvert.EnthalpyIMP(SummerImperialVars(15), .W3)


            ' Slots 14 and 20 both hold the converted cfme, just as slots 0 and 6 both hold the
            ' converted cfms.
            SummerMetricVars(20) = ConvertAirflow(.cfme, IIf(ClsPipeSUMMER.Ushaped, frm.MiniTabs1.USOAAirflowUnit.SelectedIndex, frm.MiniTabs1.genOAAirflowUnit.SelectedIndex))
            SummerImperialVars(20) = ConvertAirflow(.cfme, IIf(ClsPipeSUMMER.Ushaped, frm.MiniTabs1.USOAAirflowUnit.SelectedIndex, frm.MiniTabs1.genOAAirflowUnit.SelectedIndex))
            SummerMetricVars(21) = .T4C
            SummerImperialVars(21) = ClsConvert.CtoF(.T4C)
            SummerMetricVars(22) = Wetbulb(.T4C, .W4, .FlagStd, .Elevation)
            SummerImperialVars(22) = ClsConvert.CtoF(Wetbulb(.T4C, .W4, .FlagStd, .Elevation))
            SummerMetricVars(23) = .RH4
            SummerImperialVars(23) = .RH4
            SummerMetricVars(24) = ClsConvert.GrLbToGKg(Grain(.W4))
            SummerImperialVars(24) = Grain(.W4)
            SummerMetricVars(25) = .E4
            ' Slot 25 depends on slot 21 being written above it.
            SummerImperialVars(25) = ClsConvert.EnthalpyIMP(SummerImperialVars(21), .W4)

            ' APDe and fvele close the second half with the same conversions as slots 12 and 13.
            SummerMetricVars(26) = .APDe
            SummerImperialVars(26) = ClsConvert.PatoInWG(.APDe)
            SummerMetricVars(27) = .fvele
            SummerImperialVars(27) = ClsConvert.MPStoFPM(.fvele)
        End With

        ' The U-shaped flag is read from the summer object, not the winter one, and this single
        ' test decides whether either winter array is filled.
        If Not ClsPipeSUMMER.Ushaped Then

            With ClsPipeWINTER
                ' Inside this block the summer object is known not to be U-shaped. The IIf
                ' condition is therefore always False here and always picks genOAAirflowUnit;
                ' USOAAirflowUnit is read but never used.
                WinterMetricVars(0) = ConvertAirflow(.cfms, IIf(ClsPipeSUMMER.Ushaped, frm.MiniTabs1.USOAAirflowUnit.SelectedIndex, frm.MiniTabs1.genOAAirflowUnit.SelectedIndex)) '[ Entering Air ] CFMS
                WinterImperialVars(0) = ConvertAirflow(.cfms, IIf(ClsPipeSUMMER.Ushaped, frm.MiniTabs1.USOAAirflowUnit.SelectedIndex, frm.MiniTabs1.genOAAirflowUnit.SelectedIndex))
                WinterMetricVars(1) = .T1C '[ Entering Air ] DBT
                WinterImperialVars(1) = ClsConvert.CtoF(.T1C)
                WinterMetricVars(2) = Wetbulb(.T1C, .W1, .FlagStd, .Elevation) '[ Entering Air ] WBT
                WinterImperialVars(2) = ClsConvert.CtoF(Wetbulb(.T1C, .W1, .FlagStd, .Elevation))
                WinterMetricVars(3) = .RH1 '[ Entering Air ] RH
                WinterImperialVars(3) = .RH1
                WinterMetricVars(4) = ClsConvert.GrLbToGKg(Grain(.W1)) '[ Entering Air ] W(Gr/lb)
                WinterImperialVars(4) = Grain(.W1)
                WinterMetricVars(5) = .E1 '[ Entering Air ] Enthalpy(KJ/Kg)
                ' Slot 1 of the winter imperial array must already hold the Fahrenheit dry bulb
                ' before this enthalpy is computed.
                WinterImperialVars(5) = ClsConvert.EnthalpyIMP(WinterImperialVars(1), .W1)
                WinterMetricVars(6) = ConvertAirflow(.cfms, IIf(ClsPipeSUMMER.Ushaped, frm.MiniTabs1.USOAAirflowUnit.SelectedIndex, frm.MiniTabs1.genOAAirflowUnit.SelectedIndex)) '[ Leaving Air ] CFMS
                WinterImperialVars(6) = ConvertAirflow(.cfms, IIf(ClsPipeSUMMER.Ushaped, frm.MiniTabs1.USOAAirflowUnit.SelectedIndex, frm.MiniTabs1.genOAAirflowUnit.SelectedIndex))
                WinterMetricVars(7) = .T2C '[ Leaving Air ] DBT
                WinterImperialVars(7) = ClsConvert.CtoF(.T2C)
                WinterMetricVars(8) = Wetbulb(.T2C, .W2, .FlagStd, .Elevation) '[ Leaving Air ] WBT
                WinterImperialVars(8) = ClsConvert.CtoF(Wetbulb(.T2C, .W2, .FlagStd, .Elevation))
                WinterMetricVars(9) = .RH2 '[ Leaving Air ] RH
                WinterImperialVars(9) = .RH2
                WinterMetricVars(10) = ClsConvert.GrLbToGKg(Grain(.W2)) '[ Leaving Air ] W(Gr/lb)
                WinterImperialVars(10) = Grain(.W2)
                WinterMetricVars(11) = .E2 '[ Leaving Air ] Enthalpy(KJ/Kg)
                ' Slot 7 feeds this enthalpy, just as in the summer block.
                WinterImperialVars(11) = ClsConvert.EnthalpyIMP(WinterImperialVars(7), .W2)


                WinterMetricVars(12) = .APDs '[ PRESSURE Drop ] APDs (Pa)
                WinterImperialVars(12) = ClsConvert.PatoInWG(.APDs)
                WinterMetricVars(13) = .fvels '[ PRESSURE Drop ] Face Velocity (m/s)
                WinterImperialVars(13) = ClsConvert.MPStoFPM(.fvels)

                ' In the winter arrays, states 3 and 4 use cfme the same way the summer arrays do.
                ' The airflow conversion again always uses the general unit selector here.
                WinterMetricVars(14) = ConvertAirflow(.cfme, IIf(ClsPipeSUMMER.Ushaped, frm.MiniTabs1.USOAAirflowUnit.SelectedIndex, frm.MiniTabs1.genOAAirflowUnit.SelectedIndex))
                WinterImperialVars(14) = ConvertAirflow(.cfme, IIf(ClsPipeSUMMER.Ushaped, frm.MiniTabs1.USOAAirflowUnit.SelectedIndex, frm.MiniTabs1.genOAAirflowUnit.SelectedIndex))
                WinterMetricVars(15) = .T3C
                WinterImperialVars(15) = ClsConvert.CtoF(.T3C)
                WinterMetricVars(16) = Wetbulb(.T3C, .W3, .FlagStd, .Elevation)
                WinterImperialVars(16) = ClsConvert.CtoF(Wetbulb(.T3C, .W3, .FlagStd, .Elevation))
                WinterMetricVars(17) = .RH3
                WinterImperialVars(17) = .RH3
                WinterMetricVars(18) = ClsConvert.GrLbToGKg(Grain(.W3))
                WinterImperialVars(18) = Grain(.W3)
                WinterMetricVars(19) = .E3
                ' Slot 15 must be written before this enthalpy, because it reads the Fahrenheit
                ' value from there.
                WinterImperialVars(19) = ClsConvert.EnthalpyIMP(WinterImperialVars(15), .W3)


                WinterMetricVars(20) = ConvertAirflow(.cfme, IIf(ClsPipeSUMMER.Ushaped, frm.MiniTabs1.USOAAirflowUnit.SelectedIndex, frm.MiniTabs1.genOAAirflowUnit.SelectedIndex))
                WinterImperialVars(20) = ConvertAirflow(.cfme, IIf(ClsPipeSUMMER.Ushaped, frm.MiniTabs1.USOAAirflowUnit.SelectedIndex, frm.MiniTabs1.genOAAirflowUnit.SelectedIndex))
                WinterMetricVars(21) = .T4C
                WinterImperialVars(21) = ClsConvert.CtoF(.T4C)
                WinterMetricVars(22) = Wetbulb(.T4C, .W4, .FlagStd, .Elevation)
                WinterImperialVars(22) = ClsConvert.CtoF(Wetbulb(.T4C, .W4, .FlagStd, .Elevation))
                WinterMetricVars(23) = .RH4
                WinterImperialVars(23) = .RH4
                WinterMetricVars(24) = ClsConvert.GrLbToGKg(Grain(.W4))
                WinterImperialVars(24) = Grain(.W4)
                WinterMetricVars(25) = .E4
                ' Slot 21 feeds this enthalpy.
                WinterImperialVars(25) = ClsConvert.EnthalpyIMP(WinterImperialVars(21), .W4)


                ' These are the last slots written, 26 and 27; slots 28 to 40 keep the defaults
                ' set by the ReDim at the top.
                WinterMetricVars(26) = .APDe
                WinterImperialVars(26) = ClsConvert.PatoInWG(.APDe)
                WinterMetricVars(27) = .fvele
                WinterImperialVars(27) = ClsConvert.MPStoFPM(.fvele)
            End With

        End If

    End Sub
End Class
