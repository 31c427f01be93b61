''' <summary>
''' Holds one calculator object for each heat-recovery kind in the winter defrost case. Each Calcul
''' function fills its object from the form controls, runs Calculs, and copies the outcome into the
''' form's winter error flags.
''' </summary>
Public Class ClsDefrost
    ''' <summary>
    ''' These instances are created once and reused on every call, so a property the next call does
    ''' not set keeps its value from the previous run.
    ''' </summary>
    Public ClsWhWINTER_D As New prjClsWheels.ClsWheel
    Public ClsPlateWINTER_D As New prjClsPlate.ClsPlate
    Public ClsMilazoWINTER_D As New prjClsMilazo.ClsMilazo_heatex
    Public ClsPipeWINTER_D As New prjClsHeatPipe.ClsHeatPipe

    Public ClsConvert As New clsConvertion

    ''' <summary>
    ''' Reads the winter inputs for the wheel into ClsWhWINTER_D, runs its calculation, and returns
    ''' that same shared instance whether or not an error was raised.
    ''' </summary>
    Function CalculWheelsDefrost() As prjClsWheels.ClsWheel
        With ClsWhWINTER_D
            .FlagStd = frm.MiniTabs1.genStandardFlow.Checked
            ' Choose is 1-based, hence the +1: unit index 0 takes the text as metres and index 1
            ' converts from feet. Choose evaluates every argument, so each conversion runs on the
            ' text whatever unit is selected.
            .Elevation = Choose(frm.MiniTabs1.genElevationUnit.SelectedIndex + 1, frm.MiniTabs1.genElevation.Text, ClsConvert.FTtoM(frm.MiniTabs1.genElevation.Text)) 'In M
            .T1C = Choose(frm.MiniTabs1.genOADryBulbUnit.SelectedIndex + 1, frm.MiniTabs1.genOADryBulbW.Text, ClsConvert.FtoC(frm.MiniTabs1.genOADryBulbW.Text)) 'In Celcius degree
            .T3C = Choose(frm.MiniTabs1.genRADryBulbUnit.SelectedIndex + 1, frm.MiniTabs1.genRADryBulbW.Text, ClsConvert.FtoC(frm.MiniTabs1.genRADryBulbW.Text)) 'In Celcius degree
            ' Three airflow units are handled: index 0 takes the text as CFM, index 1 converts
            ' from L/s and index 2 from m3/h.
            .cfms = Choose(frm.MiniTabs1.genOAAirflowUnit.SelectedIndex + 1, frm.MiniTabs1.genOAAirFlowW.Text, ClsConvert.LStoCFM(frm.MiniTabs1.genOAAirFlowW.Text), ClsConvert.M3htoCFM(frm.MiniTabs1.genOAAirFlowW.Text)) 'In CFM
            .cfme = Choose(frm.MiniTabs1.genRAAirflowUnit.SelectedIndex + 1, frm.MiniTabs1.genRAAirFlowW.Text, ClsConvert.LStoCFM(frm.MiniTabs1.genRAAirFlowW.Text), ClsConvert.M3htoCFM(frm.MiniTabs1.genRAAirFlowW.Text)) 'In CFM
            ' Desiccant and Corrugation both take the same combo index, so the two always carry
            ' the same number.
            .Desiccant = frm.MiniTabs1.whCorrugation.SelectedIndex 'Corrugation Table Equal Desiccant Type
            .Corrugation = frm.MiniTabs1.whCorrugation.SelectedIndex '1 = 5.5   2 = 6.2   3 = 8.7
            ' IIf evaluates both branches, so INtoMM runs on the text even when index 0 uses it
            ' unconverted.
            .D = IIf(frm.MiniTabs1.whDiameterUnit.SelectedIndex = 0, frm.MiniTabs1.whDiameter.Text, ClsConvert.INtoMM(frm.MiniTabs1.whDiameter.Text)) 'In in
            ' Each static pressure follows its own unit selector. Index 0 takes the text as Pa.
            .SP1 = IIf(frm.MiniTabs1.genT1StaticPressUnits.SelectedIndex = 0, frm.MiniTabs1.whOAStaticPress.Text, ClsConvert.InWGtoPa(frm.MiniTabs1.whOAStaticPress.Text))
            .SP3 = IIf(frm.MiniTabs1.genT3StaticPressUnits.SelectedIndex = 0, frm.MiniTabs1.whRAStaticPress.Text, ClsConvert.InWGtoPa(frm.MiniTabs1.whRAStaticPress.Text))
            .AsPurge = frm.MiniTabs1.whPurge.Checked
            .IsSensible = frm.MiniTabs1.whSensibleOnly.Checked
            .Parallel = frm.MiniTabs1.whParallelFlow.Checked
            .FieldInsta = frm.MiniTabs1.whFieldInsta.Checked
            .EATR_OACF = frm.MiniTabs1.genEATR_OACF.Checked
            .Passive = frm.MiniTabs1.whPassive.Checked 'Passive
            .CheckBoxRPM = frm.MiniTabs1.whCheckBoxRPM.Checked
            ' When the speed box on the second tab is checked, the typed speed is used as is.
            ' Otherwise the speed is derived from the target supply temperature T4.
            If (frm.MiniTabsPlain2.Chk_RPM.Checked = True) Then
                .RPM = frm.MiniTabsPlain2.Def_RPM.Text
            Else
                ' Percent effectiveness from the target temperature, scaled by the flow ratio.
                ' With cfms = cfme = 1000, T1 = -20, T3 = 20 and T4 = 0, the result is (0 - 20) /
                ' (-20 - 20) * 100 = 50. With cfme = 1200 the result becomes 60.
                .SEffecVFD = (.cfme / Math.Min(.cfms, .cfme)) * (Choose((1 + frm.MiniTabsPlain2.cboDefT4Units.SelectedIndex), frm.MiniTabsPlain2.Def_T4.Text, ClsConvert.FtoC(frm.MiniTabsPlain2.Def_T4.Text)) - .T3C) / (.T1C - .T3C) * 100
                If .SEffecVFD / 72 < 1 Then
                    ' Two log curves are evaluated and the slower speed is taken. For E = 50 the
                    ' 72 curve gives -ln(0.3056) * 0.9 ≈ 1.07 and the 78 curve gives -ln(0.3590) *
                    ' 1.4 ≈ 1.43, so RPM ≈ 1.07.
                    .RPM = Math.Min(-Math.Log(1 - .SEffecVFD / 72) * 0.9, -Math.Log(1 - .SEffecVFD / 78) * 1.4)
                Else ' when (.SEffecVFD / 72) >= 1 where "Log" cannot calculated
                    ' From 72 upward the 72 curve would take the log of zero or a negative number,
                    ' so only the 78 curve is used. From 78 upward no speed holds the set point
                    ' back, so the wheel turns at the full 18 rpm.
                    .RPM = IIf(.SEffecVFD < 78, -Math.Log(1 - .SEffecVFD / 78) * 1.4, 18)  'SEffec > 72
                End If
            End If
            ' SelectedItem is assigned directly, so the property receives whatever item the combo
            ' holds.
            .PurgeAngle = frm.MiniTabs1.WhPurgeAngle.SelectedItem
            Dim POext As Double
            ' Standard-atmosphere pressure in Pa for a nonzero elevation. At 1000 m, (1 -
            ' 0.0225577)^5.2559 ≈ 0.887, giving about 89,874 Pa. At zero the formula would also
            ' give 101325, so the branch only skips the power.
            If .Elevation > 0 Or .Elevation < 0 Then
                POext = 101325 * (1 - 2.25577 * (10 ^ -5) * .Elevation) ^ (5.2559)
            Else
                POext = 101325
            End If
            ' Index 0 takes the text as relative humidity. Index 1 treats it as a wet bulb in °C,
            ' and any other index treats it as a wet bulb in °F converted first. WBtoRH gets the
            ' pressure in kPa. The nested IIf evaluates every branch, so WBtoRH is called even
            ' when index 0 is selected.
            .RH1 = IIf(frm.MiniTabs1.genOAHumidityUnit.SelectedIndex = 0, frm.MiniTabs1.genOAHumidityW.Text, IIf(frm.MiniTabs1.genOAHumidityUnit.SelectedIndex = 1, ClsConvert.WBtoRH(.T1C, frm.MiniTabs1.genOAHumidityW.Text, POext / 1000), ClsConvert.WBtoRH(.T1C, ClsConvert.FtoC(frm.MiniTabs1.genOAHumidityW.Text), POext / 1000)))
            .RH3 = IIf(frm.MiniTabs1.genRAHumidityUnit.SelectedIndex = 0, frm.MiniTabs1.genRAHumidityW.Text, IIf(frm.MiniTabs1.genRAHumidityUnit.SelectedIndex = 1, ClsConvert.WBtoRH(.T3C, frm.MiniTabs1.genRAHumidityW.Text, POext / 1000), ClsConvert.WBtoRH(.T3C, ClsConvert.FtoC(frm.MiniTabs1.genRAHumidityW.Text), POext / 1000)))
            ' All inputs, including RH, which depends on T1C, T3C and the elevation set above,
            ' must be in place before Calculs runs.
            .Calculs()
            Dim Model As String = .Model
            ' On error the message is passed to the form and the main form is repainted. On
            ' success the season is unlocked and the error flag is cleared.
            If .Err = True Then
                frm.ErrorPresentW = True
                frm.ErrorPresentMsgW = .ErrMsg
                ClearByError()
            Else
                frm.MiniTabs1.SeasonLocked = False
                frm.ErrorPresentW = False
            End If
        End With
        ' The caller receives the shared field itself, not a copy, so a later call to this method
        ' changes what it holds.
        Return ClsWhWINTER_D
    End Function
    ''' <summary>
    ''' Returns either a ClsPlate or a ClsMilazo depending on plate type, so callers must check which
    ''' one they received.
    ''' </summary>
    Function CalculPlateDefrost()
        ' The same air and pressure inputs as the wheel are read here, except that the plate has
        ' no rotation speed or wheel options.
        With ClsPlateWINTER_D
            .FlagStd = frm.MiniTabs1.genStandardFlow.Checked
            .Elevation = Choose(frm.MiniTabs1.genElevationUnit.SelectedIndex + 1, frm.MiniTabs1.genElevation.Text, ClsConvert.FTtoM(frm.MiniTabs1.genElevation.Text)) 'In M
            .T1C = Choose(frm.MiniTabs1.genOADryBulbUnit.SelectedIndex + 1, frm.MiniTabs1.genOADryBulbW.Text, ClsConvert.FtoC(frm.MiniTabs1.genOADryBulbW.Text)) 'In Celcius degree
            .T3C = Choose(frm.MiniTabs1.genRADryBulbUnit.SelectedIndex + 1, frm.MiniTabs1.genRADryBulbW.Text, ClsConvert.FtoC(frm.MiniTabs1.genRADryBulbW.Text)) 'In Celcius degree
            .cfms = Choose(frm.MiniTabs1.genOAAirflowUnit.SelectedIndex + 1, frm.MiniTabs1.genOAAirFlowW.Text, ClsConvert.LStoCFM(frm.MiniTabs1.genOAAirFlowW.Text), ClsConvert.M3htoCFM(frm.MiniTabs1.genOAAirFlowW.Text)) 'In CFM
            .cfme = Choose(frm.MiniTabs1.genRAAirflowUnit.SelectedIndex + 1, frm.MiniTabs1.genRAAirFlowW.Text, ClsConvert.LStoCFM(frm.MiniTabs1.genRAAirFlowW.Text), ClsConvert.M3htoCFM(frm.MiniTabs1.genRAAirFlowW.Text)) 'In CFM
            .SP1 = IIf(frm.MiniTabs1.genT1StaticPressUnits.SelectedIndex = 0, frm.MiniTabs1.whOAStaticPress.Text, ClsConvert.InWGtoPa(frm.MiniTabs1.whOAStaticPress.Text))
            .SP3 = IIf(frm.MiniTabs1.genT3StaticPressUnits.SelectedIndex = 0, frm.MiniTabs1.whRAStaticPress.Text, ClsConvert.InWGtoPa(frm.MiniTabs1.whRAStaticPress.Text))
            Dim POext As Double
            If .Elevation > 0 Or .Elevation < 0 Then
                POext = 101325 * (1 - 2.25577 * (10 ^ -5) * .Elevation) ^ (5.2559)
            Else
                POext = 101325
            End If
            .RH1 = IIf(frm.MiniTabs1.genOAHumidityUnit.SelectedIndex = 0, frm.MiniTabs1.genOAHumidityW.Text, IIf(frm.MiniTabs1.genOAHumidityUnit.SelectedIndex = 1, ClsConvert.WBtoRH(.T1C, frm.MiniTabs1.genOAHumidityW.Text, POext / 1000), ClsConvert.WBtoRH(.T1C, ClsConvert.FtoC(frm.MiniTabs1.genOAHumidityW.Text), POext / 1000)))
            .RH3 = IIf(frm.MiniTabs1.genRAHumidityUnit.SelectedIndex = 0, frm.MiniTabs1.genRAHumidityW.Text, IIf(frm.MiniTabs1.genRAHumidityUnit.SelectedIndex = 1, ClsConvert.WBtoRH(.T3C, frm.MiniTabs1.genRAHumidityW.Text, POext / 1000), ClsConvert.WBtoRH(.T3C, ClsConvert.FtoC(frm.MiniTabs1.genRAHumidityW.Text), POext / 1000)))

            ' There is no Case Else, so an item not listed leaves PlateType at whatever value it
            ' held from an earlier call.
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
                Case "Milazo F"
                    .PlateType = 7
                Case "IPE6"
                    .PlateType = 8
                Case "IPE6-IP"
                    .PlateType = 9
                Case "IPE6-PM"
                    .PlateType = 10
            End Select

            ' Each plate dimension uses its text unconverted at unit index 0 and converts through
            ' INtoMM for any other index.
            .sides = IIf(frm.MiniTabs1.PLSSideUnit.SelectedIndex = 0, frm.MiniTabs1.PLSSide.Text, ClsConvert.INtoMM(frm.MiniTabs1.PLSSide.Text))
            .sidee = IIf(frm.MiniTabs1.PLESideUnit.SelectedIndex = 0, frm.MiniTabs1.PLESide.Text, ClsConvert.INtoMM(frm.MiniTabs1.PLESide.Text))
            .spacing = IIf(frm.MiniTabs1.PLSpacingUnit.SelectedIndex = 0, frm.MiniTabs1.PLSpacing.Text, ClsConvert.INtoMM(frm.MiniTabs1.PLSpacing.Text))
            .height = IIf(frm.MiniTabs1.PLHeightUnit.SelectedIndex = 0, frm.MiniTabs1.PLHeight.Text, ClsConvert.INtoMM(frm.MiniTabs1.PLHeight.Text))
        End With
        ' PlateTypes 3 and 7 are routed to ClsMilazoWINTER_D instead of the plate calculation.
        If ClsPlateWINTER_D.PlateType <> 3 And ClsPlateWINTER_D.PlateType <> 7 Then 'Not Milazo
            With ClsPlateWINTER_D
                ' Calculs only runs for non-Milazo types, after the type and dimensions are set.
                .Calculs()
                Dim Model As String = .Model
                If .Err = True Then
                    frm.ErrorPresentW = True
                    frm.ErrorPresentMsgW = .ErrMsg
                    ClearByError()
                Else
                    frm.MiniTabs1.SeasonLocked = False
                    frm.ErrorPresentW = False
                End If

            End With
            Return ClsPlateWINTER_D
        Else
            With ClsMilazoWINTER_D
                ' The winter air of the plate object on the Milazo plate of the winter selection.
                .FlagStd = ClsPlateWINTER_D.FlagStd
                .Elevation = ClsPlateWINTER_D.Elevation
                .cfms = ClsPlateWINTER_D.cfms
                .cfme = ClsPlateWINTER_D.cfme
                .T1C = ClsPlateWINTER_D.T1C
                .T3C = ClsPlateWINTER_D.T3C
                .RH1 = ClsPlateWINTER_D.RH1
                .RH3 = ClsPlateWINTER_D.RH3
                ' The static pressures are read again from the form with the same expressions as
                ' above, so they match the plate object's values.
                .SP1 = IIf(frm.MiniTabs1.genT1StaticPressUnits.SelectedIndex = 0, frm.MiniTabs1.whOAStaticPress.Text, ClsConvert.InWGtoPa(frm.MiniTabs1.whOAStaticPress.Text))
                .SP3 = IIf(frm.MiniTabs1.genT3StaticPressUnits.SelectedIndex = 0, frm.MiniTabs1.whRAStaticPress.Text, ClsConvert.InWGtoPa(frm.MiniTabs1.whRAStaticPress.Text))
                ' The Milazo geometry comes from the regular winter Milazo object, not from the
                ' plate dimensions read above. That object must therefore already be filled by the
                ' normal winter calculation for these values to mean anything.
                With frm.ClsCalculs.ClsMilazoWINTER
                    ClsMilazoWINTER_D.spacing = .spacing
                    ClsMilazoWINTER_D.Product = .Product
                    ClsMilazoWINTER_D.sides = .sides
                    ClsMilazoWINTER_D.sidee = .sidee
                    ClsMilazoWINTER_D.height = .height
                    ClsMilazoWINTER_D.Horizontal = .Horizontal
                    ClsMilazoWINTER_D.Coating = .Coating
                    ClsMilazoWINTER_D.BWidth = .BWidth
                    ClsMilazoWINTER_D.BPos = .BPos
                    ClsMilazoWINTER_D.Labseal = .Labseal
                End With
                ' Air inputs and geometry must both be copied before this call, because the Milazo
                ' calculation has no access to the plate object.
                .Calculs()

                Dim Model As String = .Model
                If .Err = True Then
                    frm.ErrorPresentW = True
                    frm.ErrorPresentMsgW = .ErrMsg
                    ClearByError()
                Else
                    frm.MiniTabs1.SeasonLocked = False
                    frm.ErrorPresentW = False
                End If

            End With
            ' Returns the shared Milazo instance. Callers must therefore test its type before
            ' reading plate-specific members.
            Return ClsMilazoWINTER_D
        End If
    End Function

    ''' <summary>
    ''' Only asks the main form to repaint. No field of this class is reset here, so the failed
    ''' object keeps its inputs and its error state.
    ''' </summary>
    Public Sub ClearByError()
        My.Forms.MainForm.Invalidate()
    End Sub


End Class
