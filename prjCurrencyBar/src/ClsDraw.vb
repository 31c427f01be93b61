''' <summary>
''' Paints three flag images across the top row of the paint surface, 24 pixels apart: US at x 0, CA
''' at 24, EU at 48. Only the chosen currency gets its normal image; the other two get their
''' disabled images. A value outside the three enum members draws nothing.
''' </summary>
Public Class ClsDraw


    Public Enum CurencyType
        US
        CA
        EU
    End Enum
    '@Param CurrencyType (CA,EU,US)
    Public Sub DrawCurrency(e As PaintEventArgs, curr As CurencyType)
        Select Case curr
            Case CurencyType.US
                e.Graphics.DrawImage(My.Resources.US, 0, 0)
                e.Graphics.DrawImage(My.Resources.CA_Disabled, 24, 0)
                e.Graphics.DrawImage(My.Resources.EU_Disabled, 48, 0)
            Case CurencyType.CA
                e.Graphics.DrawImage(My.Resources.US_Disabled, 0, 0)
                e.Graphics.DrawImage(My.Resources.CA, 24, 0)
                e.Graphics.DrawImage(My.Resources.EU_Disabled, 48, 0)
            Case CurencyType.EU
                e.Graphics.DrawImage(My.Resources.US_Disabled, 0, 0)
                e.Graphics.DrawImage(My.Resources.CA_Disabled, 24, 0)
                e.Graphics.DrawImage(My.Resources.EU, 48, 0)

        End Select
    End Sub
End Class
