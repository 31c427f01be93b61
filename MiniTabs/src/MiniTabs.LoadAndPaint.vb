' Builds a self-drawn tab control: a summer/winter strip and two tab headers are painted on the
' control, and stacked input panels below are shown or hidden to match the product type and the
' clicked tab. On Load the combo items are cleared, the plate list and localized resources are
' loaded, all panels are stacked at one spot and hidden, decimal separators in panel texts are
' swapped to the current culture's, and then defaults, unit lists and default values are filled.
' The mouse handlers set the shared fields Tabs, SelectedTab and SeasonSelected and then call
' Invalidate. Paint reads those fields back to draw the headers.
Imports System.Resources
Partial Public Class MiniTabs
    Inherits System.Windows.Forms.UserControl

    Public WithEvents miniTab2 As Panel
    Public WithEvents PlateTab1 As Panel
    Public WithEvents WrapAroundTab2 As Panel
    Public WithEvents HeatpipeTab1 As Panel
    Public WithEvents WrapAroundTab1 As Panel

    ''' <summary>
    ''' Paint reads the two tab captions from this instance, as entries 0 and 1 for VarLanguage.
    ''' </summary>
    Public clsLangue As New clsLanguages
    ''' <summary>
    ''' Index of the tab whose panel is showing, 0 or 1. The click handler and RefreshIt set it, and
    ''' Paint passes it to DrawTabs.
    ''' </summary>
    Public Tabs As Integer = 0
    ''' <summary>
    ''' Tab under the mouse, or -1 when the mouse is over neither tab. MouseMove and MouseLeave set
    ''' it, and Paint draws the hover line only when it is not -1.
    ''' </summary>
    Public SelectedTab As Integer = -1
    ''' <summary>
    ''' While True, changing ProductType keeps the current field values instead of calling
    ''' FillDefaultValues.
    ''' </summary>
    Public LoadFromFile As Boolean = False
    ''' <summary>
    ''' Load sets this to False around LoadUnits and FillDefaultValues and back to True afterwards.
    ''' </summary>
    Public CouldRepeat As Boolean = True
    Private VarSeasonSelected As Season = Season.Summer
    ''' <summary>
    ''' These captions are handed to DrawSummerWinter on every paint.
    ''' </summary>
    Private VarSeasons() As String = {"SUMMER", "WINTER"}
    Private VarLanguage As String = "En-US"
    ''' <summary>
    ''' Starts True, so clicks in the season strip are ignored until the host clears it or RefreshIt
    ''' reaches its Case Else.
    ''' </summary>
    Private VarSeasonLocked As Boolean = True

    Public Sub New()
        InitializeComponent()
    End Sub

    Public Property SeasonLocked As Boolean
        Get
            Return VarSeasonLocked
        End Get
        Set(value As Boolean)
            VarSeasonLocked = value
        End Set
    End Property
    Public Property Language As String
        Get
            Return VarLanguage
        End Get
        Set(value As String)
            ' Only the painted tab captions use VarLanguage. LoadFormResources resolves resources
            ' by the current UI culture, not by this value.
            VarLanguage = value
            LoadFormResources()
        End Set
    End Property
    Public Property ProductType As ProdType
        Get
            Return VarProdType
        End Get
        Set(value As ProdType)
            ' The comparison is taken before the assignment so it sees the old value. Assigning
            ' the same product type therefore never refills defaults.
            Dim bEqual As Boolean = (VarProdType = value)
            VarProdType = value
            If LoadFromFile = False And bEqual = False Then
                FillDefaultValues()
            End If
        End Set
    End Property
    Public Property SeasonSelected As Season
        Get
            Return VarSeasonSelected
        End Get
        Set(value As Season)
            VarSeasonSelected = value
        End Set
    End Property
    Public Property Seasons As String()
        Get
            Return VarSeasons
        End Get
        Set(value As String())
            VarSeasons = value
        End Set
    End Property

    Private Sub LoadFormResources()
        ' ApplyResources without a culture argument uses the thread's current UI culture, which
        ' ChangeLanguage switches beforehand.
        Dim CompRsrc As New System.ComponentModel.ComponentResourceManager(GetType(MiniTabs))

        ' Walks only one level deep: panels placed directly on the control, and the Labels and
        ' CheckBoxes placed directly inside them. Each control's resources are looked up by its
        ' Name, so renaming a control detaches its localized text.
        For Each MyPanel As Control In Me.Controls
            If TypeOf (MyPanel) Is Panel Then
                For Each MyControl As Control In MyPanel.Controls
                    If TypeOf (MyControl) Is Label Or TypeOf (MyControl) Is CheckBox Then
                        CompRsrc.ApplyResources(MyControl, MyControl.Name)
                    End If
                Next
            End If
        Next
    End Sub
    ''' <summary>
    ''' Builds a new manager on each call and returns the string for the current UI culture.
    ''' ResourceManager.GetString returns Nothing when the key is absent.
    ''' </summary>
    Private Function GetRes(ResName As String) As String

        Dim CompRsrc As New System.ComponentModel.ComponentResourceManager(GetType(MiniTabs))
        Dim tempString = CompRsrc.GetString(ResName)
        Return tempString
    End Function
    Protected Overrides ReadOnly Property CreateParams() As CreateParams
        Get
            Dim cp As CreateParams = MyBase.CreateParams
            ' WS_EX_COMPOSITED has Windows paint the control and its children double-buffered,
            ' which reduces flicker because every mouse move calls Invalidate.
            cp.ExStyle = cp.ExStyle Or &H2000000 ' WS_EX_COMPOSITED
            Return cp
        End Get
    End Property
    ''' <summary>
    ''' Only combo boxes whose parent is miniTab2 or WheelTab1 lose their items. Text boxes and
    ''' check boxes keep their contents.
    ''' </summary>
    Public Sub ClearData()
        For Each MyPanel As Control In Me.Controls
            If TypeOf (MyPanel) Is Panel Then
                For Each MyControl As Control In MyPanel.Controls
                    If TypeOf (MyControl) Is TextBox Then
                    ElseIf TypeOf (MyControl) Is ComboBox Then
                        If CType(MyControl, ComboBox).Parent.Name = "miniTab2" Or CType(MyControl, ComboBox).Parent.Name = "WheelTab1" Then
                            CType(MyControl, ComboBox).Items.Clear()
                        End If
                    ElseIf TypeOf (MyControl) Is CheckBox Then
                    End If
                Next
            End If
        Next
    End Sub
    Private Sub MiniTabs_MouseClick(sender As Object, e As MouseEventArgs) Handles Me.MouseClick
        ' The top 25 pixels form the season strip, split at x 113. For example, a left click at
        ' (150, 10) with the lock off selects Winter. SeasonChanged is raised even when the season
        ' did not actually change.
        If e.Button = MouseButtons.Left And e.Y <= 25 And SeasonLocked = False Then
            If e.X <= 113 Then
                SeasonSelected = Season.Summer
            Else
                SeasonSelected = Season.Winter
            End If
            RaiseEvent SeasonChanged(sender, SeasonSelected)
        ElseIf e.Y > 25 And e.Y <= 45 Then
            If e.X > 5 And e.X <= 118 Then
                Tabs = 0
                ' Hiding every panel first guarantees that exactly one panel is visible
                ' afterwards, since they all share one location.
                MakeItInvisible()
                Select Case ProductType
                    Case ProdType.Plate
                        PlateTab1.Visible = True
                        miniTab2.Visible = False
                    Case ProdType.Heatpipe
                        HeatpipeTab1.Visible = True
                        miniTab2.Visible = False
                    Case ProdType.WrapAround
                        WrapAroundTab1.Visible = True
                        WrapAroundTab2.Visible = False
                    Case ProdType.Wheel
                        WheelTab1.Visible = True
                        miniTab2.Visible = False
                End Select
            ElseIf e.X > 123 And e.X <= 236 Then
                Tabs = 1
                MakeItInvisible()
                Select Case ProductType
                    Case ProdType.Plate
                        PlateTab1.Visible = False
                        miniTab2.Visible = True
                    Case ProdType.Heatpipe
                        HeatpipeTab1.Visible = False
                        miniTab2.Visible = True
                    Case ProdType.WrapAround
                        WrapAroundTab1.Visible = False
                        WrapAroundTab2.Visible = True
                    Case ProdType.Wheel
                        WheelTab1.Visible = False
                        miniTab2.Visible = True
                End Select
            End If
        End If
        ' Repaints on every click so the headers and the season strip reflect the new Tabs and
        ' SeasonSelected.
        Me.Invalidate()
    End Sub
    ''' <summary>
    ''' Returns to tab 0 and shows the first panel for the current product. A product type outside
    ''' the four listed shows no panel and unlocks the season strip.
    ''' </summary>
    Public Sub RefreshIt()
        Tabs = 0
        MakeItInvisible()
        Select Case ProductType
            Case ProdType.Plate
                PlateTab1.Visible = True
                miniTab2.Visible = False
            Case ProdType.Heatpipe
                HeatpipeTab1.Visible = True
                miniTab2.Visible = False
            Case ProdType.WrapAround
                WrapAroundTab1.Visible = True
                WrapAroundTab2.Visible = False
            Case ProdType.Wheel
                WheelTab1.Visible = True
                miniTab2.Visible = False
            Case Else
                SeasonLocked = False
        End Select
        Me.Invalidate()
    End Sub
    ''' <summary>
    ''' Sets seven captions from entries 34–40 of the language table. It then switches the UI
    ''' culture before reapplying resources, so LoadFormResources picks up that culture. VarLanguage
    ''' is left unchanged, so the painted tab captions keep their language. An unknown culture name
    ''' makes ChangeUICulture throw.
    ''' </summary>
    Public Sub ChangeLanguage(Langue As String)
        Dim MyLang As New clsLanguages
        Label1.Text = MyLang.ReadValue(Langue, 34)
        Label2.Text = MyLang.ReadValue(Langue, 35)
        Label3.Text = MyLang.ReadValue(Langue, 36)
        Label4.Text = MyLang.ReadValue(Langue, 37)
        Label5.Text = MyLang.ReadValue(Langue, 38)

        PLCoating.Text = MyLang.ReadValue(Langue, 39)
        PLHorizontal.Text = MyLang.ReadValue(Langue, 40)
        My.Application.ChangeUICulture(Langue)
        LoadFormResources()
    End Sub
    ''' <summary>
    ''' Leaves every panel hidden. Each caller then shows the single panel it wants.
    ''' </summary>
    Private Sub MakeItInvisible()
        PlateTab1.Visible = False
        miniTab2.Visible = False
        HeatpipeTab1.Visible = False
        WrapAroundTab1.Visible = False
        WrapAroundTab2.Visible = False
        PlateTab1.Visible = False
        WheelTab1.Visible = False
    End Sub
    ''' <summary>
    ''' Lists the plate types; IPE6-IP and SAM only when ShowIPE6IP and NoLimits allow them.
    ''' </summary>
    Public Sub FillPlateTypes()
        ' Clearing first lets the host call this again without duplicating entries.
        cboPlateType.Items.Clear()
        cboPlateType.Items.Add("ICS1")
        cboPlateType.Items.Add("ICE2")
        cboPlateType.Items.Add("ICCO1")
        cboPlateType.Items.Add("Milazo")
        cboPlateType.Items.Add("PHE500 & PHE500UL")
        cboPlateType.Items.Add("IPE5")
        ' The optional entries shift every later index, so "IPE6-PM" sits at index 6, 7 or 8.
        ' The host calls this again once it has set ShowIPE6IP and NoLimits.
        If ShowIPE6IP = True Then
            cboPlateType.Items.Add("IPE6-IP")
        End If
        If NoLimits = True Then
            cboPlateType.Items.Add("SAM")
        End If
        cboPlateType.Items.Add("IPE6-PM")
    End Sub

    Private Sub MiniTabs_Load(sender As Object, e As EventArgs) Handles Me.Load
        Dim MyPt As New Point
        Dim MyPt2 As New Point
        ' ClearData runs before FillPlateTypes, which then refills cboPlateType itself.
        ClearData()

        FillPlateTypes()

        LoadFormResources()

        ' First-tab panels and second-tab panels all sit at (9, 56), just below the 45-pixel tab
        ' band, so visibility alone decides which panel is seen.
        MyPt.X = 9
        MyPt.Y = 56
        MyPt2.X = 9
        MyPt2.Y = 56
        PlateTab1.Location = MyPt
        miniTab2.Location = MyPt2
        HeatpipeTab1.Location = MyPt
        WrapAroundTab1.Location = MyPt
        WrapAroundTab2.Location = MyPt2
        WheelTab1.Location = MyPt
        ' Through the setter, this calls FillDefaultValues when the product type differs from the
        ' stored one and LoadFromFile is False. The MakeItInvisible that follows keeps every panel
        ' hidden until a tab click or RefreshIt.
        ProductType = ProdType.Plate

        MakeItInvisible()


        'Code to Replace Decimal point , to . and vice et versa.
        For Each MyPanel As Control In Me.Controls
            If TypeOf (MyPanel) Is Panel Then
                For Each Mycontrol As Control In MyPanel.Controls
                    If TypeOf (Mycontrol) Is TextBox Then
                        ' When DecimalSeparator is ",", each "." becomes ",", so "0.5" turns into
                        ' "0,5". Otherwise each "," becomes ".". Only text boxes and combo boxes
                        ' directly inside panels are touched.
                        CType(Mycontrol, TextBox).Text = CType(Mycontrol, TextBox).Text.Replace((IIf(DecimalSeparator() = ",", ".", ",")), (IIf(DecimalSeparator() = ",", ",", ".")))
                    ElseIf TypeOf (Mycontrol) Is ComboBox Then
                        CType(Mycontrol, ComboBox).Text = CType(Mycontrol, ComboBox).Text.Replace((IIf(DecimalSeparator() = ",", ".", ",")), (IIf(DecimalSeparator() = ",", ",", ".")))
                    End If
                Next
            End If
        Next
        ' Runs last, after the decimal swap, so the values written by these calls are not swapped
        ' again.
        LoadDefault()
        CouldRepeat = False
        LoadUnits()
        FillDefaultValues()
        CouldRepeat = True
    End Sub
    Private Sub LoadDefault()

        ' SelectedIndex 3 needs at least four items in these combos, otherwise it throws
        ' ArgumentOutOfRangeException.
        HPFinsIn.SelectedIndex = 3
        USFinsIn.SelectedIndex = 3
        WhPurgeAngle.SelectedItem = "0"
    End Sub
    ''' <summary>
    ''' LoadUnits refers to entries by position: 0–2 airflow, 3–4 temperature, 5–6 elevation, 7–8
    ''' small lengths, 9–11 humidity, 12–13 pressure. Inserting or reordering entries changes every
    ''' unit list.
    ''' </summary>
    Dim Units() As String = {"CFM", "l/s", "m3/h", "°C", "°F", "m", "ft", "mm", "in", "%", "°C WB", "°F WB", "Pa", "in WG"}
    Private Cls As New ClsConvert
    ' The conversions that FillDefaultValues and SomethingChanged call by their bare names are
    ' those of Cls (the Double overloads of FtoC and CtoF, which round to 2 decimals).
    Private INtoMM As Func(Of Double, Double) = AddressOf Cls.INtoMM
    Private MMtoIN As Func(Of Double, Double) = AddressOf Cls.MMtoIN
    Private FtoC As Func(Of Double, Double) = AddressOf Cls.FtoC
    Private CtoF As Func(Of Double, Double) = AddressOf Cls.CtoF
    Private WBtoRH As Func(Of Double, Double, Double, Double) = AddressOf Cls.WBtoRH
    Private RHtoWB As Func(Of Double, Double, Double, Double) = AddressOf Cls.RHtoWB
    Private lsToCFM As Func(Of Double, Double) = AddressOf Cls.lsToCFM
    Private m3htoCFM As Func(Of Double, Double) = AddressOf Cls.m3htoCFM
    Private CFMtoLS As Func(Of Double, Double) = AddressOf Cls.CFMtoLS
    Private m3htoLS As Func(Of Double, Double) = AddressOf Cls.m3htoLS
    Private CFMtoM3h As Func(Of Double, Double) = AddressOf Cls.CFMtoM3h
    Private lsToM3h As Func(Of Double, Double) = AddressOf Cls.lsToM3h
    Private FTtoM As Func(Of Double, Double) = AddressOf Cls.FTtoM
    Private MtoFT As Func(Of Double, Double) = AddressOf Cls.MtoFT
    Private InWGtoPa As Func(Of Double, Double) = AddressOf Cls.InWGtoPa
    Private PatoInWG As Func(Of Double, Double) = AddressOf Cls.PatoInWG
    Private UnitChanged As Boolean = False
    Public MultiplesUnit() As Integer = {0, 0, 0, 0, 0, 0, 1, 0, 0, 0, 0, 0, 1, 0, 0, 0, 0, 0, 1, 0, 0, 0, 0}
    Private Sub LoadUnits()
        ' Each unit combo is cleared, refilled and given a default. Length lists default to "in",
        ' pressure to "in WG", airflow to "CFM", temperature to "°F", humidity to "°F WB" and
        ' elevation to "ft".
        whDiameterUnit.Items.Clear()
        whDiameterUnit.Items.Add(Units(7))

        whDiameterUnit.Items.Add(Units(8))

        whDiameterUnit.SelectedIndex = 1
        whOAStaticPressUnits.Items.Clear()
        whOAStaticPressUnits.Items.Add(Units(12))

        whOAStaticPressUnits.Items.Add(Units(13))

        whOAStaticPressUnits.SelectedIndex = 1

        whRAStaticPressUnits.Items.Clear()
        whRAStaticPressUnits.Items.Add(Units(12))

        whRAStaticPressUnits.Items.Add(Units(13))

        whRAStaticPressUnits.SelectedIndex = 1

        PLHeightUnit.Items.Clear()
        PLHeightUnit.Items.Add(Units(7))

        PLHeightUnit.Items.Add(Units(8))

        PLHeightUnit.SelectedIndex = 1
        PLSSideUnit.Items.Clear()
        PLSSideUnit.Items.Add(Units(7))

        PLSSideUnit.Items.Add(Units(8))

        PLSSideUnit.SelectedIndex = 1
        PLESideUnit.Items.Clear()
        PLESideUnit.Items.Add(Units(7))

        PLESideUnit.Items.Add(Units(8))

        PLESideUnit.SelectedIndex = 1

        PLSpacingUnit.Items.Clear()
        PLSpacingUnit.Items.Add(Units(7))

        PLSpacingUnit.Items.Add(Units(8))

        PLSpacingUnit.SelectedIndex = 1

        PLBypassWidthUnit.Items.Clear()
        PLBypassWidthUnit.Items.Add(Units(7))

        PLBypassWidthUnit.Items.Add(Units(8))

        PLBypassWidthUnit.SelectedIndex = 1

        genOAAirflowUnit.Items.Clear()
        genOAAirflowUnit.Items.Add(Units(0))

        genOAAirflowUnit.Items.Add(Units(1))

        genOAAirflowUnit.Items.Add(Units(2))

        genOAAirflowUnit.SelectedIndex = 0

        genRAAirflowUnit.Items.Clear()
        genRAAirflowUnit.Items.Add(Units(0))

        genRAAirflowUnit.Items.Add(Units(1))

        genRAAirflowUnit.Items.Add(Units(2))

        genRAAirflowUnit.SelectedIndex = 0

        genOADryBulbUnit.Items.Clear()
        genOADryBulbUnit.Items.Add(Units(3))

        genOADryBulbUnit.Items.Add(Units(4))

        genOADryBulbUnit.SelectedIndex = 1

        genRADryBulbUnit.Items.Clear()
        genRADryBulbUnit.Items.Add(Units(3))

        genRADryBulbUnit.Items.Add(Units(4))

        genRADryBulbUnit.SelectedIndex = 1
        genOAHumidityUnit.Items.Clear()
        genOAHumidityUnit.Items.Add(Units(9))

        genOAHumidityUnit.Items.Add(Units(10))

        genOAHumidityUnit.Items.Add(Units(11))

        genOAHumidityUnit.SelectedIndex = 2

        genRAHumidityUnit.Items.Clear()
        genRAHumidityUnit.Items.Add(Units(9))

        genRAHumidityUnit.Items.Add(Units(10))

        genRAHumidityUnit.Items.Add(Units(11))

        genRAHumidityUnit.SelectedIndex = 2

        genElevationUnit.Items.Clear()
        genElevationUnit.Items.Add(Units(5))

        genElevationUnit.Items.Add(Units(6))

        genElevationUnit.SelectedIndex = 1

        genT1StaticPressUnits.Items.Clear()
        genT1StaticPressUnits.Items.Add(Units(12))

        genT1StaticPressUnits.Items.Add(Units(13))

        genT1StaticPressUnits.SelectedIndex = 1

        genT3StaticPressUnits.Items.Clear()
        genT3StaticPressUnits.Items.Add(Units(12))

        genT3StaticPressUnits.Items.Add(Units(13))

        genT3StaticPressUnits.SelectedIndex = 1

        HPFinslengthUnit.Items.Clear()
        HPFinslengthUnit.Items.Add(Units(7))

        HPFinslengthUnit.Items.Add(Units(8))

        HPFinslengthUnit.SelectedIndex = 1

        USFinslengthUnit.Items.Clear()
        USFinslengthUnit.Items.Add(Units(7))

        USFinslengthUnit.Items.Add(Units(8))

        USFinslengthUnit.SelectedIndex = 1

        USSpaceBetweenUnit.Items.Clear()
        USSpaceBetweenUnit.Items.Add(Units(7))

        USSpaceBetweenUnit.Items.Add(Units(8))

        USSpaceBetweenUnit.SelectedIndex = 1

        USOAAirflowUnit.Items.Clear()
        USOAAirflowUnit.Items.Add(Units(0))

        USOAAirflowUnit.Items.Add(Units(1))

        USOAAirflowUnit.Items.Add(Units(2))

        USOAAirflowUnit.SelectedIndex = 0

        USOADryBulbUnit.Items.Clear()
        USOADryBulbUnit.Items.Add(Units(3))

        USOADryBulbUnit.Items.Add(Units(4))

        USOADryBulbUnit.SelectedIndex = 1

        USRADryBulbUnit.Items.Clear()
        USRADryBulbUnit.Items.Add(Units(3))

        USRADryBulbUnit.Items.Add(Units(4))

        USRADryBulbUnit.SelectedIndex = 1
        USElevationUnit.Items.Clear()
        USElevationUnit.Items.Add(Units(5))

        USElevationUnit.Items.Add(Units(6))

        USElevationUnit.SelectedIndex = 1

        USOAHumidityUnit.Items.Clear()
        USOAHumidityUnit.Items.Add(Units(9))

        USOAHumidityUnit.Items.Add(Units(10))

        USOAHumidityUnit.Items.Add(Units(11))

        USOAHumidityUnit.SelectedIndex = 2
        USRAHumidityUnit.Items.Clear()
        USRAHumidityUnit.Items.Add(Units(9))

        USRAHumidityUnit.Items.Add(Units(10))

        USRAHumidityUnit.Items.Add(Units(11))

        USRAHumidityUnit.SelectedIndex = 2
    End Sub
    Public Function DecimalSeparator() As String
        ' CStr formats with the current culture, so 0.5 becomes "0.5" or "0,5". The second
        ' character is the decimal separator, whatever it is.
        Dim SepCh As String = Mid(CStr(0.5), 2, 1)
        Return SepCh
    End Function
    Private Sub MiniTabs_Paint(sender As Object, e As PaintEventArgs) Handles Me.Paint
        ' Draws the season strip (244 is passed as a width-related argument), then the tab headers
        ' with captions 0 and 1, then the hover line. Any exception stops the remaining drawing
        ' for that paint and is ignored.
        Try
            Dim MyDraw As New ClsDraw
            MyDraw.DrawSummerWinter(SeasonSelected, e, 244, Seasons)
            Dim AllTabs() As String = {"", ""}
            AllTabs(0) = clsLangue.ReadValue(VarLanguage, 0)
            AllTabs(1) = clsLangue.ReadValue(VarLanguage, 1)

            MyDraw.DrawTabs(Tabs, e, AllTabs)
            If SelectedTab <> -1 Then
                MyDraw.DrawSelectedLine(SelectedTab, e)
            End If
        Catch
        End Try
    End Sub

    Private Sub MiniTabs_MouseMove(sender As Object, e As MouseEventArgs) Handles Me.MouseMove
        ' Uses the same y band as the click handler, but tab 1's hover range ends at x 234. Any
        ' point outside both tabs clears SelectedTab, and every move repaints.
        If e.Y > 25 And e.Y <= 45 Then
            If e.X > 5 And e.X <= 118 Then
                SelectedTab = 0
            ElseIf e.X > 123 And e.X <= 234 Then
                SelectedTab = 1
            Else
                SelectedTab = -1
            End If
        Else
            SelectedTab = -1
        End If
        Me.Invalidate()
    End Sub

    Private Sub MiniTabs_MouseLeave(sender As Object, e As EventArgs) Handles Me.MouseLeave
        ' Clears the hover state when the mouse leaves, so no stale hover line stays drawn.
        SelectedTab = -1
        Me.Invalidate()
    End Sub
    Public initForm As Boolean = True
    ''' <summary>
    ''' FillPlateTypes reads NoLimits and ShowIPE6IP, so the host must set them before calling it.
    ''' </summary>
    Public NoLimits As Boolean = False
    Public PlateHeightNoLimit As Boolean = False
    Public ShowIPE6IP As Boolean = False
    Private Sub PictureBox1_Paint(sender As Object, e As PaintEventArgs) Handles PictureBox1.Paint
        Dim Cls As New ClsDraw
        ' Each picture box paints its resource image through ResizeAndPaint, using a fixed pair of
        ' numbers per image.
        Cls.ResizeAndPaint(e, My.Resources.HeatPipe1, 128, 150)
    End Sub

    Private Sub PictureBox2_Paint(sender As Object, e As PaintEventArgs) Handles PictureBox2.Paint
        Dim Cls As New ClsDraw
        Cls.ResizeAndPaint(e, My.Resources.WrapAround, 120, 135)
    End Sub

    Private Sub PictureBox3_Paint(sender As Object, e As PaintEventArgs) Handles PictureBox3.Paint
        Dim Cls As New ClsDraw
        Cls.ResizeAndPaint(e, My.Resources.Wheel, 114, 68)
    End Sub
End Class
