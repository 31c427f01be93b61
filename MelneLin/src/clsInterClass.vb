' Holds the summer, winter and winter-defrost calculation objects for each exchanger type, along
' with shared unit, price and model state, and runs the wheel calculation from the form inputs.
' CalculWheels first resets the objects. It then reads each value from frm.MiniTabs1, converts it
' to the units the wheel object takes (°C, m, mm, Pa, cfm, RH), and runs the summer wheel and then
' the winter wheel. Each run's model number and error state are written back to the form. A
' defrost pass follows for a non-passive winter wheel, then the metric and imperial result arrays
' are filled, and the season view switches to the wheel only when neither season failed.
Imports Microsoft.VisualBasic.FileIO
Imports System.ComponentModel
Imports System.Data.SqlClient
Imports System

Partial Public Class clsInterClass

    ''' <summary>
    ''' Each exchanger type has one object per season plus one for winter defrost; CalculWheels
    ''' fills only the three wheel objects.
    ''' </summary>
    Public ClsWhSUMMER As New prjClsWheels.ClsWheel
    Public ClsWhWINTER As New prjClsWheels.ClsWheel
    Public ClsWhWINTER_Defrost As New prjClsWheels.ClsWheel

    Public ClsPipeSUMMER As New prjClsHeatPipe.ClsHeatPipe
    Public ClsPipeWINTER As New prjClsHeatPipe.ClsHeatPipe
    Public ClsPipeWINTER_Defrost As New prjClsHeatPipe.ClsHeatPipe

    Public ClsUShapedSUMMER As New prjClsHeatPipe.ClsHeatPipe
    Public ClsUShapedWINTER As New prjClsHeatPipe.ClsHeatPipe
    Public ClsUShapedWINTER_Defrost As New prjClsHeatPipe.ClsHeatPipe

    Public ClsPlateSUMMER As New prjClsPlate.ClsPlate
    Public ClsPlateWINTER As New prjClsPlate.ClsPlate
    Public ClsPlateWINTER_Defrost As New prjClsPlate.ClsPlate

    Public ClsMilazoSUMMER As New prjClsMilazo.ClsMilazo_heatex
    Public ClsMilazoWINTER As New prjClsMilazo.ClsMilazo_heatex
    Public ClsMilazoWINTER_Defrost As New prjClsMilazo.ClsMilazo_heatex

    Public PriceUnHX1 As String = "$ US"
    Public PriceHX1 As Single = 0
    Public PriceUnHX2 As String = "$ US"
    Public PriceHX2 As Single = 0
    Public ModelNo As String = ""
    Public SelectedTab As Integer

    Public Defrost As Boolean = False
    Public DefrostWinter As Boolean = False
    Public VarSeason As Integer = 1
    Public EATR_OACF As Boolean = False
    'metirc && imperial

    Public MetricsUnits() As String = {"cfm", "°C DB", "°C WB", "% RH", "g/kg", "kJ/kg", "Pa", "m/sec", "Kg", "l/min", "kW"}
    ''' <summary>
    ''' Paired with MetricsUnits by index, eleven labels each, so the same position names the same
    ''' quantity in either system; airflow is labelled cfm in both.
    ''' </summary>
    Public ImperialUnits() As String = {"cfm", "°F DB", "°F WB", "% RH", "gr/lb", "Btu/lb", "in wg", "fpm", "lbs", "US gpm", "Btu/hr"}
    Public ClsConvert As New clsConvertion
    ''' <summary>
    ''' Results start out shown in imperial units.
    ''' </summary>
    Public VarUnit As UnitType = UnitType.Imperial

#Region "Classes Functions"

#Region "Wheel"
    ''' <summary>
    ''' Builds a resource manager over MainForm's resources on every call and returns the named
    ''' string; GetString returns Nothing when no resource has that name.
    ''' </summary>
    Private Function GetRes(ByVal ResName As String) As String
        Dim rm As New System.ComponentModel.ComponentResourceManager(GetType(MainForm))
        Return CType(rm.GetString(ResName), String)
    End Function
    ''' <summary>
    ''' Only these seven objects are replaced. The U-shaped and Milazo objects, and the pipe and
    ''' plate defrost objects, keep their earlier state.
    ''' </summary>
    Private Sub ClearClasses()
        ClsWhSUMMER = New prjClsWheels.ClsWheel
        ClsWhWINTER = New prjClsWheels.ClsWheel
        ClsWhWINTER_Defrost = New prjClsWheels.ClsWheel
        ClsPipeSUMMER = New prjClsHeatPipe.ClsHeatPipe
        ClsPipeWINTER = New prjClsHeatPipe.ClsHeatPipe
        ClsPlateSUMMER = New prjClsPlate.ClsPlate
        ClsPlateWINTER = New prjClsPlate.ClsPlate
    End Sub
    Public Function CalculWheels() As Boolean
        ' Fresh objects are made first so that no input or result from an earlier run carries into
        ' this one.
        ClearClasses()
        EATR_OACF = frm.MiniTabs1.genEATR_OACF.Checked
        With ClsWhSUMMER
            .FlagStd = frm.MiniTabs1.genStandardFlow.Checked
            ' Choose picks by SelectedIndex + 1, so index 0 takes the text as metres and index 1
            ' converts it from feet. Choose and IIf evaluate every argument, so each text must
            ' parse as a number whatever unit is selected.
            .Elevation = Choose(frm.MiniTabs1.genElevationUnit.SelectedIndex + 1, frm.MiniTabs1.genElevation.Text, _
                                ClsConvert.FTtoM(CType(frm.MiniTabs1.genElevation.Text, Double)))
            .T1C = Choose(frm.MiniTabs1.genOADryBulbUnit.SelectedIndex + 1, frm.MiniTabs1.genOADryBulbS.Text, _
                          ClsConvert.FtoC(CType(frm.MiniTabs1.genOADryBulbS.Text, Double)))
            .T3C = Choose(frm.MiniTabs1.genRADryBulbUnit.SelectedIndex + 1, frm.MiniTabs1.genRADryBulbS.Text, _
                          ClsConvert.FtoC(CType(frm.MiniTabs1.genRADryBulbS.Text, Double)))
            ' Index 0 takes cfm as typed, 1 converts from L/s and 2 from m³/h; the wheel always
            ' receives cfm.
            .cfms = Choose(frm.MiniTabs1.genOAAirflowUnit.SelectedIndex + 1, frm.MiniTabs1.genOAAirFlowS.Text, _
                           ClsConvert.LStoCFM(CType(frm.MiniTabs1.genOAAirFlowS.Text, Double)), ClsConvert.M3htoCFM(CType(frm.MiniTabs1.genOAAirFlowS.Text, Double)))
            .cfme = Choose(frm.MiniTabs1.genRAAirflowUnit.SelectedIndex + 1, frm.MiniTabs1.genRAAirFlowS.Text, _
                           ClsConvert.LStoCFM(CType(frm.MiniTabs1.genRAAirFlowS.Text, Double)), ClsConvert.M3htoCFM(CType(frm.MiniTabs1.genRAAirFlowS.Text, Double)))
            ' Sensible-only sets the desiccant value to -1; otherwise it is 0.
            .Desiccant = CType(IIf(frm.MiniTabs1.whSensibleOnly.Checked = True, -1, 0), prjClsWheels.ClsWheel.DesiccantType)
            ' The position in the corrugation list is itself passed as the value.
            .Corrugation = CType(frm.MiniTabs1.whCorrugation.SelectedIndex, Double)
            ' Index 0 keeps the diameter in mm; any other index treats it as inches and converts
            ' it to mm.
            .D = CType(IIf(CType(frm.MiniTabs1.whDiameterUnit.SelectedIndex, Integer) = 0, frm.MiniTabs1.whDiameter.Text, ClsConvert.INtoMM(CType(frm.MiniTabs1.whDiameter.Text, Double))), Double)
            ' SP1 follows genT1StaticPressUnits and SP3 genT3StaticPressUnits. Index 0 is Pa, and
            ' any other index is treated as in wg and converted to Pa.
            .SP1 = CType(IIf(CType(frm.MiniTabs1.genT1StaticPressUnits.SelectedIndex, Integer) = 0, frm.MiniTabs1.whOAStaticPress.Text, ClsConvert.InWGtoPa(CType(frm.MiniTabs1.whOAStaticPress.Text, Double))), Double)
            .SP3 = CType(IIf(CType(frm.MiniTabs1.genT3StaticPressUnits.SelectedIndex, Integer) = 0, frm.MiniTabs1.whRAStaticPress.Text, ClsConvert.InWGtoPa(CType(frm.MiniTabs1.whRAStaticPress.Text, Double))), Double)
            .AsPurge = frm.MiniTabs1.whPurge.Checked
            .IsSensible = frm.MiniTabs1.whSensibleOnly.Checked
            .Passive = frm.MiniTabs1.whPassive.Checked
            .CheckBoxRPM = frm.MiniTabs1.whCheckBoxRPM.Checked
            .Parallel = frm.MiniTabs1.whParallelFlow.Checked
            .FieldInsta = frm.MiniTabs1.whFieldInsta.Checked
            .EATR_OACF = EATR_OACF
            If .CheckBoxRPM = True Then
                .RPM = CType(frm.MiniTabs1.WhRPM.Text, Double)
            Else
                ' When the RPM box is unchecked, speed is fixed at 18 and the WhRPM text is
                ' ignored.
                .RPM = 18
            End If
            ' With no item selected, CType of Nothing gives a purge angle of 0.
            .PurgeAngle = CType(frm.MiniTabs1.WhPurgeAngle.SelectedItem, Integer)
            Dim PAtm As Double
            ' Pressure comes from elevation in metres. At 1000 m, 1 - 0.0000225577 * 1000 =
            ' 0.97744, which raised to 5.2559 is about 0.887, so PAtm is about 89,870 Pa. Zero
            ' elevation skips the power and uses sea level, which the formula would also give.
            If .Elevation > 0 Or .Elevation < 0 Then
                PAtm = 101325 * ((1 - 0.0000225577 * .Elevation) ^ 5.2559)
            Else
                PAtm = 101325
            End If
            ' Index 0 takes RH as typed. Index 1 is a wet bulb in °C and index 2 a wet bulb in °F,
            ' which is converted first. Both wet-bulb cases are turned into RH using the dry bulb
            ' and the pressure in kPa, so T1C must be set before RH1 and T3C before RH3.
            .RH1 = CType(IIf(frm.MiniTabs1.genOAHumidityUnit.SelectedIndex = 0, frm.MiniTabs1.genOAHumidityS.Text, _
                             IIf(frm.MiniTabs1.genOAHumidityUnit.SelectedIndex = 1, ClsConvert.WBtoRH(.T1C, CType(frm.MiniTabs1.genOAHumidityS.Text, Double), PAtm / 1000), ClsConvert.WBtoRH(.T1C, ClsConvert.FtoC(CType(frm.MiniTabs1.genOAHumidityS.Text, Double)), PAtm / 1000))), Double)
            .RH3 = CType(IIf(frm.MiniTabs1.genRAHumidityUnit.SelectedIndex = 0, frm.MiniTabs1.genRAHumidityS.Text, _
                            IIf(frm.MiniTabs1.genRAHumidityUnit.SelectedIndex = 1, ClsConvert.WBtoRH(.T3C, CType(frm.MiniTabs1.genRAHumidityS.Text, Double), PAtm / 1000), ClsConvert.WBtoRH(.T3C, ClsConvert.FtoC(CType(frm.MiniTabs1.genRAHumidityS.Text, Double)), PAtm / 1000))), Double)
            ' Calculs runs only after every input above is set; Model, Err and ErrMsg are read
            ' from its result.
            .Calculs()
            DrawModelNo(.Model)
            ' The winter run below overwrites ModelNo, so after both runs it holds the winter
            ' model.
            ModelNo = .Model
            If .Err = True Then
                ' A summer error is recorded in the S flags before ClearByError runs; the winter
                ' run still goes ahead.
                frm.ErrorPresentS = True
                frm.ErrorPresentMsgS = .ErrMsg
                ClearByError()
            Else
                frm.ErrorPresentS = False
            End If
        End With
        ' Winter repeats the summer mapping but reads the W fields for dry bulb, airflow and
        ' humidity. Elevation, diameter, pressures, RPM and options come from the same controls as
        ' summer.
        With ClsWhWINTER
            .FlagStd = frm.MiniTabs1.genStandardFlow.Checked
            .Elevation = Choose(frm.MiniTabs1.genElevationUnit.SelectedIndex + 1, frm.MiniTabs1.genElevation.Text, _
                                ClsConvert.FTtoM(CType(frm.MiniTabs1.genElevation.Text, Double)))
            .T1C = Choose(frm.MiniTabs1.genOADryBulbUnit.SelectedIndex + 1, frm.MiniTabs1.genOADryBulbW.Text, _
                          ClsConvert.FtoC(CType(frm.MiniTabs1.genOADryBulbW.Text, Double)))
            .T3C = Choose(frm.MiniTabs1.genRADryBulbUnit.SelectedIndex + 1, frm.MiniTabs1.genRADryBulbW.Text, _
                          ClsConvert.FtoC(CType(frm.MiniTabs1.genRADryBulbW.Text, Double)))
            .cfms = Choose(frm.MiniTabs1.genOAAirflowUnit.SelectedIndex + 1, frm.MiniTabs1.genOAAirFlowW.Text, _
                           ClsConvert.LStoCFM(CType(frm.MiniTabs1.genOAAirFlowW.Text, Double)), ClsConvert.M3htoCFM(CType(frm.MiniTabs1.genOAAirFlowW.Text, Double)))
            .cfme = Choose(frm.MiniTabs1.genRAAirflowUnit.SelectedIndex + 1, frm.MiniTabs1.genRAAirFlowW.Text, _
                           ClsConvert.LStoCFM(CType(frm.MiniTabs1.genRAAirFlowW.Text, Double)), ClsConvert.M3htoCFM(CType(frm.MiniTabs1.genRAAirFlowW.Text, Double)))
            .Desiccant = CType(IIf(frm.MiniTabs1.whSensibleOnly.Checked = True, -1, 0), prjClsWheels.ClsWheel.DesiccantType)
            .Corrugation = CType(frm.MiniTabs1.whCorrugation.SelectedIndex, Double)
            .D = CType(IIf(CType(frm.MiniTabs1.whDiameterUnit.SelectedIndex, Integer) = 0, frm.MiniTabs1.whDiameter.Text, ClsConvert.INtoMM(CType(frm.MiniTabs1.whDiameter.Text, Double))), Double)
            .SP1 = CType(IIf(CType(frm.MiniTabs1.genT1StaticPressUnits.SelectedIndex, Integer) = 0, frm.MiniTabs1.whOAStaticPress.Text, ClsConvert.InWGtoPa(CType(frm.MiniTabs1.whOAStaticPress.Text, Double))), Double)
            .SP3 = CType(IIf(CType(frm.MiniTabs1.genT3StaticPressUnits.SelectedIndex, Integer) = 0, frm.MiniTabs1.whRAStaticPress.Text, ClsConvert.InWGtoPa(CType(frm.MiniTabs1.whRAStaticPress.Text, Double))), Double)
            .AsPurge = frm.MiniTabs1.whPurge.Checked
            .IsSensible = frm.MiniTabs1.whSensibleOnly.Checked
            .Passive = frm.MiniTabs1.whPassive.Checked
            .CheckBoxRPM = frm.MiniTabs1.whCheckBoxRPM.Checked
            .Parallel = frm.MiniTabs1.whParallelFlow.Checked
            .FieldInsta = frm.MiniTabs1.whFieldInsta.Checked
            .EATR_OACF = EATR_OACF
            If .CheckBoxRPM = True Then
                .RPM = CType(frm.MiniTabs1.WhRPM.Text, Double)
            Else
                .RPM = 18
            End If
            .PurgeAngle = CType(frm.MiniTabs1.WhPurgeAngle.SelectedItem, Integer)
            Dim PAtm As Double
            If .Elevation > 0 Or .Elevation < 0 Then
                PAtm = 101325 * ((1 - 0.0000225577 * .Elevation) ^ 5.2559)
            Else
                PAtm = 101325
            End If
            .RH1 = CType(IIf(frm.MiniTabs1.genOAHumidityUnit.SelectedIndex = 0, frm.MiniTabs1.genOAHumidityW.Text, _
                             IIf(frm.MiniTabs1.genOAHumidityUnit.SelectedIndex = 1, ClsConvert.WBtoRH(.T1C, CType(frm.MiniTabs1.genOAHumidityW.Text, Double), PAtm / 1000), ClsConvert.WBtoRH(.T1C, ClsConvert.FtoC(CType(frm.MiniTabs1.genOAHumidityW.Text, Double)), PAtm / 1000))), Double)
            .RH3 = CType(IIf(frm.MiniTabs1.genRAHumidityUnit.SelectedIndex = 0, frm.MiniTabs1.genRAHumidityW.Text, _
                             IIf(frm.MiniTabs1.genRAHumidityUnit.SelectedIndex = 1, ClsConvert.WBtoRH(.T3C, CType(frm.MiniTabs1.genRAHumidityW.Text, Double), PAtm / 1000), ClsConvert.WBtoRH(.T3C, ClsConvert.FtoC(CType(frm.MiniTabs1.genRAHumidityW.Text, Double)), PAtm / 1000))), Double)
            .Calculs()
            DrawModelNo(.Model)
            ModelNo = .Model
            If .Err = True Then
                ' A winter error is recorded in the W flags and leaves SeasonLocked as it was.
                frm.ErrorPresentW = True
                frm.ErrorPresentMsgW = .ErrMsg
                ClearByError()
            Else
                ' The season lock is released only when the winter run succeeds.
                frm.MiniTabs1.SeasonLocked = False
                frm.ErrorPresentW = False
            End If
        End With
        ' Defrost runs only for a non-passive winter wheel, whether or not either season reported
        ' an error. The field is taken from the new ClsDefrost before its calculation runs.
        If ClsWhWINTER.Passive = False Then
            With New ClsDefrost
                ClsWhWINTER_Defrost = .ClsWhWINTER_D
                .CalculWheelsDefrost()
            End With
        End If
        ' Filled once both seasons have run, so the arrays draw on the summer and winter wheel
        ' objects from this call.
        fillMetricImperialArraysWH()
        ' The view switches to the wheel only when both seasons finished without error; otherwise
        ' the form keeps the error flags set above.
        If ClsWhSUMMER.Err = False And ClsWhWINTER.Err = False Then ChangeSeason(SelectedType.Wheel, False)
    End Function


#End Region

#End Region
End Class
