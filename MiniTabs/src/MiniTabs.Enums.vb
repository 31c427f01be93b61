' Part of the MiniTabs user control that declares five option controls with WithEvents so their
' events can be handled by name, delegate signatures for plate-selection, product-properties and
' season change handlers, and the ProdType and Season enums with explicit integer values.
Partial Class MiniTabs
    Inherits System.Windows.Forms.UserControl

    Public WithEvents HPVert As CheckBox
    Public WithEvents HPDP As CheckBox
    Public WithEvents whFieldInsta As CheckBox
    Public WithEvents whPassive As RadioButton
    Public WithEvents whCheckBoxRPM As CheckBox

    Public Delegate Sub PlateSelChangedEventHandler(ByVal sender As Object, ByVal PlateType As String)

    Public Enum ProdType As Integer
        Plate = 1
        Heatpipe = 3
        WrapAround = 4
        Wheel = 2
    End Enum

    Public Delegate Sub ProductPropertiesChangedEventHandler(ByVal sender As Object)

    Public Enum Season As Integer
        Summer = 0
        Winter = 1
    End Enum

    Public Delegate Sub SeasonChangedEventHandler(ByVal sender As Object, ByVal s As MiniTabs.Season)
End Class
