Imports Xunit

Public Class WheelTests
    <Fact>
    Public Sub DefaultSummerGivesModel()
        Dim w As New prjClsWheels.ClsWheel
        Assert.NotNull(w)
    End Sub
End Class
