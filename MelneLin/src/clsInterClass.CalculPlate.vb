' Reads the plate inputs from the form's tab control, converts them to the units the calculation
' objects use, and runs a summer and then a winter calculation. For the IPE6 family, the height
' box is rewritten first, either rounded to 0.1 in or snapped to a multiple of 4 in. Every later
' read of that box therefore sees the adjusted value. Each season fills its plate object from the
' form, then either calculates it or copies its converted air data into the matching Milazo object
' for Milazo types. Each calculation sets the form's per-season error flag, message and drawn
' model. Once winter is done, fillMetricImperialArraysPLATE gets both season objects, and
' ChangeSeason runs if summer succeeded.
Imports MelneLin.modMain

Partial Public Class clsInterClass


    ''' <summary>
    ''' No result is ever assigned, so the function returns the Boolean default, False. Outcomes
    ''' reach the caller through ErrorPresentS/ErrorPresentW and their messages, ModelNo and the
    ''' rewritten height text.
    ''' </summary>
    Public Function CalculPlate() As Boolean
        ClearClasses()
        Dim AtmPressure As Object
        Dim lng As Double
        Dim lngRound As Double
        Dim dblFixedValue_D As Integer
        Dim NumerOfCoreNosingsD As Integer
        ' HeightIN holds millimetres. With unit index 0 the text is used as entered, otherwise it
        ' goes through INtoMM. IIf evaluates both branches, so INtoMM runs on the text whatever
        ' unit is selected.
        Dim HeightIN As Double = IIf(frm.MiniTabs1.PLHeightUnit.SelectedIndex = 0, frm.MiniTabs1.PLHeight.Text, ClsConvert.INtoMM(frm.MiniTabs1.PLHeight.Text))
        ' The same height in inches, used for the rounding and snapping below.
        Dim IntermediateHeightIN As Double = HeightIN / 25.4
        Dim LimitedValue As Integer = 96
        Dim IntermediateLimitedValue = Math.Ceiling(IntermediateHeightIN / LimitedValue)
        Dim CoreGroupOfFour As Double = 4

        ' Only the IPE6 family is adjusted. With no height limit, the height is rounded to 0.1 in;
        ' otherwise it is snapped to the nearest multiple of 4 in. Other plate types keep the
        ' height as typed.
        If frm.MiniTabs1.PlateHeightNoLimit Then
            Select Case frm.MiniTabs1.cboPlateType.SelectedItem
                Case "IPE6", "IPE6-IP", "IPE6-PM"
                    ' Example: 1000 mm gives 39.37 in, rounded to 39.4. With the mm unit selected
                    ' it is written back as INtoMM(39.4), and with inches as 39.4.
                    lng = Math.Round(((HeightIN) / 25.4), 1)
                    lngRound = IIf(frm.MiniTabs1.PLHeightUnit.SelectedIndex = 0, ClsConvert.INtoMM(lng), lng)
                    frm.MiniTabs1.PLHeight.Text = lngRound
                Case Else
            End Select
        Else

            Select Case frm.MiniTabs1.cboPlateType.SelectedItem
                Case "IPE6", "IPE6-IP", "IPE6-PM"
                    ' Nearest multiple of 4 in, with halves rounded up. For 1000 mm, 39.37 in / 4
                    ' = 9.84, which rounds to 10 and gives 40 in. A height of 38 in (9.5 groups)
                    ' goes to 40, not 36.
                    NumerOfCoreNosingsD = (Math.Round(IntermediateHeightIN / CoreGroupOfFour, MidpointRounding.AwayFromZero) * CoreGroupOfFour)
                    ' Stored in an Integer, so a value converted to mm is rounded to a whole
                    ' number on assignment.
                    dblFixedValue_D = IIf(frm.MiniTabs1.PLHeightUnit.SelectedIndex = 0, ClsConvert.INtoMM(NumerOfCoreNosingsD), NumerOfCoreNosingsD)
                    ' Every later read of PLHeight.Text sees this rewritten text, so both seasons
                    ' and both object families use the snapped height.
                    frm.MiniTabs1.PLHeight.Text = dblFixedValue_D
                Case Else
            End Select
        End If


        EATR_OACF = frm.MiniTabs1.genEATR_OACF.Checked

        'CLASSES MANAGEMENT
        'RECUP SUMMER

        With ClsPlateSUMMER
            .FlagStd = frm.MiniTabs1.genStandardFlow.Checked
            ' Choose picks by SelectedIndex + 1: index 0 keeps the text and index 1 converts feet
            ' to metres. An index outside the list makes Choose return Nothing, and every choice
            ' is evaluated whichever one is picked.
            .Elevation = Choose(frm.MiniTabs1.genElevationUnit.SelectedIndex + 1, frm.MiniTabs1.genElevation.Text, ClsConvert.FTtoM(frm.MiniTabs1.genElevation.Text))
            .T1C = Choose(frm.MiniTabs1.genOADryBulbUnit.SelectedIndex + 1, frm.MiniTabs1.genOADryBulbS.Text, ClsConvert.FtoC(frm.MiniTabs1.genOADryBulbS.Text))
            .T3C = Choose(frm.MiniTabs1.genRADryBulbUnit.SelectedIndex + 1, frm.MiniTabs1.genRADryBulbS.Text, ClsConvert.FtoC(frm.MiniTabs1.genRADryBulbS.Text))
            ' Airflow ends up in CFM: index 0 is taken as entered, index 1 is converted from L/s
            ' and index 2 from m³/h.
            .cfms = Choose(frm.MiniTabs1.genOAAirflowUnit.SelectedIndex + 1, frm.MiniTabs1.genOAAirFlowS.Text, ClsConvert.LStoCFM(frm.MiniTabs1.genOAAirFlowS.Text), ClsConvert.M3htoCFM(frm.MiniTabs1.genOAAirFlowS.Text))
            .cfme = Choose(frm.MiniTabs1.genRAAirflowUnit.SelectedIndex + 1, frm.MiniTabs1.genRAAirFlowS.Text, ClsConvert.LStoCFM(frm.MiniTabs1.genRAAirFlowS.Text), ClsConvert.M3htoCFM(frm.MiniTabs1.genRAAirFlowS.Text))
            ' SP1 and SP3 follow their own unit selectors. Index 0 is taken as entered,
            ' and any other index is converted from inches of water to Pa.
            .SP1 = IIf(frm.MiniTabs1.genT1StaticPressUnits.SelectedIndex = 0, frm.MiniTabs1.whOAStaticPress.Text, ClsConvert.InWGtoPa(frm.MiniTabs1.whOAStaticPress.Text))
            .SP3 = IIf(frm.MiniTabs1.genT3StaticPressUnits.SelectedIndex = 0, frm.MiniTabs1.whRAStaticPress.Text, ClsConvert.InWGtoPa(frm.MiniTabs1.whRAStaticPress.Text))
            ' Barometric pressure in Pa from the elevation in metres. For example, 1000 m gives
            ' about 101325 × 0.887 ≈ 89,875 Pa. Zero elevation uses the sea-level value directly.
            If .Elevation > 0 Or .Elevation < 0 Then
                AtmPressure = 101325 * Math.Pow(1 - 0.0000225577 * .Elevation, 5.2559)
            Else
                AtmPressure = 101325
            End If
            ' Humidity index 0 is relative humidity as entered. Index 1 is a wet bulb passed
            ' straight to WBtoRH, and index 2 is a wet bulb converted with FtoC first. WBtoRH
            ' needs T1C and the pressure in kPa, so both must be set before this line.
            .RH1 = IIf(frm.MiniTabs1.genOAHumidityUnit.SelectedIndex = 0, frm.MiniTabs1.genOAHumidityS.Text, IIf(frm.MiniTabs1.genOAHumidityUnit.SelectedIndex = 1, ClsConvert.WBtoRH(.T1C, frm.MiniTabs1.genOAHumidityS.Text, AtmPressure / 1000), ClsConvert.WBtoRH(.T1C, ClsConvert.FtoC(frm.MiniTabs1.genOAHumidityS.Text), AtmPressure / 1000)))
            .RH3 = IIf(frm.MiniTabs1.genRAHumidityUnit.SelectedIndex = 0, frm.MiniTabs1.genRAHumidityS.Text, IIf(frm.MiniTabs1.genRAHumidityUnit.SelectedIndex = 1, ClsConvert.WBtoRH(.T3C, frm.MiniTabs1.genRAHumidityS.Text, AtmPressure / 1000), ClsConvert.WBtoRH(.T3C, ClsConvert.FtoC(frm.MiniTabs1.genRAHumidityS.Text), AtmPressure / 1000)))
            .varUL = frm.MiniTabs1.PL_UL.Checked
            .varPLHorizontal = frm.MiniTabs1.PLHorizontal.Checked
            ' Type 7 is not produced by this mapping, although the branch below tests for it.
            Select Case frm.MiniTabs1.cboPlateType.SelectedItem
                Case "ICS1"
                    .PlateType = 0
                Case "ICE2"
                    .PlateType = 1
                Case "ICCO1"
                    .PlateType = 2
                Case "Milazo"
                    .PlateType = 3
                Case "PHE500 & PHE500UL"
                    .PlateType = 4
                Case "IPE5"
                    .PlateType = 5
                Case "SAM"
                    .PlateType = 6
                Case "IPE6"
                    .PlateType = 8
                Case "IPE6-IP"
                    .PlateType = 9
                Case "IPE6-PM"
                    .PlateType = 10
            End Select
        End With

        ' Types 3 and 7 are calculated by the Milazo objects. Every other type uses the plate
        ' objects. An unlisted combo item leaves PlateType unchanged.
        If ClsPlateSUMMER.PlateType <> 3 And ClsPlateSUMMER.PlateType <> 7 Then
            With ClsPlateSUMMER
                ' The dimensions are passed to the plate object in mm, and each one has its own
                ' unit selector.
                .sides = IIf(frm.MiniTabs1.PLSSideUnit.SelectedIndex = 0, frm.MiniTabs1.PLSSide.Text, ClsConvert.INtoMM(frm.MiniTabs1.PLSSide.Text))
                .sidee = IIf(frm.MiniTabs1.PLESideUnit.SelectedIndex = 0, frm.MiniTabs1.PLESide.Text, ClsConvert.INtoMM(frm.MiniTabs1.PLESide.Text))
                .spacing = IIf(frm.MiniTabs1.PLSpacingUnit.SelectedIndex = 0, frm.MiniTabs1.PLSpacing.Text, ClsConvert.INtoMM(frm.MiniTabs1.PLSpacing.Text))
                .height = IIf(frm.MiniTabs1.PLHeightUnit.SelectedIndex = 0, frm.MiniTabs1.PLHeight.Text, ClsConvert.INtoMM(frm.MiniTabs1.PLHeight.Text))
                ' Calculs runs only after every input is set. Its Model, Err and ErrMsg are read
                ' right after.
                .Calculs()

                DrawModelNo(.Model)

                ' ModelNo holds the summer model for now, and the winter plate path overwrites it.
                ModelNo = .Model

                ' A failure sets the summer error flag and message and calls ClearByError. Success
                ' unlocks the season and clears the flag. Winter runs in either case.
                If .Err Then
                    frm.ErrorPresentS = True
                    frm.ErrorPresentMsgS = .ErrMsg
                    ClearByError()
                Else
                    frm.MiniTabs1.SeasonLocked = False
                    frm.ErrorPresentS = False
                End If
            End With
        Else
            ' The Milazo object copies the converted air data from ClsPlateSUMMER, so the summer
            ' plate object must be filled first even for Milazo.
            With ClsMilazoSUMMER
                .FlagStd = ClsPlateSUMMER.FlagStd
                .Elevation = ClsPlateSUMMER.Elevation
                .cfms = ClsPlateSUMMER.cfms
                .cfme = ClsPlateSUMMER.cfme
                .T1C = ClsPlateSUMMER.T1C
                .T3C = ClsPlateSUMMER.T3C
                .RH1 = ClsPlateSUMMER.RH1
                .RH3 = ClsPlateSUMMER.RH3
                .SP1 = ClsPlateSUMMER.SP1
                .SP3 = ClsPlateSUMMER.SP3


                ' Rounded to 2 decimals so that the exact comparison with 7.19 on the next line
                ' can match.
                .spacing = Math.Round(CDbl(IIf(frm.MiniTabs1.PLSpacingUnit.SelectedIndex = 0, frm.MiniTabs1.PLSpacing.Text, ClsConvert.INtoMM(frm.MiniTabs1.PLSpacing.Text))), 2)
                ' Product is "F" only when the rounded spacing is exactly 7.19, for example an
                ' entry of 7.186 mm. Any other spacing gives "S".
                .Product = IIf(.spacing = 7.19, "F", "S")
                ' The side is rounded to whole mm and used for both airstreams, so this path
                ' ignores the separate PLESide entry.
                .sides = Math.Round(CDbl(IIf(frm.MiniTabs1.PLSSideUnit.SelectedIndex = 0, CSng(frm.MiniTabs1.PLSSide.Text), ClsConvert.INtoMM(CSng(frm.MiniTabs1.PLSSide.Text)))), 0)
                .sidee = .sides
                .height = IIf(frm.MiniTabs1.PLHeightUnit.SelectedIndex = 0, frm.MiniTabs1.PLHeight.Text, ClsConvert.INtoMM(frm.MiniTabs1.PLHeight.Text))
                .Horizontal = frm.MiniTabs1.PLHorizontal.Checked
                .Coating = frm.MiniTabs1.PLCoating.Checked
                ' The bypass width comes from its box only when PLSpecified is checked; otherwise
                ' it is 0.
                If frm.MiniTabs1.PLBypassE.Checked Or frm.MiniTabs1.PLBypassS.Checked Then
                    If frm.MiniTabs1.PLSpecified.Checked Then
                        .BWidth = IIf(frm.MiniTabs1.PLBypassWidthUnit.SelectedIndex = 0, frm.MiniTabs1.PLBypassWidth.Text, ClsConvert.INtoMM(frm.MiniTabs1.PLBypassWidth.Text))
                    Else
                        .BWidth = 0
                    End If
                    ' If both position boxes are checked, Middle wins because it is assigned last.
                    ' If neither is checked, BPos keeps the value the object already held.
                    If frm.MiniTabs1.PLSideChk.Checked Then .BPos = BypassPos.Side
                    If frm.MiniTabs1.PLMiddleChk.Checked Then .BPos = BypassPos.Middle
                Else
                    .BWidth = 0
                    .BPos = BypassPos.None
                End If
                .Labseal = frm.MiniTabs1.PLLabSeal.Checked
                .Calculs()

                Dim strX As String = Choose(frm.MiniTabs1.PLSSide.SelectedIndex + 1, "C,D,R,X,L,W", "C,R,X,L,W", "C,D,R,X,L,W", "R,X,L", "R,X,L", "R,X,W", "C,D,R,X,L,W", "R,X,L")
                Dim Values() As String = Split(strX, ",")

                ' Only the drawing is updated here. For Milazo, ModelNo is set at the end of the
                ' function.
                DrawModelNo(.Model)

                ' This mirrors the plate path's error handling and writes to the summer flags.
                If .Err Then
                    frm.ErrorPresentS = True
                    frm.ErrorPresentMsgS = .ErrMsg
                    ClearByError()
                Else
                    frm.MiniTabs1.SeasonLocked = False
                    frm.ErrorPresentS = False
                End If
            End With
        End If


        'RECUP WINTER

        With ClsPlateWINTER
            ' Winter reads its own temperature, airflow and humidity boxes (the W controls). It
            ' shares the unit selectors, the elevation and the static pressures with summer.
            .FlagStd = frm.MiniTabs1.genStandardFlow.Checked
            .Elevation = Choose(frm.MiniTabs1.genElevationUnit.SelectedIndex + 1, frm.MiniTabs1.genElevation.Text, ClsConvert.FTtoM(frm.MiniTabs1.genElevation.Text))
            .T1C = Choose(frm.MiniTabs1.genOADryBulbUnit.SelectedIndex + 1, frm.MiniTabs1.genOADryBulbW.Text, ClsConvert.FtoC(frm.MiniTabs1.genOADryBulbW.Text))
            .T3C = Choose(frm.MiniTabs1.genRADryBulbUnit.SelectedIndex + 1, frm.MiniTabs1.genRADryBulbW.Text, ClsConvert.FtoC(frm.MiniTabs1.genRADryBulbW.Text))
            .cfms = Choose(frm.MiniTabs1.genOAAirflowUnit.SelectedIndex + 1, frm.MiniTabs1.genOAAirFlowW.Text, ClsConvert.LStoCFM(frm.MiniTabs1.genOAAirFlowW.Text), ClsConvert.M3htoCFM(frm.MiniTabs1.genOAAirFlowW.Text))
            .cfme = Choose(frm.MiniTabs1.genRAAirflowUnit.SelectedIndex + 1, frm.MiniTabs1.genRAAirFlowW.Text, ClsConvert.LStoCFM(frm.MiniTabs1.genRAAirFlowW.Text), ClsConvert.M3htoCFM(frm.MiniTabs1.genRAAirFlowW.Text))
            .SP1 = IIf(frm.MiniTabs1.genT1StaticPressUnits.SelectedIndex = 0, frm.MiniTabs1.whOAStaticPress.Text, ClsConvert.InWGtoPa(frm.MiniTabs1.whOAStaticPress.Text))
            .SP3 = IIf(frm.MiniTabs1.genT3StaticPressUnits.SelectedIndex = 0, frm.MiniTabs1.whRAStaticPress.Text, ClsConvert.InWGtoPa(frm.MiniTabs1.whRAStaticPress.Text))
            If .Elevation > 0 Or .Elevation < 0 Then
                ' Recomputed from the same elevation box as summer, so it matches the summer
                ' value.
                AtmPressure = 101325 * Math.Pow(1 - 0.0000225577 * .Elevation, 5.2559)
            Else
                AtmPressure = 101325
            End If
            ' The same humidity conversion as summer, using the winter T1C and T3C, which are set
            ' just above.
            .RH1 = IIf(frm.MiniTabs1.genOAHumidityUnit.SelectedIndex = 0, frm.MiniTabs1.genOAHumidityW.Text, IIf(frm.MiniTabs1.genOAHumidityUnit.SelectedIndex = 1, ClsConvert.WBtoRH(.T1C, frm.MiniTabs1.genOAHumidityW.Text, AtmPressure / 1000), ClsConvert.WBtoRH(.T1C, ClsConvert.FtoC(frm.MiniTabs1.genOAHumidityW.Text), AtmPressure / 1000)))
            .RH3 = IIf(frm.MiniTabs1.genRAHumidityUnit.SelectedIndex = 0, frm.MiniTabs1.genRAHumidityW.Text, IIf(frm.MiniTabs1.genRAHumidityUnit.SelectedIndex = 1, ClsConvert.WBtoRH(.T3C, frm.MiniTabs1.genRAHumidityW.Text, AtmPressure / 1000), ClsConvert.WBtoRH(.T3C, ClsConvert.FtoC(frm.MiniTabs1.genRAHumidityW.Text), AtmPressure / 1000)))
            .varUL = frm.MiniTabs1.PL_UL.Checked
            .varPLHorizontal = frm.MiniTabs1.PLHorizontal.Checked
            Select Case frm.MiniTabs1.cboPlateType.SelectedItem
                Case "ICS1"
                    .PlateType = 0
                Case "ICE2"
                    .PlateType = 1
                Case "ICCO1"
                    .PlateType = 2
                Case "Milazo"
                    .PlateType = 3
                Case "PHE500 & PHE500UL"
                    .PlateType = 4
                Case "IPE5"
                    .PlateType = 5
                Case "SAM"
                    .PlateType = 6
                Case "IPE6"
                    .PlateType = 8
                Case "IPE6-IP"
                    .PlateType = 9
                Case "IPE6-PM"
                    .PlateType = 10
            End Select

            ' Unlike summer, winter dimensions are filled before the branch, so ClsPlateWINTER
            ' holds them even when Milazo is selected.
            .sides = IIf(frm.MiniTabs1.PLSSideUnit.SelectedIndex = 0, frm.MiniTabs1.PLSSide.Text, ClsConvert.INtoMM(frm.MiniTabs1.PLSSide.Text))
            .sidee = IIf(frm.MiniTabs1.PLESideUnit.SelectedIndex = 0, frm.MiniTabs1.PLESide.Text, ClsConvert.INtoMM(frm.MiniTabs1.PLESide.Text))
            .spacing = IIf(frm.MiniTabs1.PLSpacingUnit.SelectedIndex = 0, frm.MiniTabs1.PLSpacing.Text, ClsConvert.INtoMM(frm.MiniTabs1.PLSpacing.Text))
            .height = IIf(frm.MiniTabs1.PLHeightUnit.SelectedIndex = 0, frm.MiniTabs1.PLHeight.Text, ClsConvert.INtoMM(frm.MiniTabs1.PLHeight.Text))
        End With

        If ClsPlateWINTER.PlateType <> 3 And ClsPlateWINTER.PlateType <> 7 Then
            With ClsPlateWINTER

                .Calculs()

                DrawModelNo(.Model)
                ' Overwrites the summer model number, so after a plate run ModelNo holds the
                ' winter model.
                ModelNo = .Model

                ' A winter failure sets the W flag and message, and ClearByError runs for an error
                ' in either season.
                If .Err Then
                    frm.ErrorPresentW = True
                    frm.ErrorPresentMsgW = .ErrMsg
                    ClearByError()
                Else
                    frm.MiniTabs1.SeasonLocked = False
                    frm.ErrorPresentW = False
                End If


                ' Called only after both season objects have been calculated, because it takes
                ' both of them.
                fillMetricImperialArraysPLATE(ClsPlateSUMMER, ClsPlateWINTER)

                ' The season switch depends only on the summer result, so a winter error alone
                ' does not block it.
                If Not ClsPlateSUMMER.Err Then ChangeSeason(SelectedType.Plate, False)

            End With
        Else
            With ClsMilazoWINTER
                .FlagStd = ClsPlateWINTER.FlagStd
                .Elevation = ClsPlateWINTER.Elevation
                .cfms = ClsPlateWINTER.cfms
                .cfme = ClsPlateWINTER.cfme
                .T1C = ClsPlateWINTER.T1C
                .T3C = ClsPlateWINTER.T3C
                .RH1 = ClsPlateWINTER.RH1
                .RH3 = ClsPlateWINTER.RH3
                .SP1 = ClsPlateWINTER.SP1
                .SP3 = ClsPlateWINTER.SP3


                ' Spacing, product and side are derived as in the summer Milazo block, here
                ' without the CSng step on the side text.
                .spacing = Math.Round(CDbl(IIf(frm.MiniTabs1.PLSpacingUnit.SelectedIndex = 0, frm.MiniTabs1.PLSpacing.Text, ClsConvert.INtoMM(frm.MiniTabs1.PLSpacing.Text))), 2)

                .Product = IIf(.spacing = 7.19, "F", "S")
                .sides = Math.Round(CDbl(IIf(frm.MiniTabs1.PLSSideUnit.SelectedIndex = 0, frm.MiniTabs1.PLSSide.Text, ClsConvert.INtoMM(frm.MiniTabs1.PLSSide.Text))), 0)
                .sidee = .sides
                .height = IIf(frm.MiniTabs1.PLHeightUnit.SelectedIndex = 0, frm.MiniTabs1.PLHeight.Text, ClsConvert.INtoMM(frm.MiniTabs1.PLHeight.Text))
                .Horizontal = frm.MiniTabs1.PLHorizontal.Checked
                .Coating = frm.MiniTabs1.PLCoating.Checked


                If frm.MiniTabs1.PLBypassE.Checked Or frm.MiniTabs1.PLBypassS.Checked Then
                    If frm.MiniTabs1.PLSpecified.Checked Then
                        .BWidth = IIf(frm.MiniTabs1.PLBypassWidthUnit.SelectedIndex = 0, frm.MiniTabs1.PLBypassWidth.Text, ClsConvert.INtoMM(frm.MiniTabs1.PLBypassWidth.Text))
                    Else
                        .BWidth = 0
                    End If

                    If frm.MiniTabs1.PLSideChk.Checked Then .BPos = BypassPos.Side

                    If frm.MiniTabs1.PLMiddleChk.Checked Then .BPos = BypassPos.Middle
                Else
                    .BWidth = 0
                    .BPos = BypassPos.None
                End If
                .Labseal = frm.MiniTabs1.PLLabSeal.Checked

                .Calculs()

                Dim strX As String = Choose(frm.MiniTabs1.PLSSide.SelectedIndex + 1, "C,D,R,X,L,W", "C,R,X,L,W", "C,D,R,X,L,W", "R,X,L", "R,X,L", "R,X,W", "C,D,R,X,L,W", "R,X,L")
                Dim Values() As String = Split(strX, ",")

                ' After Calculs, the winter weight is replaced by the summer one, so both seasons
                ' report the summer value.
                ClsMilazoWINTER.Weight = ClsMilazoSUMMER.Weight

                ' ErrorPresentW still holds its earlier value here, because this winter result is
                ' stored below. The winter model is therefore drawn only when that earlier flag
                ' was set.
                If frm.ErrorPresentW Then
                    DrawModelNo(.Model)
                    ModelNo = .Model
                    frm.Refresh()
                End If


                If .Err Then
                    frm.ErrorPresentW = True
                    frm.ErrorPresentMsgW = .ErrMsg
                    ClearByError()
                Else
                    frm.MiniTabs1.SeasonLocked = False
                    frm.ErrorPresentW = False
                End If

                ' The Milazo results feed the same array fill as the plate path, using the Milazo
                ' objects of both seasons.
                fillMetricImperialArraysPLATE(ClsMilazoSUMMER, ClsMilazoWINTER)

                ' The second argument is True for the Milazo path and False for the plate path.
                If Not ClsMilazoSUMMER.Err Then ChangeSeason(SelectedType.Plate, True)

            End With

        End If
        ' When both seasons fail, the model number is cleared. Otherwise a Milazo selection takes
        ' the summer Milazo model, since the Milazo branches leave ModelNo unset or set only on a
        ' prior winter error.
        If frm.ErrorPresentS And frm.ErrorPresentW Then
            ' When both seasons fail, the drawn model and ModelNo are cleared and the form is
            ' refreshed.
            DrawModelNo("")
            ModelNo = ""
            frm.Refresh()

        ElseIf frm.MiniTabs1.cboPlateType.SelectedItem = "Milazo" Then
            ModelNo = ClsMilazoSUMMER.Model
        End If


    End Function

End Class
