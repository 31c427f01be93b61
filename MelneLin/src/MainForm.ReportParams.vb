' Builds the string array that feeds a report for the current heat-recovery calculation.
' `FillReportParams` does the work. It first picks the summer, winter or winter-defrost result
' object from `ClsCalculs` for the component chosen by `typ`. It then converts each value to
' imperial or metric according to `ClsCalculs.VarUnit` and writes it into numbered slots, whose
' layout differs for each `typ`. Slot 0 always ends up holding `ClsCalculs.ModelNo`, and one extra
' final slot holds `ClsCalculs.DecimalSeparator()`. Numbers become text when they are stored, and
' a few later steps turn those slots back into numbers. So slot 2 and slots 7 and 8 must be filled
' before the area slots, and slot 38 or 39 before the rating text.
Option Explicit On
Imports prjClsWheels
Imports prjClsPlate
Imports prjClsMilazo
Imports prjClsHeatPipe
Imports MiniTabs
Imports TabHeader
Imports System.IO
Imports sharpPDF
Imports System.Drawing.Printing
Imports Microsoft.Reporting.WinForms

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

#Region "Crystal Reports"
    ''' <summary>
    ''' `typ` 1 is the plate report, 2 the wheel, 3 the heat pipe and 4 the wrap-around heat pipe.
    ''' Each case sets its own array size. For any other `typ` the array is still empty when slot 0
    ''' is written, so that assignment throws. The method reads form controls and `ClsCalculs`
    ''' state. Case 3 also changes `ClsCalculs.ModelNo`, so calling it again can change what later
    ''' reads of that property see.
    ''' </summary>
    Private Function FillReportParams(ByVal typ As Integer) As String()
        ' The empty array is replaced by the `ReDim` in each recognised case. `ReDim` without
        ' `Preserve` discards anything stored before it.
        Dim str() As String = {}
        ' This one flag drives every unit choice in the call, so all slots of one report use the
        ' same unit system. Slot 1 records it as text.
        Dim ReportUseImperial As Boolean = IIf(ClsCalculs.VarUnit = clsInterClass.UnitType.Imperial, True, False)
        ' Holds the value returned by `FindDiagonal` in every plate branch. Wheel and heat-pipe
        ' cases never touch it.
        Dim effectiveness As Single = 0F
        Select Case typ
            Case 1 'Plate Report
                ' Only the exact texts "Milazo" and "Milazo F" take this branch. Any other plate
                ' text, including an empty one, goes to the general plate branch below.
                If MiniTabs1.cboPlateType.Text = "Milazo" Or MiniTabs1.cboPlateType.Text = "Milazo F" Then
                    ' Summer always wins. Otherwise the defrost object is used only when
                    ' `ClsCalculs.Defrost` is set and header tab 4 is selected, and the plain
                    ' winter object in every other case. `IIf` evaluates all of its arguments, so
                    ' all three objects are read even though only one is kept.
                    Dim TempMilazo As prjClsMilazo.ClsMilazo_heatex = IIf(MiniTabs1.SeasonSelected = MiniTabs.MiniTabs.Season.Summer, ClsCalculs.ClsMilazoSUMMER, IIf(ClsCalculs.Defrost And HeaderSelectedTab = 4, ClsCalculs.ClsMilazoWINTER_Defrost, ClsCalculs.ClsMilazoWINTER))
                    Dim Product As String
                    ' Slots 0 to 39 are used by this layout. The final `ReDim Preserve` adds slot
                    ' 40 for the decimal separator.
                    ReDim str(39)
                    Dim PlateSize As PlateSect
                    ' Derives a one-letter product code from the side size and then the spacing,
                    ' and passes it to `PlateSections`. Example: sides 700 with spacing 3.15 gives
                    ' "D", while sides 600 with spacing 3.0 gives "R". A pair not listed leaves
                    ' `Product` as Nothing when `PlateSections` is called.
                    Select Case TempMilazo.sides
                        Case 600
                            Select Case TempMilazo.spacing
                                Case 2.0
                                    Product = "C"
                                Case 2.5
                                    Product = "D"
                                Case 3.0
                                    Product = "R"
                                Case 4.15
                                    Product = "X"
                                Case 4.65
                                    Product = "L"
                            End Select
                        Case 700
                            Select Case TempMilazo.spacing
                                Case 2.0
                                    Product = "C"
                                Case 3.15
                                    Product = "D"
                                Case 4.3
                                    Product = "R"
                                Case 5.3
                                    Product = "X"
                                Case 6.3
                                    Product = "W"
                            End Select
                        Case 850
                            Select Case TempMilazo.spacing
                                Case 2.0
                                    Product = "C"
                                Case 2.95
                                    Product = "D"
                                Case 3.9
                                    Product = "R"
                                Case 5.1
                                    Product = "X"
                                Case 6.3
                                    Product = "L"
                            End Select
                        Case 1000
                            Select Case TempMilazo.spacing
                                Case 2.5
                                    Product = "R"
                                Case 4.4
                                    Product = "X"
                                Case 6.3
                                    Product = "L"
                                Case 7.19
                                    Product = "W"
                            End Select
                        Case 1200
                            Select Case TempMilazo.spacing
                                Case 3.0
                                    Product = "R"
                                Case 4.65
                                    Product = "X"
                                Case 6.3
                                    Product = "L"
                            End Select
                        Case 1400
                            Select Case TempMilazo.spacing
                                Case 3.15
                                    Product = "R"
                                Case 4.3
                                    Product = "X"
                                Case 6.3
                                    Product = "W"
                            End Select
                        ' Side 1700 uses the same spacing-to-letter pairs as side 850.
                        Case 1700
                            Select Case TempMilazo.spacing
                                Case 2.0
                                    Product = "C"
                                Case 2.95
                                    Product = "D"
                                Case 3.9
                                    Product = "R"
                                Case 5.1
                                    Product = "X"
                                Case 6.3
                                    Product = "L"
                            End Select
                        ' Side 2000 uses the same spacing-to-letter pairs as side 1000.
                        Case 2000
                            Select Case TempMilazo.spacing
                                Case 2.5
                                    Product = "R"
                                Case 4.4
                                    Product = "X"
                                Case 6.3
                                    Product = "L"
                                Case 7.19
                                    Product = "W"
                            End Select
                    End Select
                    ' Height and sides are converted to inches and rounded to three decimals
                    ' before the call, so 1000 mm becomes 39.37. The returned `PlateSect` supplies
                    ' the section length and section count written to slots 13 and 14.
                    PlateSize = PlateSections(Math.Round(ClsConvert.MMtoIN(TempMilazo.height), 3), Math.Round(ClsConvert.MMtoIN(TempMilazo.sides), 3), ReportUseImperial, TempMilazo.Horizontal, Product, TempMilazo.Product)
                    ' The Boolean is stored as its text form, "True" or "False".
                    str(1) = ReportUseImperial
                    ' Slot 2 holds the height unrounded. It is read back as a number by the area
                    ' formulas in slots 4 and 5.
                    str(2) = IIf(ReportUseImperial, ClsConvert.MMtoIN(TempMilazo.height), TempMilazo.height)
                    ' Both the supply and the exhaust width come from `sides`, so slots 7 and 8
                    ' always hold the same value in the Milazo branch.
                    str(7) = IIf(ReportUseImperial, ClsConvert.MMtoIN(TempMilazo.sides), TempMilazo.sides)
                    str(8) = IIf(ReportUseImperial, ClsConvert.MMtoIN(TempMilazo.sides), TempMilazo.sides)
                    If ReportUseImperial Then
                        ' For Milazo, FindDiagonal receives millimetres. In imperial mode the inch
                        ' values in str(7) and str(8) are converted back first, and the result is
                        ' converted to inches at str(3). The other plate types work the other way
                        ' round: they pass inches and convert the result to millimetres for
                        ' metric.
                        effectiveness = FindDiagonal(MiniTabs1.cboPlateType.Text, ClsConvert.INtoMM(str(7)), ClsConvert.INtoMM(str(8)))
                    Else
                        ' In metric, slots 7 and 8 already hold millimetres, so they go straight
                        ' to `FindDiagonal`.
                        effectiveness = FindDiagonal(MiniTabs1.cboPlateType.Text, str(7), str(8))
                    End If
                    str(3) = IIf(ReportUseImperial, ClsConvert.MMtoIN(effectiveness), effectiveness)
                    ' Slots 7 and 2 are read back from text and multiplied. Metric example: 600 ×
                    ' 1000 / 1000^2 = 0.6. Imperial example: 24 × 40 / 144 = 6.67. Both must be
                    ' filled before this line runs.
                    str(4) = IIf(ReportUseImperial, str(7) * str(2) / 144, str(7) * str(2) / 1000 ^ 2) 'area supply
                    str(5) = IIf(ReportUseImperial, str(8) * str(2) / 144, str(8) * str(2) / 1000 ^ 2) 'area exhaust
                    ' Imperial widths are rounded to two decimals; metric widths are left
                    ' unrounded.
                    str(6) = IIf(ReportUseImperial, Math.Round(ClsConvert.MMtoIN(TempMilazo.BWidth), 2), TempMilazo.BWidth)
                    ' Weight is rounded to two decimals after any conversion to pounds.
                    str(9) = Math.Round(IIf(ReportUseImperial, ClsConvert.KGtoLB(TempMilazo.Weight), TempMilazo.Weight), 2)
                    ' Face velocities are stored unrounded here, unlike the wheel and heat-pipe
                    ' layouts, which round them.
                    str(10) = IIf(ReportUseImperial, ClsConvert.MPStoFPM(TempMilazo.fvels), TempMilazo.fvels)
                    str(11) = IIf(ReportUseImperial, ClsConvert.MPStoFPM(TempMilazo.fvele), TempMilazo.fvele)
                    ' The result is "Yes" or "No" depending only on `FlagFrost`, whatever the unit
                    ' system.
                    str(12) = IIf(ReportUseImperial, IIf(TempMilazo.FlagFrost, "Yes", "No"), IIf(TempMilazo.FlagFrost, "Yes", "No"))
                    ' The section length comes back in inches and is converted only for metric,
                    ' rounded to whole mm here but to 2 decimals in the non-Milazo branch.
                    str(13) = IIf(ReportUseImperial, PlateSize.Sectionlength, Math.Round(ClsConvert.INtoMM(PlateSize.Sectionlength), 0))
                    ' The section count comes from `PlateSections` and is not unit dependent.
                    str(14) = PlateSize.NbrSection
                    str(15) = IIf(ReportUseImperial, ClsConvert.MtoFT(TempMilazo.Elevation), TempMilazo.Elevation)
                    ' Effectiveness values pass through unchanged in both unit systems.
                    str(16) = IIf(ReportUseImperial, TempMilazo.SEffec, TempMilazo.SEffec)
                    str(17) = IIf(ReportUseImperial, TempMilazo.LEffec, TempMilazo.LEffec)
                    str(18) = IIf(ReportUseImperial, TempMilazo.TEffec, TempMilazo.TEffec)
                    ' The heat rate is divided by 1000 and converted if imperial, and then
                    ' `Math.Abs` drops the sign. So a `qS` of -12000 in metric is reported as 12.
                    ' Plate heat rates are not rounded here.
                    str(19) = Math.Abs(IIf(ReportUseImperial, ClsConvert.KWtoBtuH(TempMilazo.qS / 1000), TempMilazo.qS / 1000))
                    str(20) = Math.Abs(IIf(ReportUseImperial, ClsConvert.KWtoBtuH(TempMilazo.qL / 1000), TempMilazo.qL / 1000))
                    str(21) = Math.Abs(IIf(ReportUseImperial, ClsConvert.KWtoBtuH(TempMilazo.qT / 1000), TempMilazo.qT / 1000))
                    ' Packs one air state into six lines separated by CRLF: the enthalpy figure,
                    ' airflow in the selected unit, temperature, wet-bulb, grain-based humidity
                    ' and RH. Slots 22 and 23 use the supply airflow `cfms`.
                    str(22) = Math.Round(IIf(ReportUseImperial, ClsConvert.EnthalpyIMP(ClsConvert.CtoF(TempMilazo.T1C), TempMilazo.W1), TempMilazo.E1), 1) & vbCrLf & Math.Round(ClsCalculs.ConvertAirflow(TempMilazo.cfms, MiniTabs1.genOAAirflowUnit.SelectedIndex), 0) & vbCrLf & Math.Round(IIf(ReportUseImperial, ClsConvert.CtoF(TempMilazo.T1C), TempMilazo.T1C), 1) & vbCrLf & Math.Round(IIf(ReportUseImperial, ClsConvert.CtoF(ClsCalculs.Wetbulb(TempMilazo.T1C, TempMilazo.W1, TempMilazo.FlagStd, TempMilazo.Elevation)), ClsCalculs.Wetbulb(TempMilazo.T1C, TempMilazo.W1, TempMilazo.FlagStd, TempMilazo.Elevation)), 1) & vbCrLf & Math.Round(IIf(ReportUseImperial, ClsCalculs.Grain(TempMilazo.W1), ClsConvert.GrLbToGKg(ClsCalculs.Grain(TempMilazo.W1))), 1) & vbCrLf & Math.Round(TempMilazo.RH1, 0)
                    ' The outlet state on the supply side adds a seventh line: the supply pressure
                    ' drop, rounded to two decimals if imperial or to a whole value if metric.
                    str(23) = Math.Round(IIf(ReportUseImperial, ClsConvert.EnthalpyIMP(ClsConvert.CtoF(TempMilazo.T2C), TempMilazo.W2), TempMilazo.E2), 1) & vbCrLf & Math.Round(ClsCalculs.ConvertAirflow(TempMilazo.cfms, MiniTabs1.genOAAirflowUnit.SelectedIndex), 0) & vbCrLf & Math.Round(IIf(ReportUseImperial, ClsConvert.CtoF(TempMilazo.T2C), TempMilazo.T2C), 1) & vbCrLf & Math.Round(IIf(ReportUseImperial, ClsConvert.CtoF(ClsCalculs.Wetbulb(TempMilazo.T2C, TempMilazo.W2, TempMilazo.FlagStd, TempMilazo.Elevation)), ClsCalculs.Wetbulb(TempMilazo.T2C, TempMilazo.W2, TempMilazo.FlagStd, TempMilazo.Elevation)), 1) & vbCrLf & Math.Round(IIf(ReportUseImperial, ClsCalculs.Grain(TempMilazo.W2), ClsConvert.GrLbToGKg(ClsCalculs.Grain(TempMilazo.W2))), 1) & vbCrLf & Math.Round(TempMilazo.RH2, 0) & vbCrLf & IIf(ReportUseImperial, Math.Round(ClsConvert.PatoInWG(TempMilazo.APDs), 2), Math.Round(TempMilazo.APDs, 0))
                    ' Exhaust-side states 3 and 4 use `cfme` for their airflow line.
                    str(24) = Math.Round(IIf(ReportUseImperial, ClsConvert.EnthalpyIMP(ClsConvert.CtoF(TempMilazo.T3C), TempMilazo.W3), TempMilazo.E3), 1) & vbCrLf & Math.Round(ClsCalculs.ConvertAirflow(TempMilazo.cfme, MiniTabs1.genOAAirflowUnit.SelectedIndex), 0) & vbCrLf & Math.Round(IIf(ReportUseImperial, ClsConvert.CtoF(TempMilazo.T3C), TempMilazo.T3C), 1) & vbCrLf & Math.Round(IIf(ReportUseImperial, ClsConvert.CtoF(ClsCalculs.Wetbulb(TempMilazo.T3C, TempMilazo.W3, TempMilazo.FlagStd, TempMilazo.Elevation)), ClsCalculs.Wetbulb(TempMilazo.T3C, TempMilazo.W3, TempMilazo.FlagStd, TempMilazo.Elevation)), 1) & vbCrLf & Math.Round(IIf(ReportUseImperial, ClsCalculs.Grain(TempMilazo.W3), ClsConvert.GrLbToGKg(ClsCalculs.Grain(TempMilazo.W3))), 1) & vbCrLf & Math.Round(TempMilazo.RH3, 0)
                    ' State 4 carries the exhaust pressure drop `APDe` as its seventh line, in the
                    ' same format as state 2.
                    str(25) = Math.Round(IIf(ReportUseImperial, ClsConvert.EnthalpyIMP(ClsConvert.CtoF(TempMilazo.T4C), TempMilazo.W4), TempMilazo.E4), 1) & vbCrLf & Math.Round(ClsCalculs.ConvertAirflow(TempMilazo.cfme, MiniTabs1.genOAAirflowUnit.SelectedIndex), 0) & vbCrLf & Math.Round(IIf(ReportUseImperial, ClsConvert.CtoF(TempMilazo.T4C), TempMilazo.T4C), 1) & vbCrLf & Math.Round(IIf(ReportUseImperial, ClsConvert.CtoF(ClsCalculs.Wetbulb(TempMilazo.T4C, TempMilazo.W4, TempMilazo.FlagStd, TempMilazo.Elevation)), ClsCalculs.Wetbulb(TempMilazo.T4C, TempMilazo.W4, TempMilazo.FlagStd, TempMilazo.Elevation)), 1) & vbCrLf & Math.Round(IIf(ReportUseImperial, ClsCalculs.Grain(TempMilazo.W4), ClsConvert.GrLbToGKg(ClsCalculs.Grain(TempMilazo.W4))), 1) & vbCrLf & Math.Round(TempMilazo.RH4, 0) & vbCrLf & IIf(ReportUseImperial, Math.Round(ClsConvert.PatoInWG(TempMilazo.APDe), 2), Math.Round(TempMilazo.APDe, 0))
                    ' EATR is rounded to one decimal and OACF (next line) to two.
                    str(26) = Math.Round(TempMilazo.EATR, 1)
                    str(27) = Math.Round(TempMilazo.OACF, 2)
                    ' Converted to the report's airflow unit and rounded to whole units. Example:
                    ' 1000 with EATR 5 gives 1000 × 0.95 = 950.
                    str(39) = Math.Round(ClsCalculs.ConvertAirflow(TempMilazo.cfms * (1 - (TempMilazo.EATR / 100)), MiniTabs1.genOAAirflowUnit.SelectedIndex), 0)
                    ' When the EATR/OACF option is off, slot 26 is replaced by 999. Slot 39 was
                    ' already computed from the real EATR, so it keeps that value.
                    If Not MiniTabs1.genEATR_OACF.Checked Then
                        str(26) = 999
                    End If
                    ' Slot 28 is the plate type text exactly as shown in the combo box.
                    str(28) = MiniTabs1.cboPlateType.Text
                    ' `Choose` is 1-based, so `SelectedIndex` 3 picks the fourth description. A
                    ' spacing of 7.19 switches that entry to the "Serie F" wording. An index
                    ' outside the six entries, such as -1 with nothing selected, makes `Choose`
                    ' return Nothing.
                    If TempMilazo.spacing = 7.19 Then
                        str(29) = Choose(MiniTabs1.cboPlateType.SelectedIndex + 1, "Residential Sensible core ICS1", "Residential Enthalpy core ICE2", "Counterflow Enthalpy core ICCO1", "Milazo Product Serie F", "Commercial Sensible core PHE500 & PHE500UL", "Commercial Enthalpy core IPE5")
                    Else
                        str(29) = Choose(MiniTabs1.cboPlateType.SelectedIndex + 1, "Residential Sensible core ICS1", "Residential Enthalpy core ICE2", "Counterflow Enthalpy core ICCO1", "Milazo Product Serie S", "Commercial Sensible core PHE500 & PHE500UL", "Commercial Enthalpy core IPE5")
                    End If
                    ' Any season other than summer is labelled "Winter".
                    str(30) = IIf(MiniTabs1.SeasonSelected = MiniTabs.MiniTabs.Season.Summer, "Summer", "Winter")
                    ' The project, unit, client and quote texts are joined on separate lines in
                    ' one slot.
                    str(31) = txtProject.Text & vbCrLf & txtUnit.Text & vbCrLf & txtClient.Text & vbCrLf & txtQuote.Text
                    str(32) = IIf(ReportUseImperial, MiniTabs1.PLSpacing.SelectedItem, ClsConvert.INtoMM(CDbl(MiniTabs1.PLSpacing.SelectedItem))) 'plate spacing
                    str(33) = String.Format("{0}", My.Application.Info.Version.ToString)
                    ' `PLSpacingUnit` index 1 means the listed spacing is in inches, and any other
                    ' index means millimetres. The value is then converted only when its unit
                    ' differs from the report's. Example: metric report, index 1, item 0.1 gives
                    ' `INtoMM(0.1)`.
                    str(32) = IIf(ReportUseImperial, IIf(MiniTabs1.PLSpacingUnit.SelectedIndex = 1, MiniTabs1.PLSpacing.SelectedItem, ClsConvert.MMtoIN(CDbl(MiniTabs1.PLSpacing.SelectedItem))), IIf(MiniTabs1.PLSpacingUnit.SelectedIndex = 1, ClsConvert.INtoMM(CDbl(MiniTabs1.PLSpacing.SelectedItem)), MiniTabs1.PLSpacing.SelectedItem)) 'plate spacing
                    ' Records the version reported for the Milazo calculation library next to the
                    ' application version in slot 33.
                    str(34) = RetrieveVersion("prjClsMilazo.dll")
                    str(35) = MiniTabs1.genOAAirflowUnit.Text
                    ' The condensate rate is multiplied by 60 first. Example metric: `Cond` 0.05
                    ' gives 3. In imperial the same product goes through `LitretoUSGAL`, and it is
                    ' rounded to two decimals.
                    str(36) = Math.Round(IIf(Not ReportUseImperial, TempMilazo.Cond * 60, ClsConvert.LitretoUSGAL(TempMilazo.Cond * 60)), 2) 'Condensate
                    ' Supply inlet pressure minus supply pressure drop minus `SP3`, rounded to two
                    ' decimals in imperial or one in metric. The rating checks below read this
                    ' slot back.
                    str(38) = IIf(ReportUseImperial, Math.Round(ClsConvert.PatoInWG(TempMilazo.SP1 - TempMilazo.APDs - TempMilazo.SP3), 2), Math.Round(TempMilazo.SP1 - TempMilazo.APDs - TempMilazo.SP3, 1))
                    ' The rating sentence is chosen by nested tests, which must all pass for the
                    ' certified text. They are: standard flow and EATR/OACF both checked, pressure
                    ' within range, airflow ratio within range, temperatures within range, then
                    ' humidity limits. Any single failure gives the same out-of-scope sentence.
                    If MiniTabs1.genStandardFlow.Checked And MiniTabs1.genEATR_OACF.Checked Then
                        ' Slot 38 is read back from text. Imperial values are scaled by 250 before
                        ' the open interval test against ±625. Example: 2.4 × 250 = 600 passes,
                        ' while 2.6 gives 650 and fails. Metric values are tested unscaled, so
                        ' -630 fails.
                        If IIf(ReportUseImperial, str(38) * 250, str(38)) > -625.0 And IIf(ReportUseImperial, str(38) * 250, str(38)) < 625.0 Then
                            ' The supply-to-exhaust airflow ratio must lie between 0.8 and 1.25
                            ' inclusive. Example: 1000/1200 = 0.833 passes, while 1000/1300 =
                            ' 0.769 fails.
                            If ((TempMilazo.cfms / TempMilazo.cfme >= 0.8) And (TempMilazo.cfms / TempMilazo.cfme <= 1.25)) Then
                                ' Both the supply inlet `T1C` and the exhaust inlet `T3C` must
                                ' fall inside the same inclusive bounds.
                                If TempMilazo.T1C >= 1.6667 And TempMilazo.T1C <= 48.8889 And TempMilazo.T3C >= 1.6667 And TempMilazo.T3C <= 48.8889 Then
                                    ' Each inlet must have RH of at most 95, a humidity ratio of
                                    ' at least 0.00142857, and a wet-bulb from the object's own
                                    ' two-argument `Wetbulb` of at most 26.669. VB `And` does not
                                    ' short-circuit, so every `Wetbulb` call runs even when an
                                    ' earlier test has already failed.
                                    If TempMilazo.RH1 <= 95.0 And TempMilazo.W1 >= 0.00142857 And TempMilazo.Wetbulb(TempMilazo.T1C, TempMilazo.W1) <= 26.669 And TempMilazo.RH3 <= 95.0 And TempMilazo.W3 >= 0.00142857 And TempMilazo.Wetbulb(TempMilazo.T3C, TempMilazo.W3) <= 26.669 Then
                                        str(37) = "Certified in accordance with the AHRI ERV Certification Program, which is based on AHRI Standard 1060. Certified units may be found in the AHRI Directory at www.ahridirectory.org. "
                                    Else
                                        str(37) = "Application Rating is outside of the scope of AHRI ERV Certification Program, but is rated in accordance with AHRI Standard 1060."

                                    End If
                                Else
                                    str(37) = "Application Rating is outside of the scope of AHRI ERV Certification Program, but is rated in accordance with AHRI Standard 1060."
                                End If
                            Else
                                str(37) = "Application Rating is outside of the scope of AHRI ERV Certification Program, but is rated in accordance with AHRI Standard 1060."
                            End If
                        Else
                            str(37) = "Application Rating is outside of the scope of AHRI ERV Certification Program, but is rated in accordance with AHRI Standard 1060."
                        End If
                    Else
                        str(37) = "Application Rating is outside of the scope of AHRI ERV Certification Program, but is rated in accordance with AHRI Standard 1060."
                    End If

                Else
                    ' Same season and defrost choice as the Milazo branch, drawing on the plate
                    ' result objects instead.
                    Dim TempPlate As prjClsPlate.ClsPlate = IIf(MiniTabs1.SeasonSelected = MiniTabs.MiniTabs.Season.Summer, ClsCalculs.ClsPlateSUMMER, IIf(ClsCalculs.Defrost And HeaderSelectedTab = 4, ClsCalculs.ClsPlateWINTER_Defrost, ClsCalculs.ClsPlateWINTER))
                    ' Same 0 to 39 layout as the Milazo branch, so the report reads identical slot
                    ' numbers for every plate type.
                    ReDim str(39)
                    ' The flags are passed as zeros here, unlike the Milazo call, which passes
                    ' orientation and product. The section length and section count for non-Milazo
                    ' plates come from this result.
                    Dim NotusePlate As PlateSect = PlateSections(Math.Round(ClsConvert.MMtoIN(TempPlate.height), 3), Math.Round(ClsConvert.MMtoIN(TempPlate.sides), 3), ReportUseImperial, 0, 0, 0)
                    str(1) = ReportUseImperial
                    str(2) = IIf(ReportUseImperial, ClsConvert.MMtoIN(TempPlate.height), TempPlate.height)
                    ' For the IPE5 text, the side converted to inches must exactly equal a listed
                    ' size. That size maps to a fixed width used for both supply and exhaust.
                    ' Example: 24 gives 23.62 inches, or `INtoMM(23.62)` = 599.948 mm in metric.
                    If MiniTabs1.cboPlateType.Text = "IPE5" Then
                        Select Case ClsConvert.MMtoIN(TempPlate.sides)
                            Case 17
                                str(7) = IIf(ReportUseImperial, 16.73, ClsConvert.INtoMM(16.73))
                                str(8) = IIf(ReportUseImperial, 16.73, ClsConvert.INtoMM(16.73))
                            Case 19
                                str(7) = IIf(ReportUseImperial, 19.33, ClsConvert.INtoMM(19.33))
                                str(8) = IIf(ReportUseImperial, 19.33, ClsConvert.INtoMM(19.33))
                            Case 24
                                str(7) = IIf(ReportUseImperial, 23.62, ClsConvert.INtoMM(23.62))
                                str(8) = IIf(ReportUseImperial, 23.62, ClsConvert.INtoMM(23.62))
                            Case 25
                                str(7) = IIf(ReportUseImperial, 25.12, ClsConvert.INtoMM(25.12))
                                str(8) = IIf(ReportUseImperial, 25.12, ClsConvert.INtoMM(25.12))
                            Case 34
                                str(7) = IIf(ReportUseImperial, 33.46, ClsConvert.INtoMM(33.46))
                                str(8) = IIf(ReportUseImperial, 33.46, ClsConvert.INtoMM(33.46))
                            Case 40
                                str(7) = IIf(ReportUseImperial, 39.37, ClsConvert.INtoMM(39.37))
                                str(8) = IIf(ReportUseImperial, 39.37, ClsConvert.INtoMM(39.37))
                            Case 48
                                str(7) = IIf(ReportUseImperial, 47.244, ClsConvert.INtoMM(47.244))
                                str(8) = IIf(ReportUseImperial, 47.244, ClsConvert.INtoMM(47.244))
                            Case 50
                                str(7) = IIf(ReportUseImperial, 50.24, ClsConvert.INtoMM(50.24))
                                str(8) = IIf(ReportUseImperial, 50.24, ClsConvert.INtoMM(50.24))
                        End Select
                        ' Both arms pass the supply and exhaust sides in inches. Slot 3 converts
                        ' the result to millimetres for metric reports.
                        If ReportUseImperial Then
                            effectiveness = FindDiagonal(MiniTabs1.cboPlateType.Text, ClsConvert.MMtoIN(TempPlate.sides), ClsConvert.MMtoIN(TempPlate.sidee))
                        Else
                            effectiveness = FindDiagonal(MiniTabs1.cboPlateType.Text, ClsConvert.MMtoIN(TempPlate.sides), ClsConvert.MMtoIN(TempPlate.sidee))
                        End If
                    ElseIf MiniTabs1.cboPlateType.Text = "IPE6" Or MiniTabs1.cboPlateType.Text = "IPE6-IP" Or MiniTabs1.cboPlateType.Text = "IPE6-PM" Then
                        ' Lookup by exact inch size, as for IPE5. Example: 55 gives 55.12 inches.
                        Select Case ClsConvert.MMtoIN(TempPlate.sides)
                            Case 24
                                str(7) = IIf(ReportUseImperial, 23.62, ClsConvert.INtoMM(23.62))
                                str(8) = str(7)
                            Case 27
                                str(7) = IIf(ReportUseImperial, 27.56, ClsConvert.INtoMM(27.56))
                                str(8) = str(7)
                            Case 34
                                str(7) = IIf(ReportUseImperial, 33.47, ClsConvert.INtoMM(33.47))
                                str(8) = str(7)
                            Case 40
                                str(7) = IIf(ReportUseImperial, 39.37, ClsConvert.INtoMM(39.37))
                                str(8) = str(7)
                            Case 48
                                str(7) = IIf(ReportUseImperial, 47.24, ClsConvert.INtoMM(47.24))
                                str(8) = str(7)
                            Case 55
                                str(7) = IIf(ReportUseImperial, 55.12, ClsConvert.INtoMM(55.12))
                                str(8) = str(7)
                            Case 67
                                str(7) = IIf(ReportUseImperial, 66.93, ClsConvert.INtoMM(66.93))
                                str(8) = str(7)
                            Case 79
                                str(7) = IIf(ReportUseImperial, 78.74, ClsConvert.INtoMM(78.74))
                                str(8) = str(7)
                        End Select
                        If ReportUseImperial Then
                            effectiveness = FindDiagonal(MiniTabs1.cboPlateType.Text, ClsConvert.MMtoIN(TempPlate.sides), ClsConvert.MMtoIN(TempPlate.sidee))
                        Else
                            effectiveness = FindDiagonal(MiniTabs1.cboPlateType.Text, ClsConvert.MMtoIN(TempPlate.sides), ClsConvert.MMtoIN(TempPlate.sidee))
                        End If
                    ElseIf MiniTabs1.cboPlateType.Text = "SAM" Then
                        ' A SAM supply side of exactly 685.8 mm is reported as 700 mm per side.
                        ' Other sizes keep their own supply and exhaust sides. Either way the
                        ' width is doubled.
                        If TempPlate.sides = 685.8 Then
                            ' Metric example: 700 × 2 = 1400 in both slots. In imperial, 700.024
                            ' mm is converted to inches and then doubled.
                            str(7) = IIf(ReportUseImperial, ClsConvert.MMtoIN(700.024), 700) * 2
                            str(8) = IIf(ReportUseImperial, ClsConvert.MMtoIN(700.024), 700) * 2
                        Else
                            str(7) = IIf(ReportUseImperial, ClsConvert.MMtoIN(TempPlate.sides), TempPlate.sides) * 2
                            str(8) = IIf(ReportUseImperial, ClsConvert.MMtoIN(TempPlate.sidee), TempPlate.sidee) * 2
                        End If
                        If ReportUseImperial Then
                            ' Imperial slots already hold inches. Metric slots hold millimetres,
                            ' so they are converted back to inches before `FindDiagonal` is
                            ' called.
                            effectiveness = FindDiagonal(MiniTabs1.cboPlateType.Text, str(7), str(8))
                        Else
                            effectiveness = FindDiagonal(MiniTabs1.cboPlateType.Text, ClsConvert.MMtoIN(str(7)), ClsConvert.MMtoIN(str(8)))
                        End If
                    Else
                        ' The general branch reports the actual supply and exhaust sides, which
                        ' may differ, unlike the tables above.
                        str(7) = IIf(ReportUseImperial, ClsConvert.MMtoIN(TempPlate.sides), TempPlate.sides)
                        str(8) = IIf(ReportUseImperial, ClsConvert.MMtoIN(TempPlate.sidee), TempPlate.sidee)
                        If ReportUseImperial Then
                            effectiveness = FindDiagonal(MiniTabs1.cboPlateType.Text, str(7), str(8))
                        Else
                            effectiveness = FindDiagonal(MiniTabs1.cboPlateType.Text, ClsConvert.MMtoIN(str(7)), ClsConvert.MMtoIN(str(8)))
                        End If
                    End If
                    ' `FindDiagonal` was given inches in every non-Milazo branch, so only metric
                    ' reports convert its result.
                    str(3) = IIf(ReportUseImperial, effectiveness, ClsConvert.INtoMM(effectiveness))
                    ' Same area rule as the Milazo branch. If a width slot was never assigned by
                    ' the size tables above, this product is computed from an unassigned string.
                    str(4) = IIf(ReportUseImperial, str(7) * str(2) / 144, str(7) * str(2) / 1000 ^ 2) 'area supply
                    str(5) = IIf(ReportUseImperial, str(8) * str(2) / 144, str(8) * str(2) / 1000 ^ 2)   'area exhaust
                    ' Non-Milazo plates have no bypass, so the width slot is always 0.
                    str(6) = 0 'bypass width
                    str(9) = Math.Round(IIf(ReportUseImperial, ClsConvert.KGtoLB(TempPlate.Weight), TempPlate.Weight), 2)
                    str(10) = IIf(ReportUseImperial, ClsConvert.MPStoFPM(TempPlate.fvels), TempPlate.fvels)
                    str(11) = IIf(ReportUseImperial, ClsConvert.MPStoFPM(TempPlate.fvele), TempPlate.fvele)
                    str(12) = IIf(ReportUseImperial, IIf(TempPlate.FlagFrost, "Yes", "No"), IIf(TempPlate.FlagFrost, "Yes", "No"))
                    ' Rounded to two decimals in metric, unlike the whole-millimetre rounding in
                    ' the Milazo branch.
                    str(13) = IIf(ReportUseImperial, NotusePlate.Sectionlength, Math.Round(ClsConvert.INtoMM(NotusePlate.Sectionlength), 2))
                    str(14) = NotusePlate.NbrSection
                    str(15) = IIf(ReportUseImperial, ClsConvert.MtoFT(TempPlate.Elevation), TempPlate.Elevation)
                    str(16) = IIf(ReportUseImperial, TempPlate.SEffec, TempPlate.SEffec)
                    str(17) = IIf(ReportUseImperial, TempPlate.LEffec, TempPlate.LEffec)
                    str(18) = IIf(ReportUseImperial, TempPlate.TEffec, TempPlate.TEffec)
                    ' Same magnitude-only heat rates as the Milazo branch, also left unrounded.
                    str(19) = Math.Abs(IIf(ReportUseImperial, ClsConvert.KWtoBtuH(TempPlate.qS / 1000), TempPlate.qS / 1000))
                    str(20) = Math.Abs(IIf(ReportUseImperial, ClsConvert.KWtoBtuH(TempPlate.qL / 1000), TempPlate.qL / 1000))
                    str(21) = Math.Abs(IIf(ReportUseImperial, ClsConvert.KWtoBtuH(TempPlate.qT / 1000), TempPlate.qT / 1000))
                    str(22) = Math.Round(IIf(ReportUseImperial, ClsConvert.EnthalpyIMP(ClsConvert.CtoF(TempPlate.T1C), TempPlate.W1), TempPlate.E1), 1) & vbCrLf & Math.Round(ClsCalculs.ConvertAirflow(TempPlate.cfms, MiniTabs1.genOAAirflowUnit.SelectedIndex), 0) & vbCrLf & Math.Round(IIf(ReportUseImperial, ClsConvert.CtoF(TempPlate.T1C), TempPlate.T1C), 1) & vbCrLf & Math.Round(IIf(ReportUseImperial, ClsConvert.CtoF(ClsCalculs.Wetbulb(TempPlate.T1C, TempPlate.W1, TempPlate.FlagStd, TempPlate.Elevation)), ClsCalculs.Wetbulb(TempPlate.T1C, TempPlate.W1, TempPlate.FlagStd, TempPlate.Elevation)), 1) & vbCrLf & Math.Round(IIf(ReportUseImperial, ClsCalculs.Grain(TempPlate.W1), ClsConvert.GrLbToGKg(ClsCalculs.Grain(TempPlate.W1))), 1) & vbCrLf & Math.Round(TempPlate.RH1, 0)
                    str(23) = Math.Round(IIf(ReportUseImperial, ClsConvert.EnthalpyIMP(ClsConvert.CtoF(TempPlate.T2C), TempPlate.W2), TempPlate.E2), 1) & vbCrLf & Math.Round(ClsCalculs.ConvertAirflow(TempPlate.cfms, MiniTabs1.genOAAirflowUnit.SelectedIndex), 0) & vbCrLf & Math.Round(IIf(ReportUseImperial, ClsConvert.CtoF(TempPlate.T2C), TempPlate.T2C), 1) & vbCrLf & Math.Round(IIf(ReportUseImperial, ClsConvert.CtoF(ClsCalculs.Wetbulb(TempPlate.T2C, TempPlate.W2, TempPlate.FlagStd, TempPlate.Elevation)), ClsCalculs.Wetbulb(TempPlate.T2C, TempPlate.W2, TempPlate.FlagStd, TempPlate.Elevation)), 1) & vbCrLf & Math.Round(IIf(ReportUseImperial, ClsCalculs.Grain(TempPlate.W2), ClsConvert.GrLbToGKg(ClsCalculs.Grain(TempPlate.W2))), 1) & vbCrLf & Math.Round(TempPlate.RH2, 0) & vbCrLf & IIf(ReportUseImperial, Math.Round(ClsConvert.PatoInWG(TempPlate.APDs), 2), Math.Round(TempPlate.APDs, 0))
                    str(24) = Math.Round(IIf(ReportUseImperial, ClsConvert.EnthalpyIMP(ClsConvert.CtoF(TempPlate.T3C), TempPlate.W3), TempPlate.E3), 1) & vbCrLf & Math.Round(ClsCalculs.ConvertAirflow(TempPlate.cfme, MiniTabs1.genOAAirflowUnit.SelectedIndex), 0) & vbCrLf & Math.Round(IIf(ReportUseImperial, ClsConvert.CtoF(TempPlate.T3C), TempPlate.T3C), 1) & vbCrLf & Math.Round(IIf(ReportUseImperial, ClsConvert.CtoF(ClsCalculs.Wetbulb(TempPlate.T3C, TempPlate.W3, TempPlate.FlagStd, TempPlate.Elevation)), ClsCalculs.Wetbulb(TempPlate.T3C, TempPlate.W3, TempPlate.FlagStd, TempPlate.Elevation)), 1) & vbCrLf & Math.Round(IIf(ReportUseImperial, ClsCalculs.Grain(TempPlate.W3), ClsConvert.GrLbToGKg(ClsCalculs.Grain(TempPlate.W3))), 1) & vbCrLf & Math.Round(TempPlate.RH3, 0)
                    str(25) = Math.Round(IIf(ReportUseImperial, ClsConvert.EnthalpyIMP(ClsConvert.CtoF(TempPlate.T4C), TempPlate.W4), TempPlate.E4), 1) & vbCrLf & Math.Round(ClsCalculs.ConvertAirflow(TempPlate.cfme, MiniTabs1.genOAAirflowUnit.SelectedIndex), 0) & vbCrLf & Math.Round(IIf(ReportUseImperial, ClsConvert.CtoF(TempPlate.T4C), TempPlate.T4C), 1) & vbCrLf & Math.Round(IIf(ReportUseImperial, ClsConvert.CtoF(ClsCalculs.Wetbulb(TempPlate.T4C, TempPlate.W4, TempPlate.FlagStd, TempPlate.Elevation)), ClsCalculs.Wetbulb(TempPlate.T4C, TempPlate.W4, TempPlate.FlagStd, TempPlate.Elevation)), 1) & vbCrLf & Math.Round(IIf(ReportUseImperial, ClsCalculs.Grain(TempPlate.W4), ClsConvert.GrLbToGKg(ClsCalculs.Grain(TempPlate.W4))), 1) & vbCrLf & Math.Round(TempPlate.RH4, 0) & vbCrLf & IIf(ReportUseImperial, Math.Round(ClsConvert.PatoInWG(TempPlate.APDe), 2), Math.Round(TempPlate.APDe, 0))
                    ' Same EATR, OACF and net supply airflow slots as the Milazo branch. The 999
                    ' replacement below again touches only slot 26.
                    str(26) = Math.Round(TempPlate.EATR, 1)
                    str(27) = Math.Round(TempPlate.OACF, 2)
                    str(39) = Math.Round(ClsCalculs.ConvertAirflow(TempPlate.cfms * (1 - (TempPlate.EATR / 100)), MiniTabs1.genOAAirflowUnit.SelectedIndex), 0)
                    If Not MiniTabs1.genEATR_OACF.Checked Then
                        str(26) = 999
                    End If
                    ' Slot 28 is the raw combo text. In the next slot, a text not in the list
                    ' makes `Array.IndexOf` return -1, so `Choose(0)` yields Nothing for the
                    ' description.
                    str(28) = MiniTabs1.cboPlateType.Text
                    ' The description names the chosen plate, whichever entries the combo holds.
                    str(29) = Choose(Array.IndexOf(New String() {"ICS1", "ICE2", "ICCO1", "Milazo", "PHE500 & PHE500UL", "IPE5", "IPE6-IP", "SAM", "IPE6-PM"}, MiniTabs1.cboPlateType.Text) + 1, "Residential Sensible core ICS1", "Residential Enthalpy core ICE2", "Counterflow Enthalpy core ICCO1", "Milazo Product Serie S", "Commercial Sensible core PHE500 & PHE500UL", "Commercial Enthalpy core IPE5", "Commercial Enthalpy core IPE6-IP", "Melremex Product Serie SAM", "Commercial Enthalpy core IPE6-PM")
                    str(30) = IIf(MiniTabs1.SeasonSelected = MiniTabs.MiniTabs.Season.Summer, "Summer", "Winter")
                    str(31) = txtProject.Text & vbCrLf & txtUnit.Text & vbCrLf & txtClient.Text & vbCrLf & txtQuote.Text
                    ' Same spacing unit rule as the Milazo branch, where `PLSpacingUnit` index 1
                    ' marks an inch value.
                    str(32) = IIf(ReportUseImperial, IIf(MiniTabs1.PLSpacingUnit.SelectedIndex = 1, MiniTabs1.PLSpacing.SelectedItem, ClsConvert.MMtoIN(CDbl(MiniTabs1.PLSpacing.SelectedItem))), IIf(MiniTabs1.PLSpacingUnit.SelectedIndex = 1, ClsConvert.INtoMM(CDbl(MiniTabs1.PLSpacing.SelectedItem)), MiniTabs1.PLSpacing.SelectedItem)) 'plate spacing
                    str(33) = String.Format("{0}", My.Application.Info.Version.ToString)
                    ' Records the version reported for the plate calculation library.
                    str(34) = RetrieveVersion("prjClsPlate.dll")
                    str(35) = MiniTabs1.genOAAirflowUnit.Text
                    str(36) = Math.Round(IIf(Not ReportUseImperial, TempPlate.Cond * 60, ClsConvert.LitretoUSGAL(TempPlate.Cond * 60)), 2) 'Condensate
                    ' Slot 38 must be set before the rating tests, which read it back as a number.
                    str(38) = IIf(ReportUseImperial, Math.Round(ClsConvert.PatoInWG(TempPlate.SP1 - TempPlate.APDs - TempPlate.SP3), 2), Math.Round(TempPlate.SP1 - TempPlate.APDs - TempPlate.SP3, 1))
                    ' Same nested rating tests as the Milazo branch, applied to the plate result.
                    If MiniTabs1.genStandardFlow.Checked And MiniTabs1.genEATR_OACF.Checked Then
                        If IIf(ReportUseImperial, str(38) * 250, str(38)) > -625.0 And IIf(ReportUseImperial, str(38) * 250, str(38)) < 625.0 Then
                            If ((TempPlate.cfms / TempPlate.cfme >= 0.8) And (TempPlate.cfms / TempPlate.cfme <= 1.25)) Then
                                If TempPlate.T1C >= 1.6667 And TempPlate.T1C <= 48.8889 And TempPlate.T3C >= 1.6667 And TempPlate.T3C <= 48.8889 Then
                                    If TempPlate.RH1 <= 95.0 And TempPlate.W1 >= 0.00142857 And TempPlate.Wetbulb(TempPlate.T1C, TempPlate.W1) <= 26.669 And TempPlate.RH3 <= 95.0 And TempPlate.W3 >= 0.00142857 And TempPlate.Wetbulb(TempPlate.T3C, TempPlate.W3) <= 26.669 Then
                                        str(37) = "Certified in accordance with the AHRI ERV Certification Program, which is based on AHRI Standard 1060. Certified units may be found in the AHRI Directory at www.ahridirectory.org. "
                                    Else
                                        str(37) = "Application Rating is outside of the scope of AHRI ERV Certification Program, but is rated in accordance with AHRI Standard 1060."
                                    End If
                                Else
                                    str(37) = "Application Rating is outside of the scope of AHRI ERV Certification Program, but is rated in accordance with AHRI Standard 1060."
                                End If
                            Else
                                str(37) = "Application Rating is outside of the scope of AHRI ERV Certification Program, but is rated in accordance with AHRI Standard 1060."
                            End If
                        Else
                            str(37) = "Application Rating is outside of the scope of AHRI ERV Certification Program, but is rated in accordance with AHRI Standard 1060."
                        End If
                    Else
                        str(37) = "Application Rating is outside of the scope of AHRI ERV Certification Program, but is rated in accordance with AHRI Standard 1060."
                    End If
                    str(38) = IIf(ReportUseImperial, Math.Round(ClsConvert.PatoInWG(TempPlate.SP1 - TempPlate.APDs - TempPlate.SP3), 2), Math.Round(TempPlate.SP1 - TempPlate.APDs - TempPlate.SP3, 1))

                End If

            ' The wheel layout uses slots 0 to 42; `ReDim Preserve` adds slot 43 for the
            ' separator.
            Case 2 'Wheel Report
                ReDim str(42)
                ' Same season and defrost choice, drawing on the wheel result objects.
                Dim TempWheel As prjClsWheels.ClsWheel = IIf(MiniTabs1.SeasonSelected = MiniTabs.MiniTabs.Season.Summer, ClsCalculs.ClsWhSUMMER, IIf(ClsCalculs.Defrost And HeaderSelectedTab = 4, ClsCalculs.ClsWhWINTER_Defrost, ClsCalculs.ClsWhWINTER))
                Dim HPRating As String = ""
                ' Four parallel tables share one index: the size key, the width, the value used
                ' for slot 2, and the HP text.
                Dim MMDIAM() As Integer = {48, 54, 62, 70, 78, 84, 88, 96, 108, 120, 132}
                Dim INCHDIAM() As Integer = {52, 58, 66, 74, 82, 88, 92, 100, 112, 124, 136}
                Dim PoidsDiam() As Integer = {6, 7, 10, 13, 15, 17, 20, 23, 29, 36, 43}
                Dim HPDiam() As String = {"N.A.", "N.A.", "N.A.", "N.A.", "N.A.", "N.A.", "N.A.", "N.A.", "N.A.", "N.A.", "N.A."}
                Dim ShaftDiam As Double
                ' The wheel diameter is converted to inches and used unrounded. Below 63 gives a
                ' shaft of 17, below 89 gives 18, and anything else 20. Example: 62.9 gives 17, 84
                ' gives 18, 96 gives 20.
                Select Case ClsConvert.MMtoIN(TempWheel.D)
                    Case Is < 63
                        ShaftDiam = 17
                    Case Is < 89
                        ShaftDiam = 18
                    Case Else
                        ShaftDiam = 20
                End Select
                Dim CalcW As Double
                Dim CalcL As Double
                Dim CalcP As Double

                ' Compares the rounded inch diameter with each key. The keys are distinct, so at
                ' most one entry matches. Example: 62 gives a width of 66, a slot-2 value of 10
                ' and the text "N.A.". With no match, width and length stay 0 and the HP text
                ' stays empty.
                For i As Integer = 0 To MMDIAM.Count() - 1
                    If (MMDIAM(i) = Math.Round(ClsConvert.MMtoIN(TempWheel.D), 0)) Then
                        CalcW = INCHDIAM(i)
                        CalcL = PoidsDiam(i)
                        HPRating = HPDiam(i)
                    End If
                Next
                ' The slot-6 value is always the same number as the width.
                CalcP = CalcW
                ' Imperial keeps the table value. Metric scales it by 0.0929 and rounds to two
                ' decimals, so 10 becomes 0.93.
                CalcL = Math.Round(CalcL * IIf(ReportUseImperial, 1, 0.0929), 2)

                ' In metric, only the texts "1/4", "1/2" and "1" are turned into kilowatt values.
                ' Any other text, such as "N.A." or empty, is passed through unchanged.
                If Not ReportUseImperial Then
                    If HPRating = "1/4" Then
                        HPRating = ClsConvert.HPtoKW(0.25)
                    ElseIf HPRating = "1/2" Then
                        HPRating = ClsConvert.HPtoKW(0.5)
                    ElseIf HPRating = "1" Then
                        HPRating = ClsConvert.HPtoKW(1)
                    End If
                End If
                str(1) = ReportUseImperial
                str(2) = CalcL 'Length
                str(3) = HPRating 'HP
                ' The shaft and width values are whole inches from the selection above. Metric
                ' converts them to millimetres rounded to whole units.
                str(4) = Math.Round(IIf(ReportUseImperial, ShaftDiam, ClsConvert.INtoMM(ShaftDiam)), 0)
                str(5) = Math.Round(IIf(ReportUseImperial, CalcW, ClsConvert.INtoMM(CalcW)), 0) 'Width
                str(6) = Math.Round(IIf(ReportUseImperial, CalcP, ClsConvert.INtoMM(CalcP)), 0) 'Width type
                str(7) = Math.Round(IIf(ReportUseImperial, ClsConvert.KGtoLB(TempWheel.Weight), TempWheel.Weight), 0) 'Weight
                str(8) = Math.Round(TempWheel.RPM, 2)
                ' Slot 9 is `SP1` minus `SP3` only. Slot 39 further down also subtracts the supply
                ' pressure drop.
                str(9) = IIf(ReportUseImperial, Math.Round(ClsConvert.PatoInWG(TempWheel.SP1 - TempWheel.SP3), 2), Math.Round(TempWheel.SP1 - TempWheel.SP3, 0))
                ' The purge airflow is rounded before and after the unit conversion.
                str(10) = Math.Round(ClsCalculs.ConvertAirflow(Math.Round(TempWheel.cfmpurge, 0), MiniTabs1.genOAAirflowUnit.SelectedIndex), 0) 'Purge Airflow
                str(11) = Math.Round(TempWheel.PurgeAngle, 1)  ' Purge Angle
                str(12) = IIf(ReportUseImperial, Math.Round(ClsConvert.MPStoFPM(TempWheel.fvels), 0), Math.Round(TempWheel.fvels, 2)) 'Supply Airway Velocity
                str(13) = IIf(ReportUseImperial, Math.Round(ClsConvert.MPStoFPM(TempWheel.fvele), 0), Math.Round(TempWheel.fvele, 2))  'Exhaust Airway Velocity
                ' Unlike the plate layout, the frost flag is stored as the Boolean's own text,
                ' "True" or "False".
                str(14) = TempWheel.FlagFrost
                str(15) = Math.Round(IIf(ReportUseImperial, ClsConvert.MtoFT(TempWheel.Elevation), TempWheel.Elevation), 0)
                str(16) = IIf(ReportUseImperial, TempWheel.SEffec, TempWheel.SEffec)
                str(17) = IIf(ReportUseImperial, TempWheel.LEffec, TempWheel.LEffec)
                str(18) = IIf(ReportUseImperial, TempWheel.TEffec, TempWheel.TEffec)
                ' Wheel heat rates are rounded first, to whole values in imperial or two decimals
                ' in metric, and then made positive.
                str(19) = Math.Abs(IIf(ReportUseImperial, Math.Round(ClsConvert.KWtoBtuH(TempWheel.qS / 1000), 0), Math.Round(TempWheel.qS / 1000, 2)))
                str(20) = Math.Abs(IIf(ReportUseImperial, Math.Round(ClsConvert.KWtoBtuH(TempWheel.qL / 1000), 0), Math.Round(TempWheel.qL / 1000, 2)))
                str(21) = Math.Abs(IIf(ReportUseImperial, Math.Round(ClsConvert.KWtoBtuH(TempWheel.qT / 1000), 0), Math.Round(TempWheel.qT / 1000, 2)))
                ' The supply inlet airflow line is the sum of the supply, OACF and purge airflows.
                ' The supply outlet in slot 23 shows `cfms` alone.
                str(22) = Math.Round(IIf(ReportUseImperial, ClsConvert.EnthalpyIMP(ClsConvert.CtoF(TempWheel.T1C), TempWheel.W1), TempWheel.E1), 1) & vbCrLf & Math.Round(ClsCalculs.ConvertAirflow(Math.Round(TempWheel.cfms + TempWheel.cfmOACF + TempWheel.cfmpurge, 0), MiniTabs1.genOAAirflowUnit.SelectedIndex), 0) & vbCrLf & Math.Round(IIf(ReportUseImperial, ClsConvert.CtoF(TempWheel.T1C), TempWheel.T1C), 1) & vbCrLf & Math.Round(IIf(ReportUseImperial, ClsConvert.CtoF(ClsCalculs.Wetbulb(TempWheel.T1C, TempWheel.W1, TempWheel.FlagStd, TempWheel.Elevation)), ClsCalculs.Wetbulb(TempWheel.T1C, TempWheel.W1, TempWheel.FlagStd, TempWheel.Elevation)), 1) & vbCrLf & Math.Round(IIf(ReportUseImperial, ClsCalculs.Grain(TempWheel.W1), ClsConvert.GrLbToGKg(ClsCalculs.Grain(TempWheel.W1))), 1) & vbCrLf & Math.Round(TempWheel.RH1, 0)
                str(23) = Math.Round(IIf(ReportUseImperial, ClsConvert.EnthalpyIMP(ClsConvert.CtoF(TempWheel.T2C), TempWheel.W2), TempWheel.E2), 1) & vbCrLf & Math.Round(ClsCalculs.ConvertAirflow(Math.Round(TempWheel.cfms, 0), MiniTabs1.genOAAirflowUnit.SelectedIndex), 0) & vbCrLf & Math.Round(IIf(ReportUseImperial, ClsConvert.CtoF(TempWheel.T2C), TempWheel.T2C), 1) & vbCrLf & Math.Round(IIf(ReportUseImperial, ClsConvert.CtoF(ClsCalculs.Wetbulb(TempWheel.T2C, TempWheel.W2, TempWheel.FlagStd, TempWheel.Elevation)), ClsCalculs.Wetbulb(TempWheel.T2C, TempWheel.W2, TempWheel.FlagStd, TempWheel.Elevation)), 1) & vbCrLf & Math.Round(IIf(ReportUseImperial, ClsCalculs.Grain(TempWheel.W2), ClsConvert.GrLbToGKg(ClsCalculs.Grain(TempWheel.W2))), 1) & vbCrLf & Math.Round(TempWheel.RH2, 0) & vbCrLf & IIf(ReportUseImperial, Math.Round(ClsConvert.PatoInWG(TempWheel.APDs), 2), Math.Round(TempWheel.APDs, 0))
                ' In counterflow, slot 24 holds exhaust state 3 and slot 25 holds state 4. When
                ' parallel flow is checked, the two are swapped. The state-4 block, with its
                ' summed airflow and pressure drop, always carries `cfme + cfmOACF + cfmpurge`.
                If Not MiniTabs1.whParallelFlow.Checked Then
                    str(24) = Math.Round(IIf(ReportUseImperial, ClsConvert.EnthalpyIMP(ClsConvert.CtoF(TempWheel.T3C), TempWheel.W3), TempWheel.E3), 1) & vbCrLf & Math.Round(ClsCalculs.ConvertAirflow(Math.Round(TempWheel.cfme, 0), MiniTabs1.genOAAirflowUnit.SelectedIndex), 0) & vbCrLf & Math.Round(IIf(ReportUseImperial, ClsConvert.CtoF(TempWheel.T3C), TempWheel.T3C), 1) & vbCrLf & Math.Round(IIf(ReportUseImperial, ClsConvert.CtoF(ClsCalculs.Wetbulb(TempWheel.T3C, TempWheel.W3, TempWheel.FlagStd, TempWheel.Elevation)), ClsCalculs.Wetbulb(TempWheel.T3C, TempWheel.W3, TempWheel.FlagStd, TempWheel.Elevation)), 1) & vbCrLf & Math.Round(IIf(ReportUseImperial, ClsCalculs.Grain(TempWheel.W3), ClsConvert.GrLbToGKg(ClsCalculs.Grain(TempWheel.W3))), 1) & vbCrLf & Math.Round(TempWheel.RH3, 0)
                    str(25) = Math.Round(IIf(ReportUseImperial, ClsConvert.EnthalpyIMP(ClsConvert.CtoF(TempWheel.T4C), TempWheel.W4), TempWheel.E4), 1) & vbCrLf & Math.Round(ClsCalculs.ConvertAirflow(Math.Round(TempWheel.cfme + TempWheel.cfmOACF + TempWheel.cfmpurge, 0), MiniTabs1.genOAAirflowUnit.SelectedIndex), 0) & vbCrLf & Math.Round(IIf(ReportUseImperial, ClsConvert.CtoF(TempWheel.T4C), TempWheel.T4C), 1) & vbCrLf & Math.Round(IIf(ReportUseImperial, ClsConvert.CtoF(ClsCalculs.Wetbulb(TempWheel.T4C, TempWheel.W4, TempWheel.FlagStd, TempWheel.Elevation)), ClsCalculs.Wetbulb(TempWheel.T4C, TempWheel.W4, TempWheel.FlagStd, TempWheel.Elevation)), 1) & vbCrLf & Math.Round(IIf(ReportUseImperial, ClsCalculs.Grain(TempWheel.W4), ClsConvert.GrLbToGKg(ClsCalculs.Grain(TempWheel.W4))), 1) & vbCrLf & Math.Round(TempWheel.RH4, 0) & vbCrLf & IIf(ReportUseImperial, Math.Round(ClsConvert.PatoInWG(TempWheel.APDe), 2), Math.Round(TempWheel.APDe, 0))
                Else
                    str(25) = Math.Round(IIf(ReportUseImperial, ClsConvert.EnthalpyIMP(ClsConvert.CtoF(TempWheel.T3C), TempWheel.W3), TempWheel.E3), 1) & vbCrLf & Math.Round(ClsCalculs.ConvertAirflow(Math.Round(TempWheel.cfme, 0), MiniTabs1.genOAAirflowUnit.SelectedIndex), 0) & vbCrLf & Math.Round(IIf(ReportUseImperial, ClsConvert.CtoF(TempWheel.T3C), TempWheel.T3C), 1) & vbCrLf & Math.Round(IIf(ReportUseImperial, ClsConvert.CtoF(ClsCalculs.Wetbulb(TempWheel.T3C, TempWheel.W3, TempWheel.FlagStd, TempWheel.Elevation)), ClsCalculs.Wetbulb(TempWheel.T3C, TempWheel.W3, TempWheel.FlagStd, TempWheel.Elevation)), 1) & vbCrLf & Math.Round(IIf(ReportUseImperial, ClsCalculs.Grain(TempWheel.W3), ClsConvert.GrLbToGKg(ClsCalculs.Grain(TempWheel.W3))), 1) & vbCrLf & Math.Round(TempWheel.RH3, 0)
                    str(24) = Math.Round(IIf(ReportUseImperial, ClsConvert.EnthalpyIMP(ClsConvert.CtoF(TempWheel.T4C), TempWheel.W4), TempWheel.E4), 1) & vbCrLf & Math.Round(ClsCalculs.ConvertAirflow(Math.Round(TempWheel.cfme + TempWheel.cfmOACF + TempWheel.cfmpurge, 0), MiniTabs1.genOAAirflowUnit.SelectedIndex), 0) & vbCrLf & Math.Round(IIf(ReportUseImperial, ClsConvert.CtoF(TempWheel.T4C), TempWheel.T4C), 1) & vbCrLf & Math.Round(IIf(ReportUseImperial, ClsConvert.CtoF(ClsCalculs.Wetbulb(TempWheel.T4C, TempWheel.W4, TempWheel.FlagStd, TempWheel.Elevation)), ClsCalculs.Wetbulb(TempWheel.T4C, TempWheel.W4, TempWheel.FlagStd, TempWheel.Elevation)), 1) & vbCrLf & Math.Round(IIf(ReportUseImperial, ClsCalculs.Grain(TempWheel.W4), ClsConvert.GrLbToGKg(ClsCalculs.Grain(TempWheel.W4))), 1) & vbCrLf & Math.Round(TempWheel.RH4, 0) & vbCrLf & IIf(ReportUseImperial, Math.Round(ClsConvert.PatoInWG(TempWheel.APDe), 2), Math.Round(TempWheel.APDe, 0))
                End If
                str(26) = Math.Round(TempWheel.EATR, 1)
                str(27) = Math.Round(TempWheel.OACF, 2)
                ' The net supply airflow sits in slot 42 for wheels, because slots 39 to 41 hold
                ' other values here.
                str(42) = Math.Round(ClsCalculs.ConvertAirflow(TempWheel.cfms * (1 - (TempWheel.EATR / 100)), MiniTabs1.genOAAirflowUnit.SelectedIndex), 0)
                If Not MiniTabs1.genEATR_OACF.Checked Then
                    str(26) = 999
                End If
                str(28) = "ERW3000"
                ' The passive option takes precedence over sensible-only. With neither checked,
                ' the total energy text is used. Slot 31 repeats the same choice in upper case.
                str(29) = IIf(MiniTabs1.whPassive.Checked, "Passive Wheel", IIf(MiniTabs1.whSensibleOnly.Checked, "Sensible Only Wheel", "Total Energy Recovery Wheel"))
                str(30) = IIf(MiniTabs1.SeasonSelected = MiniTabs.MiniTabs.Season.Summer, "Summer", "Winter")
                str(31) = IIf(MiniTabs1.whPassive.Checked, "PASSIVE WHEEL", IIf(MiniTabs1.whSensibleOnly.Checked, "SENSIBLE ONLY RECOVERY WHEEL", "TOTAL ENERGY RECOVERY WHEEL"))
                str(32) = txtProject.Text & vbCrLf & txtUnit.Text & vbCrLf & txtClient.Text & vbCrLf & txtQuote.Text
                str(33) = String.Format("{0}", My.Application.Info.Version.ToString)
                str(34) = RetrieveVersion("prjClsWheels.dll")
                str(35) = MiniTabs1.genOAAirflowUnit.Text
                str(36) = Math.Round(IIf(Not ReportUseImperial, TempWheel.Cond * 60, ClsConvert.LitretoUSGAL(TempWheel.Cond * 60)), 2) 'Condensate
                ' The parallel-flow state is stored as "True" or "False" so the report can match
                ' the swapped state slots.
                str(37) = CType(MiniTabs1.whParallelFlow.Checked, String)
                ' Computed before the rating tests because they read slot 39 back as a number.
                str(39) = IIf(ReportUseImperial, Math.Round(ClsConvert.PatoInWG(TempWheel.SP1 - TempWheel.APDs - TempWheel.SP3), 2), Math.Round(TempWheel.SP1 - TempWheel.APDs - TempWheel.SP3, 1))
                ' Passive wheels get an empty rating text, and none of the range tests are run for
                ' them.
                If MiniTabs1.whPassive.Checked Then
                    str(38) = ""
                ElseIf MiniTabs1.genStandardFlow.Checked And MiniTabs1.genEATR_OACF.Checked Then
                    ' Same scaled pressure test as the plate layout, but reading slot 39.
                    If IIf(ReportUseImperial, str(39) * 250, str(39)) > -625.0 And IIf(ReportUseImperial, str(39) * 250, str(39)) < 625.0 Then
                        If ((TempWheel.cfms / TempWheel.cfme >= 0.8) And (TempWheel.cfms / TempWheel.cfme <= 1.25)) Then
                            If TempWheel.T1C >= 1.6667 And TempWheel.T1C <= 48.8889 And TempWheel.T3C >= 1.6667 And TempWheel.T3C <= 48.8889 Then
                                If TempWheel.RH1 <= 95.0 And TempWheel.W1 >= 0.00142857 And TempWheel.Wetbulb(TempWheel.T1C, TempWheel.W1) <= 26.669 And TempWheel.RH3 <= 95.0 And TempWheel.W3 >= 0.00142857 And TempWheel.Wetbulb(TempWheel.T3C, TempWheel.W3) <= 26.669 Then
                                    str(38) = "Certified in accordance with the AHRI ERV Certification Program, which is based on AHRI Standard 1060. Certified units may be found in the AHRI Directory at www.ahridirectory.org. "
                                Else
                                    str(38) = "Application Rating is outside of the scope of AHRI ERV Certification Program, but is rated in accordance with AHRI Standard 1060."
                                End If
                            Else
                                str(38) = "Application Rating is outside of the scope of AHRI ERV Certification Program, but is rated in accordance with AHRI Standard 1060."
                            End If
                        Else
                            str(38) = "Application Rating is outside of the scope of AHRI ERV Certification Program, but is rated in accordance with AHRI Standard 1060."
                        End If
                    Else
                        str(38) = "Application Rating is outside of the scope of AHRI ERV Certification Program, but is rated in accordance with AHRI Standard 1060."
                    End If
                Else
                    str(38) = "Application Rating is outside of the scope of AHRI ERV Certification Program, but is rated in accordance with AHRI Standard 1060."
                End If
                str(39) = IIf(ReportUseImperial, Math.Round(ClsConvert.PatoInWG(TempWheel.SP1 - TempWheel.APDs - TempWheel.SP3), 2), Math.Round(TempWheel.SP1 - TempWheel.APDs - TempWheel.SP3, 1))
                ' The humidity ratio drop across the supply side, times 1000 and rounded to two
                ' decimals. Example metric: 0.012 − 0.009 gives 3. Imperial passes that same
                ' rounded figure through `GKgToGrLb`.
                str(40) = IIf(ReportUseImperial, ClsConvert.GKgToGrLb(Math.Round((TempWheel.W1 - TempWheel.W2) * 1000, 2)), Math.Round((TempWheel.W1 - TempWheel.W2) * 1000, 2))
                str(41) = Math.Round(TempWheel.RPM, 2)
            ' The heat-pipe layout uses slots 0 to 40, with the separator appended at 41.
            Case 3
                Dim TempPipe As ClsHeatPipe = IIf(MiniTabs1.SeasonSelected = MiniTabs.MiniTabs.Season.Summer, ClsCalculs.ClsPipeSUMMER, IIf(ClsCalculs.Defrost And HeaderSelectedTab = 4, ClsCalculs.ClsPipeWINTER_Defrost, ClsCalculs.ClsPipeWINTER))
                ReDim str(40)
                ' Face height in inches is `TubeFace` × 2.125, so 40 tubes give 85. A per-pipe
                ' allowance is then added according to the coil length.
                Dim BoxWidth As Double = TempPipe.TubeFace * 2.125
                ' Adding 0.9999 before `Int` rounds up any fraction larger than 0.0001. Examples:
                ' 40 tubes give 1.25 + 0.9999 → 2 pipes, 32 give 1, and 64 give 2.
                Dim NbrPipe As Integer = Int((TempPipe.TubeFace / 32) + 0.9999)
                ' The allowance per pipe is 4 for lengths under 180.1 inches, 6 under 240.1, and 8
                ' otherwise. Example: 40 tubes at 200 inches give 85 + 2 × 6 = 97.
                If ClsConvert.MMtoIN(TempPipe.length) < 180.1 Then
                    BoxWidth += (NbrPipe * 4)
                ElseIf ClsConvert.MMtoIN(TempPipe.length) < 240.1 Then
                    BoxWidth += (NbrPipe * 6)
                Else
                    BoxWidth += (NbrPipe * 8)
                End If


                ' The face height in inches is turned into millimetres by the 25.4 factor and
                ' multiplied by the length. Dividing by 1000^2 gives square metres. Example: 32
                ' tubes and 1000 mm give 68 × 25.4 × 1000 / 10^6 = 1.7272.
                Dim CondL As Double = TempPipe.TubeFace * 2.125 * 25.4 * TempPipe.lengths / 1000 ^ 2
                Dim CondE As Double = TempPipe.TubeFace * 2.125 * 25.4 * TempPipe.lengthe / 1000 ^ 2
                ' The coil length plus 5.5 inches. Imperial is rounded to one decimal; metric is
                ' converted to millimetres and rounded to whole units.
                Dim HoleDist As Double = IIf(ReportUseImperial, Math.Round(ClsConvert.MMtoIN(TempPipe.length) + 5.5, 1), Math.Round(TempPipe.length + ClsConvert.INtoMM(5.5), 0))
                ' 4 inches for the first row plus 1.875 for each further row. Example: 3 rows give
                ' 7.75 inches, or that value converted to millimetres.
                Dim RowDist As Double = IIf(ReportUseImperial, Math.Round(4 + (TempPipe.Row - 1) * 1.875, 1), Math.Round(ClsConvert.INtoMM(4 + (TempPipe.Row - 1) * 1.875), 1))
                str(1) = ReportUseImperial
                ' `MtoFT` is applied once per length dimension to convert the square-metre area.
                ' Metric keeps the square-metre value unrounded.
                str(2) = IIf(ReportUseImperial, ClsConvert.MtoFT(ClsConvert.MtoFT(CondL)), CondL)
                str(3) = IIf(ReportUseImperial, ClsConvert.MtoFT(ClsConvert.MtoFT(CondE)), CondE)
                str(4) = IIf(ReportUseImperial, BoxWidth, Math.Round(ClsConvert.INtoMM(BoxWidth), 0))
                str(5) = IIf(ReportUseImperial, HoleDist, Math.Round(HoleDist, 0))
                ' Imperial lengths are left unrounded; metric lengths are rounded to whole
                ' millimetres.
                str(6) = IIf(ReportUseImperial, ClsConvert.MMtoIN(TempPipe.lengths), Math.Round(TempPipe.lengths, 0))
                str(7) = IIf(ReportUseImperial, ClsConvert.MMtoIN(TempPipe.lengthe), Math.Round(TempPipe.lengthe, 0))
                str(8) = IIf(ReportUseImperial, RowDist, Math.Round(RowDist, 0))
                str(9) = Math.Round(TempPipe.TiltAngle, 0)
                str(10) = Math.Round(IIf(ReportUseImperial, ClsConvert.KGtoLB(TempPipe.Weight), TempPipe.Weight), 0)
                str(11) = IIf(ReportUseImperial, Math.Round(ClsConvert.MPStoFPM(TempPipe.fvels), 0), Math.Round(TempPipe.fvels, 1))
                str(12) = IIf(ReportUseImperial, Math.Round(ClsConvert.MPStoFPM(TempPipe.fvele), 0), Math.Round(TempPipe.fvele, 1))
                str(13) = TempPipe.FlagFrost
                ' The two coating flags give four texts: exhaust only, supply only, both, or "No"
                ' when neither is set.
                If TempPipe.CoatingES And Not TempPipe.CoatingSS Then
                    str(14) = "Exhaust side"
                ElseIf Not TempPipe.CoatingES And TempPipe.CoatingSS Then
                    str(14) = "Supply side"
                ElseIf TempPipe.CoatingES And TempPipe.CoatingSS Then
                    str(14) = "Both sides"
                Else
                    str(14) = "No"
                End If
                ' The face height from `TubeFace` × 2.125, rounded to three decimals after any
                ' conversion.
                str(15) = Math.Round(IIf(ReportUseImperial, TempPipe.TubeFace * 2.125, ClsConvert.INtoMM(TempPipe.TubeFace * 2.125)), 3)
                str(16) = Math.Round(IIf(ReportUseImperial, ClsConvert.MtoFT(TempPipe.Elevation), TempPipe.Elevation), 0)
                str(17) = IIf(ReportUseImperial, TempPipe.SEffec, TempPipe.SEffec)
                str(18) = IIf(ReportUseImperial, TempPipe.LEffec, TempPipe.LEffec)
                str(19) = IIf(ReportUseImperial, TempPipe.TEffec, TempPipe.TEffec)
                ' Heat-pipe heat rates follow the wheel rounding, then `Math.Abs`.
                str(20) = Math.Abs(IIf(ReportUseImperial, Math.Round(ClsConvert.KWtoBtuH(TempPipe.qS / 1000), 0), Math.Round(TempPipe.qS / 1000, 2)))
                str(21) = Math.Abs(IIf(ReportUseImperial, Math.Round(ClsConvert.KWtoBtuH(TempPipe.qL / 1000), 0), Math.Round(TempPipe.qL / 1000, 2)))
                str(22) = Math.Abs(IIf(ReportUseImperial, Math.Round(ClsConvert.KWtoBtuH(TempPipe.qT / 1000), 0), Math.Round(TempPipe.qT / 1000, 2)))
                str(23) = Math.Round(IIf(ReportUseImperial, ClsConvert.EnthalpyIMP(ClsConvert.CtoF(TempPipe.T1C), TempPipe.W1), TempPipe.E1), 1) & vbCrLf & Math.Round(ClsCalculs.ConvertAirflow(TempPipe.cfms, MiniTabs1.genOAAirflowUnit.SelectedIndex), 0) & vbCrLf & Math.Round(IIf(ReportUseImperial, ClsConvert.CtoF(TempPipe.T1C), TempPipe.T1C), 1) & vbCrLf & Math.Round(IIf(ReportUseImperial, ClsConvert.CtoF(ClsCalculs.Wetbulb(TempPipe.T1C, TempPipe.W1, TempPipe.FlagStd, TempPipe.Elevation)), ClsCalculs.Wetbulb(TempPipe.T1C, TempPipe.W1, TempPipe.FlagStd, TempPipe.Elevation)), 1) & vbCrLf & Math.Round(IIf(ReportUseImperial, ClsCalculs.Grain(TempPipe.W1), ClsConvert.GrLbToGKg(ClsCalculs.Grain(TempPipe.W1))), 1) & vbCrLf & Math.Round(TempPipe.RH1, 0)
                str(24) = Math.Round(IIf(ReportUseImperial, ClsConvert.EnthalpyIMP(ClsConvert.CtoF(TempPipe.T2C), TempPipe.W2), TempPipe.E2), 1) & vbCrLf & Math.Round(ClsCalculs.ConvertAirflow(TempPipe.cfms, MiniTabs1.genOAAirflowUnit.SelectedIndex), 0) & vbCrLf & Math.Round(IIf(ReportUseImperial, ClsConvert.CtoF(TempPipe.T2C), TempPipe.T2C), 1) & vbCrLf & Math.Round(IIf(ReportUseImperial, ClsConvert.CtoF(ClsCalculs.Wetbulb(TempPipe.T2C, TempPipe.W2, TempPipe.FlagStd, TempPipe.Elevation)), ClsCalculs.Wetbulb(TempPipe.T2C, TempPipe.W2, TempPipe.FlagStd, TempPipe.Elevation)), 1) & vbCrLf & Math.Round(IIf(ReportUseImperial, ClsCalculs.Grain(TempPipe.W2), ClsConvert.GrLbToGKg(ClsCalculs.Grain(TempPipe.W2))), 1) & vbCrLf & Math.Round(TempPipe.RH2, 0) & vbCrLf & IIf(ReportUseImperial, Math.Round(ClsConvert.PatoInWG(TempPipe.APDs), 2), Math.Round(TempPipe.APDs, 0))
                str(25) = Math.Round(IIf(ReportUseImperial, ClsConvert.EnthalpyIMP(ClsConvert.CtoF(TempPipe.T3C), TempPipe.W3), TempPipe.E3), 1) & vbCrLf & Math.Round(ClsCalculs.ConvertAirflow(TempPipe.cfme, MiniTabs1.genOAAirflowUnit.SelectedIndex), 0) & vbCrLf & Math.Round(IIf(ReportUseImperial, ClsConvert.CtoF(TempPipe.T3C), TempPipe.T3C), 1) & vbCrLf & Math.Round(IIf(ReportUseImperial, ClsConvert.CtoF(ClsCalculs.Wetbulb(TempPipe.T3C, TempPipe.W3, TempPipe.FlagStd, TempPipe.Elevation)), ClsCalculs.Wetbulb(TempPipe.T3C, TempPipe.W3, TempPipe.FlagStd, TempPipe.Elevation)), 1) & vbCrLf & Math.Round(IIf(ReportUseImperial, ClsCalculs.Grain(TempPipe.W3), ClsConvert.GrLbToGKg(ClsCalculs.Grain(TempPipe.W3))), 1) & vbCrLf & Math.Round(TempPipe.RH3, 0)
                str(26) = Math.Round(IIf(ReportUseImperial, ClsConvert.EnthalpyIMP(ClsConvert.CtoF(TempPipe.T4C), TempPipe.W4), TempPipe.E4), 1) & vbCrLf & Math.Round(ClsCalculs.ConvertAirflow(TempPipe.cfme, MiniTabs1.genOAAirflowUnit.SelectedIndex), 0) & vbCrLf & Math.Round(IIf(ReportUseImperial, ClsConvert.CtoF(TempPipe.T4C), TempPipe.T4C), 1) & vbCrLf & Math.Round(IIf(ReportUseImperial, ClsConvert.CtoF(ClsCalculs.Wetbulb(TempPipe.T4C, TempPipe.W4, TempPipe.FlagStd, TempPipe.Elevation)), ClsCalculs.Wetbulb(TempPipe.T4C, TempPipe.W4, TempPipe.FlagStd, TempPipe.Elevation)), 1) & vbCrLf & Math.Round(IIf(ReportUseImperial, ClsCalculs.Grain(TempPipe.W4), ClsConvert.GrLbToGKg(ClsCalculs.Grain(TempPipe.W4))), 1) & vbCrLf & Math.Round(TempPipe.RH4, 0) & vbCrLf & IIf(ReportUseImperial, Math.Round(ClsConvert.PatoInWG(TempPipe.APDe), 2), Math.Round(TempPipe.APDe, 0))
                ' EATR lands in slot 27 here. The 999 replacement below therefore targets slot 27,
                ' and the net supply airflow goes to slot 40.
                str(27) = Math.Round(TempPipe.EATR, 1)
                str(28) = Math.Round(TempPipe.OACF, 2)
                str(40) = Math.Round(ClsCalculs.ConvertAirflow(TempPipe.cfms * (1 - (TempPipe.EATR / 100)), MiniTabs1.genOAAirflowUnit.SelectedIndex), 0)
                If Not MiniTabs1.genEATR_OACF.Checked Then
                    str(27) = 999
                End If
                str(29) = "THERMOGAIN"
                str(30) = "Heat pipe heat recovery exchanger"
                str(31) = IIf(MiniTabs1.SeasonSelected = MiniTabs.MiniTabs.Season.Summer, "Summer", "Winter")
                str(32) = txtProject.Text & vbCrLf & txtUnit.Text & vbCrLf & txtClient.Text & vbCrLf & txtQuote.Text
                str(33) = String.Format("{0}", My.Application.Info.Version.ToString)
                str(34) = RetrieveVersion("prjClsHeatPipe.dll")
                str(35) = MiniTabs1.genOAAirflowUnit.Text
                str(36) = Math.Round(IIf(Not ReportUseImperial, TempPipe.Cond * 60, ClsConvert.LitretoUSGAL(TempPipe.Cond * 60)), 2) 'Condensate
                ' The `HPParallel` state is stored as "True" or "False".
                str(37) = MiniTabs1.HPParallel.Checked
                ' Set before the rating tests, which read slot 39 back as a number.
                str(39) = IIf(ReportUseImperial, Math.Round(ClsConvert.PatoInWG(TempPipe.SP1 - TempPipe.APDs - TempPipe.SP3), 2), Math.Round(TempPipe.SP1 - TempPipe.APDs - TempPipe.SP3, 1))
                If MiniTabs1.genStandardFlow.Checked And MiniTabs1.genEATR_OACF.Checked Then
                    If IIf(ReportUseImperial, str(39) * 250, str(39)) > -625.0 And IIf(ReportUseImperial, str(39) * 250, str(39)) < 625.0 Then
                        If ((TempPipe.cfms / TempPipe.cfme >= 0.8) And (TempPipe.cfms / TempPipe.cfme <= 1.25)) Then
                            If TempPipe.T1C >= 1.6667 And TempPipe.T1C <= 48.8889 And TempPipe.T3C >= 1.6667 And TempPipe.T3C <= 48.8889 Then
                                If TempPipe.RH1 <= 95.0 And TempPipe.W1 >= 0.00142857 And TempPipe.Wetbulb(TempPipe.T1C, TempPipe.W1) <= 26.669 And TempPipe.RH3 <= 95.0 And TempPipe.W3 >= 0.00142857 And TempPipe.Wetbulb(TempPipe.T3C, TempPipe.W3) <= 26.669 Then
                                    str(38) = "Certified in accordance with the AHRI ERV Certification Program, which is based on AHRI Standard 1060. Certified units may be found in the AHRI Directory at www.ahridirectory.org. "
                                Else
                                    str(38) = "Application Rating is outside of the scope of AHRI ERV Certification Program, but is rated in accordance with AHRI Standard 1060."
                                End If
                            Else
                                str(38) = "Application Rating is outside of the scope of AHRI ERV Certification Program, but is rated in accordance with AHRI Standard 1060."
                            End If
                        Else
                            str(38) = "Application Rating is outside of the scope of AHRI ERV Certification Program, but is rated in accordance with AHRI Standard 1060."
                        End If
                    Else
                        str(38) = "Application Rating is outside of the scope of AHRI ERV Certification Program, but is rated in accordance with AHRI Standard 1060."
                    End If
                Else
                    str(38) = "Application Rating is outside of the scope of AHRI ERV Certification Program, but is rated in accordance with AHRI Standard 1060."
                End If
                str(39) = IIf(ReportUseImperial, Math.Round(ClsConvert.PatoInWG(TempPipe.SP1 - TempPipe.APDs - TempPipe.SP3), 2), Math.Round(TempPipe.SP1 - TempPipe.APDs - TempPipe.SP3, 1))
                ' More than 32 tubes appends the multiple-units text to the shared model number,
                ' unless it is already present, so repeated calls do not stack it. This runs
                ' before slot 0 is filled, so the report's model number includes the suffix.
                ClsCalculs.ModelNo = ClsCalculs.ModelNo & IIf(TempPipe.TubeFace > 32, IIf(InStr(ClsCalculs.ModelNo, " (Multiple units)") = 0, " (Multiple units)", ""), "")
            ' The wrap-around layout uses slots 0 to 36, with the separator appended at 37. Half
            ' of `length` is treated as one side of the wrap-around.
            Case 4
                Dim TempPipe As ClsHeatPipe = IIf(MiniTabs1.SeasonSelected = MiniTabs.MiniTabs.Season.Summer, ClsCalculs.ClsPipeSUMMER, IIf(ClsCalculs.Defrost And HeaderSelectedTab = 4, ClsCalculs.ClsPipeWINTER_Defrost, ClsCalculs.ClsPipeWINTER))
                ReDim str(36)
                Dim BoxWidth As Double = TempPipe.TubeFace * 2.125
                Dim NbrPipe As Integer = Int((TempPipe.TubeFace / 32) + 0.9999)
                ' Half the length in inches picks the band. Above 95.99 it adds 4, 4.5 or 5 per
                ' pipe for coil distances under 24, under 40 or larger. Above 47.99 it adds 4
                ' under 40 and 4.5 otherwise, and shorter coils always add 4. Example: half-length
                ' 60 and distance 45 add 4.5 per pipe.
                If ClsConvert.MMtoIN(TempPipe.length / 2) > 95.99 Then
                    If ClsConvert.MMtoIN(TempPipe.DistCoil) < 24 Then
                        BoxWidth = BoxWidth + (NbrPipe * 4)
                    ElseIf ClsConvert.MMtoIN(TempPipe.DistCoil) < 40 Then
                        BoxWidth = BoxWidth + (NbrPipe * 4.5)
                    Else
                        BoxWidth = BoxWidth + (NbrPipe * 5)
                    End If
                ElseIf ClsConvert.MMtoIN(TempPipe.length / 2) > 47.99 Then
                    If ClsConvert.MMtoIN(TempPipe.DistCoil) < 40 Then
                        BoxWidth = BoxWidth + (NbrPipe * 4)
                    Else
                        BoxWidth = BoxWidth + (NbrPipe * 4.5)
                    End If
                Else
                    BoxWidth = BoxWidth + (NbrPipe * 4)
                End If
                Dim CondL As Double = TempPipe.TubeFace * 2.125 * 25.4 * TempPipe.lengths / 1000 ^ 2
                Dim CondE As Double = TempPipe.TubeFace * 2.125 * 25.4 * TempPipe.lengthe / 1000 ^ 2
                ' Half the coil length plus 5.5 inches, rounded like the heat-pipe case.
                Dim HoleDist As Double = IIf(ReportUseImperial, Math.Round(((ClsConvert.MMtoIN(TempPipe.length / 2))) + 5.5, 1), Math.Round((TempPipe.length / 2) + (ClsConvert.INtoMM(5.5)), 0))

                ' The same row spacing as the heat-pipe case, with 0.2 inch extra when there are 4
                ' rows. Example: 4 + 3 × 1.875 + 0.2 = 9.825, rounded to 9.8.
                Dim RowDist As Double = IIf(ReportUseImperial, Math.Round(4 + ((TempPipe.Row - 1) * 1.875) + IIf(TempPipe.Row = 4, 0.2, 0), 1), Math.Round(ClsConvert.INtoMM(4 + ((TempPipe.Row - 1) * 1.875) + IIf(TempPipe.Row = 4, 0.2, 0)), 1))
                str(1) = ReportUseImperial
                str(2) = IIf(ReportUseImperial, ClsConvert.MtoFT(ClsConvert.MtoFT(CondL)), CondL)
                str(3) = IIf(ReportUseImperial, ClsConvert.MtoFT(ClsConvert.MtoFT(CondE)), CondE)
                str(4) = IIf(ReportUseImperial, BoxWidth, Math.Round(ClsConvert.INtoMM(BoxWidth), 0))
                str(5) = IIf(ReportUseImperial, HoleDist, Math.Round(HoleDist, 0))
                str(6) = IIf(ReportUseImperial, ClsConvert.MMtoIN(TempPipe.lengths), Math.Round(TempPipe.lengths, 0))
                str(7) = IIf(ReportUseImperial, TempPipe.TubeFace * 2.125, Math.Round(ClsConvert.INtoMM(TempPipe.TubeFace * 2.125), 0))
                ' Twice the row depth plus the coil distance. Imperial converts only the distance
                ' to inches. Metric adds the millimetre row value to the millimetre distance.
                str(8) = IIf(ReportUseImperial, (RowDist * 2) + ClsConvert.MMtoIN(TempPipe.DistCoil), Math.Round((RowDist * 2) + TempPipe.DistCoil, 0))
                str(9) = Math.Round(IIf(ReportUseImperial, ClsConvert.KGtoLB(TempPipe.Weight), TempPipe.Weight), 0)
                str(10) = IIf(ReportUseImperial, Math.Round(ClsConvert.MPStoFPM(TempPipe.fvels), 0), Math.Round(TempPipe.fvels, 1))
                str(11) = IIf(ReportUseImperial, Math.Round(ClsConvert.MPStoFPM(TempPipe.fvele), 0), Math.Round(TempPipe.fvele, 1))
                ' "True" only when both coating flags are set.
                str(12) = TempPipe.CoatingES And TempPipe.CoatingSS
                str(13) = Math.Round(IIf(ReportUseImperial, ClsConvert.MtoFT(TempPipe.Elevation), TempPipe.Elevation), 0)
                str(14) = IIf(ReportUseImperial, TempPipe.SEffec, TempPipe.SEffec)
                str(15) = IIf(ReportUseImperial, TempPipe.LEffec, TempPipe.LEffec)
                str(16) = IIf(ReportUseImperial, TempPipe.TEffec, TempPipe.TEffec)
                str(17) = Math.Abs(IIf(ReportUseImperial, Math.Round(ClsConvert.KWtoBtuH(TempPipe.qS / 1000), 0), Math.Round(TempPipe.qS / 1000, 2)))
                str(18) = Math.Abs(IIf(ReportUseImperial, Math.Round(ClsConvert.KWtoBtuH(TempPipe.qL / 1000), 0), Math.Round(TempPipe.qL / 1000, 2)))
                str(19) = Math.Abs(IIf(ReportUseImperial, Math.Round(ClsConvert.KWtoBtuH(TempPipe.qT / 1000), 0), Math.Round(TempPipe.qT / 1000, 2)))
                ' Wrap-around states convert airflow with `USOAAirflowUnit`, not
                ' `genOAAirflowUnit`, and slot 33 takes its unit text from the same control.
                str(20) = Math.Round(IIf(ReportUseImperial, ClsConvert.EnthalpyIMP(ClsConvert.CtoF(TempPipe.T1C), TempPipe.W1), TempPipe.E1), 1) & vbCrLf & Math.Round(ClsCalculs.ConvertAirflow(TempPipe.cfms, MiniTabs1.USOAAirflowUnit.SelectedIndex), 0) & vbCrLf & Math.Round(IIf(ReportUseImperial, ClsConvert.CtoF(TempPipe.T1C), TempPipe.T1C), 1) & vbCrLf & Math.Round(IIf(ReportUseImperial, ClsConvert.CtoF(ClsCalculs.Wetbulb(TempPipe.T1C, TempPipe.W1, TempPipe.FlagStd, TempPipe.Elevation)), ClsCalculs.Wetbulb(TempPipe.T1C, TempPipe.W1, TempPipe.FlagStd, TempPipe.Elevation)), 1) & vbCrLf & Math.Round(IIf(ReportUseImperial, ClsCalculs.Grain(TempPipe.W1), ClsConvert.GrLbToGKg(ClsCalculs.Grain(TempPipe.W1))), 1) & vbCrLf & Math.Round(TempPipe.RH1, 0)
                str(21) = Math.Round(IIf(ReportUseImperial, ClsConvert.EnthalpyIMP(ClsConvert.CtoF(TempPipe.T2C), TempPipe.W2), TempPipe.E2), 1) & vbCrLf & Math.Round(ClsCalculs.ConvertAirflow(TempPipe.cfms, MiniTabs1.USOAAirflowUnit.SelectedIndex), 0) & vbCrLf & Math.Round(IIf(ReportUseImperial, ClsConvert.CtoF(TempPipe.T2C), TempPipe.T2C), 1) & vbCrLf & Math.Round(IIf(ReportUseImperial, ClsConvert.CtoF(ClsCalculs.Wetbulb(TempPipe.T2C, TempPipe.W2, TempPipe.FlagStd, TempPipe.Elevation)), ClsCalculs.Wetbulb(TempPipe.T2C, TempPipe.W2, TempPipe.FlagStd, TempPipe.Elevation)), 1) & vbCrLf & Math.Round(IIf(ReportUseImperial, ClsCalculs.Grain(TempPipe.W2), ClsConvert.GrLbToGKg(ClsCalculs.Grain(TempPipe.W2))), 1) & vbCrLf & Math.Round(TempPipe.RH2, 0) & vbCrLf & IIf(ReportUseImperial, Math.Round(ClsConvert.PatoInWG(TempPipe.APDs), 2), Math.Round(TempPipe.APDs, 0))
                str(22) = Math.Round(IIf(ReportUseImperial, ClsConvert.EnthalpyIMP(ClsConvert.CtoF(TempPipe.T3C), TempPipe.W3), TempPipe.E3), 1) & vbCrLf & Math.Round(ClsCalculs.ConvertAirflow(TempPipe.cfme, MiniTabs1.USOAAirflowUnit.SelectedIndex), 0) & vbCrLf & Math.Round(IIf(ReportUseImperial, ClsConvert.CtoF(TempPipe.T3C), TempPipe.T3C), 1) & vbCrLf & Math.Round(IIf(ReportUseImperial, ClsConvert.CtoF(ClsCalculs.Wetbulb(TempPipe.T3C, TempPipe.W3, TempPipe.FlagStd, TempPipe.Elevation)), ClsCalculs.Wetbulb(TempPipe.T3C, TempPipe.W3, TempPipe.FlagStd, TempPipe.Elevation)), 1) & vbCrLf & Math.Round(IIf(ReportUseImperial, ClsCalculs.Grain(TempPipe.W3), ClsConvert.GrLbToGKg(ClsCalculs.Grain(TempPipe.W3))), 1) & vbCrLf & Math.Round(TempPipe.RH3, 0)
                str(23) = Math.Round(IIf(ReportUseImperial, ClsConvert.EnthalpyIMP(ClsConvert.CtoF(TempPipe.T4C), TempPipe.W4), TempPipe.E4), 1) & vbCrLf & Math.Round(ClsCalculs.ConvertAirflow(TempPipe.cfme, MiniTabs1.USOAAirflowUnit.SelectedIndex), 0) & vbCrLf & Math.Round(IIf(ReportUseImperial, ClsConvert.CtoF(TempPipe.T4C), TempPipe.T4C), 1) & vbCrLf & Math.Round(IIf(ReportUseImperial, ClsConvert.CtoF(ClsCalculs.Wetbulb(TempPipe.T4C, TempPipe.W4, TempPipe.FlagStd, TempPipe.Elevation)), ClsCalculs.Wetbulb(TempPipe.T4C, TempPipe.W4, TempPipe.FlagStd, TempPipe.Elevation)), 1) & vbCrLf & Math.Round(IIf(ReportUseImperial, ClsCalculs.Grain(TempPipe.W4), ClsConvert.GrLbToGKg(ClsCalculs.Grain(TempPipe.W4))), 1) & vbCrLf & Math.Round(TempPipe.RH4, 0) & vbCrLf & IIf(ReportUseImperial, Math.Round(ClsConvert.PatoInWG(TempPipe.APDe), 2), Math.Round(TempPipe.APDe, 0))
                ' Slots 24 and 25 are fixed at 0 in this layout.
                str(24) = 0
                str(25) = 0
                str(26) = IIf(ReportUseImperial, ClsConvert.MMtoIN(TempPipe.DistCoil), Math.Round(TempPipe.DistCoil, 0))
                str(27) = "WRAP-AROUND"
                str(28) = "wrap-around heat pipe heat recovery exchanger"
                str(29) = IIf(MiniTabs1.SeasonSelected = MiniTabs.MiniTabs.Season.Summer, "Summer", "Winter")
                str(30) = txtProject.Text & vbCrLf & txtUnit.Text & vbCrLf & txtClient.Text & vbCrLf & txtQuote.Text
                str(31) = String.Format("{0}", My.Application.Info.Version.ToString)
                str(32) = RetrieveVersion("prjClsHeatPipe.dll")
                ' `SelectedItem.ToString` throws if no unit is selected.
                str(33) = MiniTabs1.USOAAirflowUnit.SelectedItem.ToString
                str(34) = Math.Round(IIf(Not ReportUseImperial, TempPipe.Cond * 60, ClsConvert.LitretoUSGAL(TempPipe.Cond * 60)), 2) 'Condensate
                ' Takes the row depth computed before the row table below.
                str(35) = IIf(ReportUseImperial, Math.Round(RowDist, 2), Math.Round(RowDist, 0))
                ' Slot 36 gets a fixed value per row count: 4.875, 6.5, 8.125 or 10.0625 inches,
                ' converted to whole millimetres in metric. A row count outside 1 to 4 leaves slot
                ' 36 as Nothing.
                Select Case TempPipe.Row
                    Case 1
                        str(36) = IIf(ReportUseImperial, Math.Round(4.875, 2), Math.Round(ClsConvert.INtoMM(4.875), 0))
                        RowDist = IIf(ReportUseImperial, Math.Round(4.875, 2), Math.Round(ClsConvert.INtoMM(4.875), 0))
                    Case 2
                        str(36) = IIf(ReportUseImperial, 6.5, Math.Round(ClsConvert.INtoMM(6.5), 0))
                        RowDist = IIf(ReportUseImperial, Math.Round(4 + ((TempPipe.Row - 1) * 1.875), 1), Math.Round(ClsConvert.INtoMM(4 + ((TempPipe.Row - 1) * 1.875)), 1))
                    Case 3
                        str(36) = IIf(ReportUseImperial, Math.Round(8.125, 2), Math.Round(ClsConvert.INtoMM(8.125), 0))
                        RowDist = IIf(ReportUseImperial, Math.Round(4 + ((TempPipe.Row - 1) * 1.875), 1), Math.Round(ClsConvert.INtoMM(4 + ((TempPipe.Row - 1) * 1.875)), 1))
                    Case 4
                        str(36) = IIf(ReportUseImperial, Math.Round(10.0625, 2), Math.Round(ClsConvert.INtoMM(10.0625), 0))
                        RowDist = IIf(ReportUseImperial, Math.Round(4 + ((TempPipe.Row - 1) * 1.875), 1), Math.Round(ClsConvert.INtoMM(4 + ((TempPipe.Row - 1) * 1.875)), 1))
                End Select
        End Select
        ' Written after every case, so the model number reflects any suffix added in case 3.
        str(0) = ClsCalculs.ModelNo
        ' For an array whose highest index is N, `Count` is N+1, so this grows it by one slot and
        ' keeps the contents. Example: case 1 goes from 40 to 41 elements.
        ReDim Preserve str(str.Count)
        ' The new last slot gets the separator after every numeric slot has already been turned
        ' into text.
        str(str.Count - 1) = ClsCalculs.DecimalSeparator()
        ' The caller receives the model number at index 0, the case-specific slots, and the
        ' separator last.
        Return str
    End Function
#End Region

End Class
