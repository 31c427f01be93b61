''' <summary>
''' The input panel of the Defrost and Economy tabs, of the MiniTabs family: two mini tabs painted
''' at the top ("Specifications" and "Conditions" from clsLanguages), with the inputs in panels
''' stacked below them. It has no season header.
''' </summary>
Partial Public Class MiniTabsPlain
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' What the control holds. Custom: the user's own defrost control (a fixed wheel speed or a
    ''' leaving exhaust set-point T4), one page on the first tab. Current: the economy of the
    ''' current selection, the equipment efficiencies on the first tab and the location, operating
    ''' hours and energy costs on the second.
    ''' </summary>
    Public Enum TabType As Integer
        Current = 0
        Custom = 1
    End Enum

    Dim clsLangue As New clsLanguages
    Dim Tabs As Integer = 0
    Dim SelectedTab As Integer = -1
    ''' <summary>
    ''' True for imperial units: RefreshDefrostUnits then shows the defrost set-point in °F.
    ''' </summary>
    Public Imp As Boolean = False
    ''' <summary>
    ''' Set False by the host once it has started, as on MiniTabs; until then a changed economy
    ''' input raises no Click. The lists are filled in New and RefreshDefrostUnits converts whenever
    ''' it is called.
    ''' </summary>
    Public initForm As Boolean = True
    Private VarLanguage As String = "En-US"
    Private VarGreenTabLocked As Boolean = False
    Private VarSelectedTabType As TabType = TabType.Current

    Public Sub New()
        InitializeComponent()
        ' The economy lists and units are those of the economy calculation, so what is picked here
        ' is what ClsEconomics knows. Filled here rather than in Load, which only runs once the
        ' control is first shown, so a host can set them before that.
        cboLocation.Items.AddRange(ClsEcono.ClsEconomics.LocationNames)
        cboOperatingHour.Items.AddRange(ClsEcono.ClsEconomics.ScheduleNames)
        ECCoolingUnit.Items.AddRange(ClsEcono.ClsEconomics.CostUnitNames)
        ECHeatingUnit.Items.AddRange(ClsEcono.ClsEconomics.CostUnitNames)
        EECoolingUnit.Items.AddRange(ClsEcono.ClsEconomics.CoolingEfficiencyUnitNames)
        EEHeatingUnit.Items.AddRange(ClsEcono.ClsEconomics.HeatingEfficiencyUnitNames)
        cboLocation.SelectedIndex = 0
        cboOperatingHour.SelectedIndex = 0
        ' Designer defaults: 0.10 $/kWh for cooling, 0.35 $/m³ of gas for heating, COP 3, 80 %,
        ' 60 % and 90 %; the defrost set-point 2 °C.
        ECCoolingUnit.SelectedIndex = 0
        ECHeatingUnit.SelectedIndex = 1
        EECoolingUnit.SelectedIndex = 0
        EEHeatingUnit.SelectedIndex = 0
        EEBlowerUnit.SelectedIndex = 0
        EEMotorUnit.SelectedIndex = 0
        cboDefT4Units.SelectedIndex = 0

        'Code to Replace Decimal point , to . and vice et versa.
        For Each MyPanel As Control In Me.Controls
            For Each Mycontrol As Control In MyPanel.Controls
                If TypeOf (Mycontrol) Is TextBox Then
                    Mycontrol.Text = Mycontrol.Text.Replace(IIf(DecimalSeparator() = ",", ".", ","), DecimalSeparator())
                End If
            Next
        Next
        ShowTab()
    End Sub

    ''' <summary>
    ''' True keeps the control on its first (highlighted) mini tab: clicks on the tab strip are
    ''' ignored. The Defrost instance is locked, having one page; the Economy one is not.
    ''' </summary>
    Public Property GreenTabLocked As Boolean
        Get
            Return VarGreenTabLocked
        End Get
        Set(value As Boolean)
            VarGreenTabLocked = value
            If value Then
                Tabs = 0
                ShowTab()
            End If
        End Set
    End Property
    ''' <summary>
    ''' Custom shows the defrost inputs, Current the economy inputs (see TabType). Setting it goes
    ''' back to the first tab.
    ''' </summary>
    Public Property SelectedTabType As TabType
        Get
            Return VarSelectedTabType
        End Get
        Set(value As TabType)
            VarSelectedTabType = value
            Tabs = 0
            ShowTab()
        End Set
    End Property
    ''' <summary>
    ''' Tab captions are read again on every paint; "FR-CA" gives the French ones.
    ''' </summary>
    Public Property Language As String
        Get
            Return VarLanguage
        End Get
        Set(value As String)
            VarLanguage = value
            Me.Invalidate()
        End Set
    End Property

    Public Sub ChangeLanguage(Langue As String)
        ' Only the tab captions have a French text (clsLanguages); the labels stay as they are.
        Language = Langue
    End Sub

    ''' <summary>
    ''' Shows the defrost set-point in °F when Imp, else in °C (cboDefT4Units 0 °C, 1 °F, as
    ''' ClsDefrost reads it), converting the shown value only when the unit changes.
    ''' </summary>
    Public Sub RefreshDefrostUnits()
        Dim NewUnit As Integer = IIf(Imp, 1, 0)
        If cboDefT4Units.SelectedIndex = NewUnit Then Exit Sub
        If NewUnit = 1 Then
            Def_T4.Text = CStr(Math.Round(CDbl(Def_T4.Text) * 9 / 5 + 32, 1))
        Else
            Def_T4.Text = CStr(Math.Round((CDbl(Def_T4.Text) - 32) * 5 / 9, 1))
        End If
        cboDefT4Units.SelectedIndex = NewUnit
    End Sub

    Private Function DecimalSeparator() As String
        ' CStr formats 0.5 with the current culture, so the second character is the separator.
        Return Mid(CStr(0.5), 2, 1)
    End Function

    Private Sub ShowTab()
        DefrostTab1.Visible = (SelectedTabType = TabType.Custom)
        EconoTab1.Visible = (SelectedTabType = TabType.Current And Tabs = 0)
        EconoTab2.Visible = (SelectedTabType = TabType.Current And Tabs = 1)
        Me.Invalidate()
    End Sub

    ''' <summary>
    ''' The two options of the defrost are alternatives (ClsDefrost takes the fixed speed when
    ''' Chk_RPM is checked and the set-point otherwise), so checking one clears the other.
    ''' </summary>
    Private Sub Chk_RPM_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_RPM.CheckedChanged
        If Chk_RPM.Checked Then Chk_T4.Checked = False
    End Sub
    Private Sub Chk_T4_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_T4.CheckedChanged
        If Chk_T4.Checked Then Chk_RPM.Checked = False
    End Sub

    ''' <summary>
    ''' The host refreshes the economy on Click, so a changed economy input raises it too once the
    ''' host has started.
    ''' </summary>
    Private Sub EconomyInput_Changed(sender As Object, e As EventArgs) Handles cboLocation.SelectedIndexChanged, cboOperatingHour.SelectedIndexChanged, ECCoolingValue.TextChanged, ECCoolingUnit.SelectedIndexChanged, ECHeatingValue.TextChanged, ECHeatingUnit.SelectedIndexChanged, EECoolingValue.TextChanged, EECoolingUnit.SelectedIndexChanged, EEHeatingValue.TextChanged, EEHeatingUnit.SelectedIndexChanged
        If Not initForm Then OnClick(e)
    End Sub

    Private Sub MiniTabsPlain_MouseClick(sender As Object, e As MouseEventArgs) Handles Me.MouseClick
        ' Same bands as MiniTabs' tab strip, 25 px higher: x 6-118 is the first tab, 124-236 the
        ' second.
        If GreenTabLocked = False And e.Y <= 20 Then
            If e.X > 5 And e.X <= 118 Then
                Tabs = 0
                ShowTab()
            ElseIf e.X > 123 And e.X <= 236 Then
                Tabs = 1
                ShowTab()
            End If
        End If
    End Sub

    Private Sub MiniTabsPlain_Paint(sender As Object, e As PaintEventArgs) Handles Me.Paint
        Dim MyDraw As New ClsDraw
        Dim AllTabs() As String = {clsLangue.ReadValue(VarLanguage, 0), clsLangue.ReadValue(VarLanguage, 1)}
        MyDraw.DrawTabs(Tabs, e, AllTabs)
        ' SelectedTab is the hovered tab; -1 means nothing is hovered and no line is drawn.
        If SelectedTab <> -1 Then
            MyDraw.DrawSelectedLine(SelectedTab, e)
        End If
    End Sub

    Private Sub MiniTabsPlain_MouseMove(sender As Object, e As MouseEventArgs) Handles Me.MouseMove
        ' A locked strip shows no hover line, since a click there does nothing.
        If GreenTabLocked = False And e.Y <= 20 And e.X > 5 And e.X <= 118 Then
            SelectedTab = 0
        ElseIf GreenTabLocked = False And e.Y <= 20 And e.X > 123 And e.X <= 236 Then
            SelectedTab = 1
        Else
            SelectedTab = -1
        End If
        Me.Invalidate()
    End Sub

    Private Sub MiniTabsPlain_MouseLeave(sender As Object, e As EventArgs) Handles Me.MouseLeave
        SelectedTab = -1
        Me.Invalidate()
    End Sub
End Class
