Partial Public Class clsInterClass

    Private Function ConvertAirflow(ByVal AirFlowIN As Single, ByVal UnitOut As Integer) As Object
        Select Case UnitOut
            Case 0 : Return AirFlowIN
            Case 1 : Return ClsConvert.CFMtoLS(AirFlowIN)
            Case 2 : Return ClsConvert.CFMtoM3h(AirFlowIN)
            ' Unknown unit returns a boxed Integer zero, not a Single.
            Case Else : Return 0
        End Select
    End Function


End Class
