' Reads the heat-pipe coil form, converts each entry to the units the pipe calculators take, and
' runs the summer calculator and then the winter one. Straight coils read their inputs from the
' general and HP controls. U-shaped coils read them from the US controls, skip the winter pass and
' lock the season selector instead. Each pass calls Calculs, then draws and stores the model
' number and sets that season's error flag on the form. After both passes the metric/imperial
' arrays are filled, and the season view is switched only when summer finished without error.
Imports System.Data.OleDb
Imports prjClsHeatPipe
Imports sharpPDF.Enumerables
Imports sharpPDF
Imports Microsoft.Reporting.WinForms
Imports MelneLin.clsInterClass

Partial Public Class clsInterClass

    ''' <summary>
    ''' Runs the summer calculation, then the winter one for straight coils only, from the form's
    ''' entries. Each season sits in its own Try, whose Catch sets that season's error flag and
    ''' message, so an exception in summer is reported and winter still runs.
    ''' </summary>
    Public Function CalculPipes(Ushaped As Boolean) As Boolean


        ' Called before any field is assigned. The U-shaped branch below leaves DP, Vert, lengthe
        ' and lengths unset, so those keep whatever value the calculator holds after this call.
        ClearClasses()
        'Summer
        Try
            With ClsPipeSUMMER
                Dim P As Double

                ' False selects the straight-coil controls (gen, wh and HP prefixes); True selects
                ' the U-shaped controls (US prefix).
                If Ushaped = False Then


                    ' EATR_OACF is assigned only on the straight-coil path here and in winter, so
                    ' a U-shaped run leaves its previous value in place.
                    EATR_OACF = frm.MiniTabs1.genEATR_OACF.Checked
                    .FlagStd = frm.MiniTabs1.genStandardFlow.Checked
                    ' Choose picks by 1-based position, so unit index 0 takes the text as metres
                    ' and index 1 converts feet. Choose and IIf evaluate every argument, so the
                    ' conversion runs even when the raw text is picked; text that won't convert
                    ' throws, and the Catch below marks a summer error. An index of -1 makes
                    ' Choose return Nothing.
                    .Elevation = Choose(frm.MiniTabs1.genElevationUnit.SelectedIndex + 1, frm.MiniTabs1.genElevation.Text, ClsConvert.FTtoM(frm.MiniTabs1.genElevation.Text))
                    ' Barometric pressure in pascals from elevation in metres; any nonzero
                    ' elevation, negative included, uses the formula and zero uses sea level.
                    ' Example: 1000 m gives 101325 × 0.97744^5.2559 ≈ 89,875 Pa, passed to WBtoRH
                    ' as about 89.9 kPa.
                    If .Elevation > 0 Or .Elevation < 0 Then
                        P = 101325.0 * (1 - (2.25577 / 100000.0) * .Elevation) ^ 5.2559
                    Else
                        P = 101325.0
                    End If
                    .T1C = Choose(frm.MiniTabs1.genOADryBulbUnit.SelectedIndex + 1, frm.MiniTabs1.genOADryBulbS.Text, ClsConvert.FtoC(frm.MiniTabs1.genOADryBulbS.Text))
                    .T3C = Choose(frm.MiniTabs1.genRADryBulbUnit.SelectedIndex + 1, frm.MiniTabs1.genRADryBulbS.Text, ClsConvert.FtoC(frm.MiniTabs1.genRADryBulbS.Text))
                    ' Airflow is normalised to CFM: index 0 takes the text as CFM, index 1
                    ' converts from L/s and index 2 converts from m³/h.
                    .cfms = Choose(frm.MiniTabs1.genOAAirflowUnit.SelectedIndex + 1, frm.MiniTabs1.genOAAirFlowS.Text, ClsConvert.LStoCFM(frm.MiniTabs1.genOAAirFlowS.Text), ClsConvert.M3htoCFM(frm.MiniTabs1.genOAAirFlowS.Text))
                    .cfme = Choose(frm.MiniTabs1.genRAAirflowUnit.SelectedIndex + 1, frm.MiniTabs1.genRAAirFlowS.Text, ClsConvert.LStoCFM(frm.MiniTabs1.genRAAirFlowS.Text), ClsConvert.M3htoCFM(frm.MiniTabs1.genRAAirFlowS.Text))

                    ' Static-pressure index 0 takes the text as pascals; any other index converts
                    ' from inches of water gauge.
                    .SP1 = IIf(frm.MiniTabs1.genT1StaticPressUnits.SelectedIndex = 0, frm.MiniTabs1.whOAStaticPress.Text, ClsConvert.InWGtoPa(frm.MiniTabs1.whOAStaticPress.Text))
                    .SP3 = IIf(frm.MiniTabs1.genT3StaticPressUnits.SelectedIndex = 0, frm.MiniTabs1.whRAStaticPress.Text, ClsConvert.InWGtoPa(frm.MiniTabs1.whRAStaticPress.Text))

                    ' Index 0 takes relative humidity as typed. Index 1 treats the text as a wet
                    ' bulb in °C and converts it to RH against the dry bulb and P in kPa. Any
                    ' other index converts a Fahrenheit wet bulb to °C first. T1C must be set
                    ' before this line because the conversion reads it.
                    .RH1 = IIf(frm.MiniTabs1.genOAHumidityUnit.SelectedIndex = 0, frm.MiniTabs1.genOAHumidityS.Text, IIf(frm.MiniTabs1.genOAHumidityUnit.SelectedIndex = 1, ClsConvert.WBtoRH(.T1C, frm.MiniTabs1.genOAHumidityS.Text, P / 1000.0), ClsConvert.WBtoRH(.T1C, ClsConvert.FtoC(frm.MiniTabs1.genOAHumidityS.Text), P / 1000.0)))
                    .RH3 = IIf(frm.MiniTabs1.genRAHumidityUnit.SelectedIndex = 0, frm.MiniTabs1.genRAHumidityS.Text, IIf(frm.MiniTabs1.genRAHumidityUnit.SelectedIndex = 1, ClsConvert.WBtoRH(.T3C, frm.MiniTabs1.genRAHumidityS.Text, P / 1000.0), ClsConvert.WBtoRH(.T3C, ClsConvert.FtoC(frm.MiniTabs1.genRAHumidityS.Text), P / 1000.0)))

                    .TiltAngle = frm.MiniTabs1.HPTiltAngle.Text
                    ' The symmetric fin lengths share the main fin-length unit selector; index 0
                    ' keeps millimetres, any other index converts from inches.
                    .lengthe = IIf(frm.MiniTabs1.HPFinslengthUnit.SelectedIndex = 0, frm.MiniTabs1.HPSymElength.Text, ClsConvert.INtoMM(frm.MiniTabs1.HPSymElength.Text))
                    .lengths = IIf(frm.MiniTabs1.HPFinslengthUnit.SelectedIndex = 0, frm.MiniTabs1.HPSymSlength.Text, ClsConvert.INtoMM(frm.MiniTabs1.HPSymSlength.Text))

                    .DP = frm.MiniTabs1.HPDP.Checked
                    .Vert = frm.MiniTabs1.HPVert.Checked
                Else

                    .FlagStd = frm.MiniTabs1.USStdFlow.Checked
                    .Elevation = Choose(frm.MiniTabs1.USElevationUnit.SelectedIndex + 1, frm.MiniTabs1.USElevation.Text, ClsConvert.FTtoM(frm.MiniTabs1.USElevation.Text))
                    If .Elevation > 0 Or .Elevation < 0 Then
                        P = 101325.0 * (1 - (2.25577 / 100000.0) * .Elevation) ^ 5.2559
                    Else
                        P = 101325.0
                    End If
                    .T1C = Choose(frm.MiniTabs1.USOADryBulbUnit.SelectedIndex + 1, frm.MiniTabs1.USOADryBulb.Text, ClsConvert.FtoC(frm.MiniTabs1.USOADryBulb.Text))
                    .T3C = Choose(frm.MiniTabs1.USRADryBulbUnit.SelectedIndex + 1, frm.MiniTabs1.USRADryBulb.Text, ClsConvert.FtoC(frm.MiniTabs1.USRADryBulb.Text))
                    .cfms = Choose(frm.MiniTabs1.USOAAirflowUnit.SelectedIndex + 1, frm.MiniTabs1.USOAAirFlow.Text, ClsConvert.LStoCFM(frm.MiniTabs1.USOAAirFlow.Text), ClsConvert.M3htoCFM(frm.MiniTabs1.USOAAirFlow.Text))
                    .cfme = Choose(frm.MiniTabs1.USRAAirflowUnit.SelectedIndex + 1, frm.MiniTabs1.USRAAirFlow.Text, ClsConvert.LStoCFM(frm.MiniTabs1.USRAAirFlow.Text), ClsConvert.M3htoCFM(frm.MiniTabs1.USRAAirFlow.Text))

                    ' U-shaped coils take no static-pressure input, so both pressures are forced
                    ' to zero here and the tilt angle further down.
                    .SP1 = 0
                    .SP3 = 0

                    .RH1 = IIf(frm.MiniTabs1.USOAHumidityUnit.SelectedIndex = 0, frm.MiniTabs1.USOAHumidity.Text, IIf(frm.MiniTabs1.USOAHumidityUnit.SelectedIndex = 1, ClsConvert.WBtoRH(.T1C, frm.MiniTabs1.USOAHumidity.Text, P / 1000.0), ClsConvert.WBtoRH(.T1C, ClsConvert.FtoC(frm.MiniTabs1.USOAHumidity.Text), P / 1000.0)))
                    .RH3 = IIf(frm.MiniTabs1.USRAHumidityUnit.SelectedIndex = 0, frm.MiniTabs1.USRAHumidity.Text, IIf(frm.MiniTabs1.USRAHumidityUnit.SelectedIndex = 1, ClsConvert.WBtoRH(.T3C, frm.MiniTabs1.USRAHumidity.Text, P / 1000.0), ClsConvert.WBtoRH(.T3C, ClsConvert.FtoC(frm.MiniTabs1.USRAHumidity.Text), P / 1000.0)))

                    ' Coil spacing is read only for U-shaped coils, kept in mm for index 0 or
                    ' converted from inches otherwise.
                    .DistCoil = IIf(frm.MiniTabs1.USSpaceBetweenUnit.SelectedIndex = 0, frm.MiniTabs1.USSpaceBetween.Text, ClsConvert.INtoMM(frm.MiniTabs1.USSpaceBetween.Text))

                    .TiltAngle = 0

                End If
                ' U-shaped coils are always parallel and symmetric; straight coils read both
                ' settings from their checkboxes.
                .Parallel = IIf(Ushaped = True, True, frm.MiniTabs1.HPParallel.Checked)
                .Ushaped = Ushaped
                .TubeFace = IIf(Ushaped, frm.MiniTabs1.USTubeFace.Text, frm.MiniTabs1.HPTubeFace.Text)
                If Ushaped Then
                    .length = IIf(frm.MiniTabs1.USFinslengthUnit.SelectedIndex = 0, frm.MiniTabs1.USFinslength.Text, ClsConvert.INtoMM(frm.MiniTabs1.USFinslength.Text))
                Else
                    .length = IIf(frm.MiniTabs1.HPFinslengthUnit.SelectedIndex = 0, frm.MiniTabs1.HPFinslength.Text, ClsConvert.INtoMM(frm.MiniTabs1.HPFinslength.Text))
                End If
                .Row = IIf(Ushaped, frm.MiniTabs1.USRows.Value, frm.MiniTabs1.HPRows.Value)
                .fpi = IIf(Ushaped, frm.MiniTabs1.USFinsIn.SelectedItem, frm.MiniTabs1.HPFinsIn.SelectedItem)
                .Sym = IIf(Ushaped = True, True, frm.MiniTabs1.HPSym.Checked)
                ' For U-shaped coils one coating checkbox sets both CoatingES and CoatingSS.
                .CoatingES = IIf(Ushaped = True, frm.MiniTabs1.USCoating.Checked, frm.MiniTabs1.HPCoatingES.Checked)
                .CoatingSS = IIf(Ushaped = True, frm.MiniTabs1.USCoating.Checked, frm.MiniTabs1.HPCoatingSS.Checked)
                .CoatingStainless = IIf(Ushaped = True, frm.MiniTabs1.USStainlessFrame.Checked, frm.MiniTabs1.HPStainlessFrame.Checked)
                ' Calculs must run after every input above is assigned; Model, Err and ErrMsg are
                ' read only after it returns.
                .Calculs()
                DrawModelNo(.Model)
                ModelNo = .Model
                ' A calculation error raises the form's summer error flag and calls ClearByError;
                ' success unlocks the season selector and clears the summer flag.
                If .Err Then
                    frm.ErrorPresentS = True
                    frm.ErrorPresentMsgS = .ErrMsg
                    ClearByError()
                Else
                    frm.MiniTabs1.SeasonLocked = False
                    frm.ErrorPresentS = False
                End If


            End With
        Catch ex As Exception
            ' Exceptions from input conversion or from Calculs land here. ClearByError is not
            ' called on this path, and winter still runs.
            frm.ErrorPresentS = True
            frm.ErrorPresentMsgS = ex.Message
        End Try


        'Winter
        Try
            ' Winter is calculated only for straight coils; the U-shaped path goes to the Else
            ' branch and locks the season selector.
            If Not Ushaped Then
                With ClsPipeWINTER
                    EATR_OACF = frm.MiniTabs1.genEATR_OACF.Checked
                    .FlagStd = frm.MiniTabs1.genStandardFlow.Checked
                    ' The conversions match summer, but temperatures, airflows and humidities come
                    ' from the winter (W) fields, while elevation, tilt, fin lengths and static
                    ' pressures share the summer inputs.
                    .Elevation = Choose(frm.MiniTabs1.genElevationUnit.SelectedIndex + 1, frm.MiniTabs1.genElevation.Text, ClsConvert.FTtoM(frm.MiniTabs1.genElevation.Text))
                    .T1C = Choose(frm.MiniTabs1.genOADryBulbUnit.SelectedIndex + 1, frm.MiniTabs1.genOADryBulbW.Text, ClsConvert.FtoC(frm.MiniTabs1.genOADryBulbW.Text))
                    .T3C = Choose(frm.MiniTabs1.genRADryBulbUnit.SelectedIndex + 1, frm.MiniTabs1.genRADryBulbW.Text, ClsConvert.FtoC(frm.MiniTabs1.genRADryBulbW.Text))
                    .cfms = Choose(frm.MiniTabs1.genOAAirflowUnit.SelectedIndex + 1, frm.MiniTabs1.genOAAirFlowW.Text, ClsConvert.LStoCFM(frm.MiniTabs1.genOAAirFlowW.Text), ClsConvert.M3htoCFM(frm.MiniTabs1.genOAAirFlowW.Text))
                    .cfme = Choose(frm.MiniTabs1.genRAAirflowUnit.SelectedIndex + 1, frm.MiniTabs1.genRAAirFlowW.Text, ClsConvert.LStoCFM(frm.MiniTabs1.genRAAirFlowW.Text), ClsConvert.M3htoCFM(frm.MiniTabs1.genRAAirFlowW.Text))
                    .TiltAngle = frm.MiniTabs1.HPTiltAngle.Text
                    .lengthe = IIf(frm.MiniTabs1.HPFinslengthUnit.SelectedIndex = 0, frm.MiniTabs1.HPSymElength.Text, ClsConvert.INtoMM(frm.MiniTabs1.HPSymElength.Text))
                    .lengths = IIf(frm.MiniTabs1.HPFinslengthUnit.SelectedIndex = 0, frm.MiniTabs1.HPSymSlength.Text, ClsConvert.INtoMM(frm.MiniTabs1.HPSymSlength.Text))

                    .SP1 = IIf(frm.MiniTabs1.genT1StaticPressUnits.SelectedIndex = 0, frm.MiniTabs1.whOAStaticPress.Text, ClsConvert.InWGtoPa(frm.MiniTabs1.whOAStaticPress.Text))
                    .SP3 = IIf(frm.MiniTabs1.genT3StaticPressUnits.SelectedIndex = 0, frm.MiniTabs1.whRAStaticPress.Text, ClsConvert.InWGtoPa(frm.MiniTabs1.whRAStaticPress.Text))

                    ' P is recomputed because the summer P is local to its own block, and it must
                    ' be set before RH1 and RH3 below.
                    Dim P As Double
                    If .Elevation > 0 Or .Elevation < 0 Then
                        P = 101325.0 * (1 - (2.25577 / 100000.0) * .Elevation) ^ 5.2559
                    Else
                        P = 101325.0
                    End If

                    .RH1 = IIf(frm.MiniTabs1.genOAHumidityUnit.SelectedIndex = 0, frm.MiniTabs1.genOAHumidityW.Text, IIf(frm.MiniTabs1.genOAHumidityUnit.SelectedIndex = 1, ClsConvert.WBtoRH(.T1C, frm.MiniTabs1.genOAHumidityW.Text, P / 1000.0), ClsConvert.WBtoRH(.T1C, ClsConvert.FtoC(frm.MiniTabs1.genOAHumidityW.Text), P / 1000.0)))
                    .RH3 = IIf(frm.MiniTabs1.genRAHumidityUnit.SelectedIndex = 0, frm.MiniTabs1.genRAHumidityW.Text, IIf(frm.MiniTabs1.genRAHumidityUnit.SelectedIndex = 1, ClsConvert.WBtoRH(.T3C, frm.MiniTabs1.genRAHumidityW.Text, P / 1000.0), ClsConvert.WBtoRH(.T3C, ClsConvert.FtoC(frm.MiniTabs1.genRAHumidityW.Text), P / 1000.0)))


                    ' Ushaped is always False inside this branch, so each of these IIf tests takes
                    ' the straight-coil controls.
                    .Parallel = IIf(Ushaped = True, True, frm.MiniTabs1.HPParallel.Checked)
                    .Ushaped = Ushaped
                    .TubeFace = IIf(Ushaped, frm.MiniTabs1.USTubeFace.Text, frm.MiniTabs1.HPTubeFace.Text)
                    If Ushaped Then
                        .length = IIf(frm.MiniTabs1.USFinslengthUnit.SelectedIndex = 0, frm.MiniTabs1.USFinslength.Text, ClsConvert.INtoMM(frm.MiniTabs1.USFinslength.Text))
                    Else
                        .length = IIf(frm.MiniTabs1.HPFinslengthUnit.SelectedIndex = 0, frm.MiniTabs1.HPFinslength.Text, ClsConvert.INtoMM(frm.MiniTabs1.HPFinslength.Text))
                    End If
                    .Row = IIf(Ushaped, frm.MiniTabs1.USRows.Value, frm.MiniTabs1.HPRows.Value)
                    .fpi = IIf(Ushaped, frm.MiniTabs1.USFinsIn.SelectedItem, frm.MiniTabs1.HPFinsIn.SelectedItem)
                    .Sym = IIf(Ushaped = True, True, frm.MiniTabs1.HPSym.Checked)
                    ' Coatings, DP and Vert come straight from the HP controls, matching the
                    ' straight-coil summer inputs.
                    .CoatingES = frm.MiniTabs1.HPCoatingES.Checked
                    .CoatingSS = frm.MiniTabs1.HPCoatingSS.Checked
                    .CoatingStainless = frm.MiniTabs1.HPStainlessFrame.Checked
                    .DP = frm.MiniTabs1.HPDP.Checked

                    .Vert = frm.MiniTabs1.HPVert.Checked

                    .Calculs()


                    DrawModelNo(.Model)
                    ' ModelNo is overwritten here, so after a straight-coil run it holds the
                    ' winter model rather than the summer one.
                    ModelNo = .Model
                    If .Err Then
                        frm.ErrorPresentW = True
                        frm.ErrorPresentMsgW = .ErrMsg
                        ClearByError()
                    Else
                        frm.MiniTabs1.SeasonLocked = False
                        frm.ErrorPresentW = False
                    End If


                End With
            Else
                ' With no winter pass, the season selector is locked.
                frm.MiniTabs1.SeasonLocked = True
            End If

            ' Runs once after both passes, whatever their error state; an exception here or in
            ' ChangeSeason is reported as a winter error.
            fillMetricImperialArraysPipe()

            ' The season view changes only when the summer calculator reports no error, whatever
            ' the winter result.
            If Not ClsPipeSUMMER.Err Then
                Call ChangeSeason(SelectedType.Pipe, False)
            End If
        Catch ex As Exception
            frm.ErrorPresentW = True
            frm.ErrorPresentMsgW = ex.Message
        End Try
    End Function

End Class
