Partial Public Class clsInterClass

    Friend Function ConvertAirflow(ByVal AirFlowIN As Single, ByVal UnitOut As Integer) As Object
        Select Case UnitOut
            Case 0 : Return AirFlowIN
            Case 1 : Return ClsConvert.CFMtoLS(AirFlowIN)
            Case 2 : Return ClsConvert.CFMtoM3h(AirFlowIN)
            ' Unknown unit returns a boxed Integer zero, not a Single.
            Case Else : Return 0
        End Select
    End Function


    ''' <summary>
    ''' Bypass position of a Milazo plate, as its BPos takes it: 1 gives the "-BS" and 2 the "-BM" model code.
    ''' </summary>
    Public Enum BypassPos
        None = 0
        Side = 1
        Middle = 2
    End Enum

    ''' <summary>
    ''' Fills the summer and winter metric and imperial arrays from two plate objects (ClsPlate or
    ''' ClsMilazo_heatex), in the slot layout of fillMetricImperialArraysPipe (0 to 27).
    ''' </summary>
    Private Sub fillMetricImperialArraysPLATE(ByVal S As Object, ByVal W As Object)
        ReDim SummerMetricVars(40)
        ReDim WinterMetricVars(40)
        ReDim SummerImperialVars(40)
        ReDim WinterImperialVars(40)
        FillPlateVars(S, SummerMetricVars, SummerImperialVars)
        FillPlateVars(W, WinterMetricVars, WinterImperialVars)
    End Sub

    ''' <summary>
    ''' Runs the defrost calculation of the selection with the Defrost tab's inputs (the wheel speed
    ''' or the exhaust set-point) and lays out its sheet from the Winter_D arrays. Heat pipes have no
    ''' defrost calculation.
    ''' </summary>
    Public Sub CalculDefrost()
        Dim Milazo As Boolean = frm.MiniTabs1.cboPlateType.SelectedItem = "Milazo"
        Select Case frm.ProductTypeHX1.SelectedIndex
            Case SelectedType.Wheel
                With New ClsDefrost
                    ClsWhWINTER_Defrost = .ClsWhWINTER_D
                    .CalculWheelsDefrost()
                End With
                fillMetricImperialArraysWH()
            Case SelectedType.Plate
                Dim D As Object = New ClsDefrost().CalculPlateDefrost()
                If Milazo Then ClsMilazoWINTER_Defrost = D Else ClsPlateWINTER_Defrost = D
                ReDim Winter_D_MetricVars(40)
                ReDim Winter_D_ImperialVars(40)
                FillPlateVars(D, Winter_D_MetricVars, Winter_D_ImperialVars)
            Case Else
                Exit Sub
        End Select
        ChangeSeason_D(frm.ProductTypeHX1.SelectedIndex, Milazo)
    End Sub

    Private Sub FillPlateVars(ByVal P As Object, ByVal MetricVars() As Object, ByVal ImperialVars() As Object)
        ' Entering and leaving air of the supply stream start at 0 and 6, those of the exhaust
        ' stream at 14 and 20; each block holds airflow, DBT, WBT, RH, W and enthalpy.
        Dim Start() As Integer = {0, 6, 14, 20}
        Dim Flow() As Double = {P.cfms, P.cfms, P.cfme, P.cfme}
        Dim T() As Double = {P.T1C, P.T2C, P.T3C, P.T4C}
        Dim RH() As Double = {P.RH1, P.RH2, P.RH3, P.RH4}
        Dim Hum() As Double = {P.W1, P.W2, P.W3, P.W4}
        Dim E() As Double = {P.E1, P.E2, P.E3, P.E4}
        For i As Integer = 0 To 3
            Dim k As Integer = Start(i)
            MetricVars(k) = ConvertAirflow(Flow(i), frm.MiniTabs1.genOAAirflowUnit.SelectedIndex)
            ImperialVars(k) = MetricVars(k)
            MetricVars(k + 1) = T(i)
            ImperialVars(k + 1) = ClsConvert.CtoF(T(i))
            MetricVars(k + 2) = Wetbulb(T(i), Hum(i), P.FlagStd, P.Elevation)
            ImperialVars(k + 2) = ClsConvert.CtoF(MetricVars(k + 2))
            MetricVars(k + 3) = RH(i)
            ImperialVars(k + 3) = RH(i)
            MetricVars(k + 4) = ClsConvert.GrLbToGKg(Grain(Hum(i)))
            ImperialVars(k + 4) = Grain(Hum(i))
            MetricVars(k + 5) = E(i)
            ImperialVars(k + 5) = ClsConvert.EnthalpyIMP(ImperialVars(k + 1), Hum(i))
        Next
        MetricVars(12) = P.APDs
        ImperialVars(12) = ClsConvert.PatoInWG(P.APDs)
        MetricVars(13) = P.fvels
        ImperialVars(13) = ClsConvert.MPStoFPM(P.fvels)
        MetricVars(26) = P.APDe
        ImperialVars(26) = ClsConvert.PatoInWG(P.APDe)
        MetricVars(27) = P.fvele
        ImperialVars(27) = ClsConvert.MPStoFPM(P.fvele)
    End Sub

End Class
