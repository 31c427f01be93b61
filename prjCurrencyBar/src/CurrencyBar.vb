''' <summary>
''' A three-flag selector control. A click sets Curr and the property's backing field, repaints
''' through ClsDraw and raises CurrencyChanged. Setting SetCurrency repaints but raises no event.
''' </summary>
<Drawing.ToolboxBitmap("Main.bmp")>
Public Class CurrencyBar
    Public Enum CurencyType

        US
        CA
        EU

    End Enum


    Public Curr As CurencyType = CurencyType.US
    Public Event CurrencyChanged(Curr As CurencyType)
    Private VarSetCurrency As CurencyType
    Public Property SetCurrency As CurencyType
        Get
            Return VarSetCurrency
        End Get
        Set(value As CurencyType)
            VarSetCurrency = value
            Curr = value
            Me.Invalidate()
        End Set
    End Property

    Private Sub CurrencyBar_MouseDown(sender As Object, e As MouseEventArgs) Handles Me.MouseDown
        Dim w As Integer = Me.Width / 3
        Dim i As Integer
        ' For example, a Width of 72 gives w 24, and a click at X 30 gives 30/24 = 1.25, floored
        ' to 1, plus 1 is 2, so CA is chosen.
        i = Math.Floor(CSng(e.Location.X / w)) + 1.0

        Select Case i

            Case 1

                Curr = CurencyType.US

            Case 2

                Curr = CurencyType.CA

            Case 3

                Curr = CurencyType.EU

            ' If rounding w down pushes a right-edge click to 4, Curr stays unchanged, yet the
            ' event still fires.
            Case Else

        End Select
        VarSetCurrency = Curr
        Me.Invalidate()

        RaiseEvent CurrencyChanged(Curr)
    End Sub

    Private Sub CurrencyBar_Paint(sender As Object, e As PaintEventArgs) Handles Me.Paint
        Dim v As New ClsDraw
        ' The two CurencyType enums convert by their underlying values, so both must list US, CA,
        ' EU in the same order.
        v.DrawCurrency(e, Curr)

    End Sub
    Private Sub CurrencyBar_Load(sender As Object, e As EventArgs) Handles Me.Load

    End Sub
End Class
