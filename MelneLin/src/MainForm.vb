' Main window of the application. On load it restores window placement and options from
' My.Settings and applies the saved language. It then reads the licence key to set pricing, limits
' and which header tabs are enabled, and starts a one-shot timer that opens a project file given
' at startup. A project can also be opened by dropping a file on the form or on Panel1, and a
' refresh then runs as if the refresh button had been clicked. Closing goes through
' ButtonBar1_CloseClick, which offers to save a modified project, stores window placement and ends
' the process. The Langue field drives every localized text lookup and is reset whenever the
' button bar reports a language change.
#Region " Imports "

Imports MiniTabs
Imports MiniTabsEcono
Imports ButtonBar
Imports TabHeader
Imports prjCurrencyBar
Imports System.ComponentModel
Imports System.Management
Imports Microsoft.Win32
Imports System.Threading

#End Region

<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds the upper-case culture code passed to every clsL.ReadValue call; Form1_Load and
    ''' ButtonBar1_LanguageChanged set it, and it must be set before any localized text is read.
    ''' </summary>
    Public Langue As String = "" 'valeur du langage

    Public SelectedTab As Integer 'onglet sélectionné

    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Controls are declared WithEvents so the Handles clauses below can bind to them; Panel1
    ''' shares the form's drag-and-drop handlers.
    ''' </summary>
    Friend WithEvents Tab7 As System.Windows.Forms.Panel
    Friend WithEvents Tab7Background As System.Windows.Forms.PictureBox
    Friend WithEvents ButtonBar1 As ButtonBar.ButtonBar
    Friend WithEvents Tab1Background As System.Windows.Forms.PictureBox
    Friend WithEvents btnWebSiteHX1 As System.Windows.Forms.PictureBox
    Friend WithEvents btnQuoteHx1 As System.Windows.Forms.PictureBox
    Friend WithEvents btnProdInfoHX1 As System.Windows.Forms.PictureBox
    Friend WithEvents btnRefreshHX1 As System.Windows.Forms.PictureBox
    Friend WithEvents MiniTabs1 As MiniTabs.MiniTabs
    Friend WithEvents ProductTypeHX1 As System.Windows.Forms.ComboBox
    Friend WithEvents txtProject As System.Windows.Forms.TextBox
    Friend WithEvents txtUnit As System.Windows.Forms.TextBox
    Friend WithEvents txtClient As System.Windows.Forms.TextBox
    Friend WithEvents txtQuote As System.Windows.Forms.TextBox
    Friend WithEvents dspTxtCurrencyHX1 As prjCurrencyBar.CurrencyBar
    Friend WithEvents OptionsHX1 As System.Windows.Forms.PictureBox
    Friend WithEvents btnDimensions As System.Windows.Forms.PictureBox
    Friend WithEvents dspTxtPriceHX1 As System.Windows.Forms.TextBox
    Friend WithEvents Tab1 As System.Windows.Forms.Panel
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Tab4Background As System.Windows.Forms.PictureBox
    Public WithEvents MiniTabsPlain2 As MiniTabsEcono.MiniTabsPlain
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Tab4 As System.Windows.Forms.Panel
    Friend WithEvents btnRefreshFrost As System.Windows.Forms.PictureBox
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents Tab5Background As System.Windows.Forms.PictureBox
    Friend WithEvents MiniTabsPlain1 As MiniTabsEcono.MiniTabsPlain
    Friend WithEvents Tab5 As System.Windows.Forms.Panel
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents TabHeader As TabHeader.TabHeader

    Private Sub MainForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' CloseClick either ends the process itself (Yes/No, or nothing to save) or sets
        ' VarCancelClosing. Only a Cancel answer, to the prompt or to the save dialog, returns
        ' here and keeps the form open.
        ButtonBar1_CloseClick(sender, e)
        e.Cancel = VarCancelClosing

    End Sub


    '===============================OPEN DRAGGED FILE=================================

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick

        ' Disabled first so the tick runs only once; Form1_Load enables the timer as its very last
        ' step.
        Timer1.Enabled = False

        If FileToLoadOnStartup = "" Then Exit Sub


        'Chargement des données
        Dim clsSL As clsSaveLoad
        clsSL = New clsSaveLoad
        Dim FileToLoad As String
        ' Double quotes (Chr(34)) are stripped so a quoted path, such as one containing spaces,
        ' reaches LoadFileFromXML as a plain path.
        FileToLoad = FileToLoadOnStartup.Replace(Chr(34), "")

        clsSL.LoadFileFromXML(FileToLoad)
        ' Remembering the folder makes the save dialog in ButtonBar1_CloseClick start there.
        My.Settings.LastPathUsed = System.IO.Path.GetDirectoryName(FileToLoad)
        LastFileName = FileToLoad

        Me.ButtonBar1.MeasureEnabled = True
        Me.ButtonBar1.PrintEnabled = True
        ' As after Open, the project just read counts as unchanged.
        Me.ProjectModified = False
        Me.ButtonBar1.SaveEnabled = False

        My.Settings.Save()

    End Sub


    Private Sub MainForm_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Me.DragEnter, Panel1.DragEnter
        ' Only data carrying a file list is given a drop effect, which lets DragDrop below cast
        ' the data to a string array.
        If (e.Data.GetDataPresent(System.Windows.Forms.DataFormats.FileDrop)) Then
            e.Effect = System.Windows.Forms.DragDropEffects.All
        End If
    End Sub

    Private Sub MainForm_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Me.DragDrop, Panel1.DragDrop

        ' Only the first dropped file is loaded; any further files in the array are ignored.
        Dim files() As String = CType(e.Data.GetData("FileDrop", True), String())

        Dim FileName As String

        If (files(0) <> "") Then

            'Chargement des données
            Dim clsSL As clsSaveLoad
            clsSL = New clsSaveLoad


            FileName = files(0)
            clsSL.LoadFileFromXML(FileName)
            My.Settings.LastPathUsed = System.IO.Path.GetDirectoryName(FileName)

            LastFileName = FileName

            My.Settings.Save()

            Me.btnQuoteHx1.Enabled = True
            Me.ButtonBar1.MeasureEnabled = True
            Me.ButtonBar1.PrintEnabled = True

            Me.ProjectModified = False
            Me.ButtonBar1.SaveEnabled = False

            ' Unlike the startup path in Timer1_Tick, a drop triggers a refresh by calling the
            ' refresh button's handler with a synthetic left click.
            btnRefreshHX1_MouseUp(sender, New MouseEventArgs(Windows.Forms.MouseButtons.Left, 1, 1, 1, 1))

        End If

    End Sub

    Private Sub MainForm_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        ' Units are saved on disposal so Form1_Load restores the unit system chosen during this
        ' session at the next start.
        My.Settings.Units = ClsCalculs.VarUnit
        My.Settings.Save()
    End Sub

    Private Sub MainForm_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' KeyValue 116 is the F5 key; it refreshes only while the refresh button is enabled, the
        ' same guard a mouse click would meet.
        Select Case e.KeyValue
            Case 116
                If Me.btnRefreshHX1.Enabled Then
                    Dim evtargs As New MouseEventArgs(MouseButtons.Left, 1, 1, 1, 1)
                    btnRefreshHX1_MouseUp(sender, evtargs)
                End If
        End Select


    End Sub

    Private Sub Form1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try

            'Loading saved setting
            Me.WindowState = My.Settings.WindowState
            Me.Location = My.Settings.LastLocation
            Me.Size = My.Settings.MainFormSize
            Me.MiniTabs1.NoLimits = My.Settings.NoLimits
            Me.MiniTabs1.PlateHeightNoLimit = My.Settings.PlateHeightNoLimit
            Me.MiniTabs1.ShowIPE6IP = My.Settings.ShowIPE6IP

            '-------------- HEADER --------------------------------------------'
            Me.TabHeader.Left = 145
            Me.Panel1.Left = 145
            Me.Tab1.BringToFront()

            '-------------- LANGUAGE --------------------------------------------'

            Me.ProductTypeHX1.Focus()
            ' The language is applied to the button bar and the UI culture, and Langue is set,
            ' before LoadFormResources, because that method reads Langue for the header and season
            ' texts.
            Me.ButtonBar1.ResetLanguage(My.Settings.UserLangPref)
            My.Application.ChangeUICulture(My.Settings.UserLangPref)
            Langue = My.Settings.UserLangPref.ToUpper
            Me.MiniTabs1.Language = Langue

            LoadFormResources() '=== LOAD MAIN FORM RESOURCES ===

            Me.ProductTypeHX1.SelectedIndex = 0

            Me.Invalidate()

            Me.ProductTypeHX1.SelectedIndex = 0

            modMain.FileSoftVersion = My.Application.Info.Version.ToString

            Me.TabHeader.Visible = True
            Me.TabHeader.Invalidate()

            Me.ProjectModified = False

            ' A key other than this fixed string goes through activation. The OS serial number
            ' read through WMI ties the key to this machine. A stored key is validated and its
            ' feature value passed to GetOptions, while an empty key opens the Activation dialog,
            ' where Cancel closes the application.
            If reg.Key <> "XXXX-XXXX-XXXX-XXXX-XXXX-XXXX-00" Then

                Dim SerialNumber As String
                Dim oReturnCollection As ManagementObjectCollection
                Dim oItem As ManagementObject

                Dim oMS As New System.Management.ManagementObjectSearcher("root\CIMV2", "SELECT * FROM Win32_OperatingSystem")

                oReturnCollection = oMS.Get()
                ' The loop keeps the serial number of the last Win32_OperatingSystem instance
                ' returned.
                For Each oItem In oReturnCollection
                    SerialNumber = oItem.Item("SerialNumber")
                Next

                If reg.Key <> "" Then
                    ' If validation fails, GetOptions is not called, and the modMain options and
                    ' TabsEnabled keep whatever values they already had.
                    If Activation.IsKeyValid(reg.Key, reg.CoName, SerialNumber.ToUpper.Trim) Then
                        Dim ChkVal As String
                        ChkVal = Activation.GetKeyFeat(reg.Key, reg.CoName, SerialNumber.ToUpper.Trim)

                        GetOptions(ChkVal)
                    End If

                Else

                    If Activation.ShowDialog() = Windows.Forms.DialogResult.Cancel Then
                        Me.Dispose()
                        End
                    End If

                    Dim ChkVal As String
                    ChkVal = Activation.GetKeyFeat(reg.Key, reg.CoName, SerialNumber.ToUpper.Trim)

                    GetOptions(ChkVal)

                End If

            Else

                ' With the fixed key, pricing and all extended limits are off and the delay is
                ' zero. Of header tabs 1 to 5, only tab 3 is enabled.
                modMain.WithPrice = False
                modMain.NoLimits = False
                modMain.PlateHeightNoLimit = False
                modMain.ShowIPE6IP = False
                EvalDelay = 0
                TabsEnabled(1) = False
                TabsEnabled(2) = False
                TabsEnabled(3) = True
                TabsEnabled(4) = False
                TabsEnabled(5) = False
            End If


            ' The controls take these three options from the licence block's modMain values.
            Me.MiniTabs1.NoLimits = modMain.NoLimits
            Me.MiniTabs1.PlateHeightNoLimit = modMain.PlateHeightNoLimit
            Me.MiniTabs1.ShowIPE6IP = modMain.ShowIPE6IP
            Me.MiniTabs1.FillPlateTypes()

            Dim AppVers As Version
            AppVers = My.Application.Info.Version

            ' The {1:00} format pads the minor number to two digits, so version 3.5 shows as
            ' V3.05; the bracketed part starts as NEW FILE.
            Me.Text = String.Format("MelneLin x64 - V{0}.{1:00} - [{2}]", My.Application.Info.Version.Major, My.Application.Info.Version.Minor, "NEW FILE")

            ' VarUnit must be read here, before the MiniTabsPlain2.Imp line, which is True only
            ' when this unit is Imperial.
            ClsCalculs.VarUnit = My.Settings.Units 'GET UNIT SYSTEM FROM USER SETTINGS
            Me.Opacity = 1

            Me.dspTxtCurrencyHX1.SetCurrency = My.Settings("CurrencyHX1")
            Me.dspTxtPriceHX1.Text = My.Settings("PriceFactorHX1")

            ''Eco Initialisation
            Me.MiniTabsPlain2.Imp = IIf(ClsCalculs.VarUnit = clsInterClass.UnitType.Imperial, True, False)
            Me.MiniTabsPlain2.RefreshDefrostUnits()

            ' The three tab controls' initForm flags are cleared only after units, currency and
            ' price factor have been applied.
            Me.MiniTabsPlain2.initForm = False
            Me.MiniTabsPlain1.initForm = False

            Me.MiniTabs1.initForm = False

            ' Running the language handler reloads the header through LoadFormResources, so
            ' TabHeader now receives the TabsEnabled values set by the licence block. The earlier
            ' LoadFormResources call ran before those values existed.
            ButtonBar1_LanguageChanged(Langue)

            Me.MiniTabs1.SeasonLocked = True

            Me.AllowDrop = True

            ClearDisplay(0)
            ' Starting the timer last defers opening a startup file until Load has finished and
            ' the form can show it.
            Timer1.Enabled = True

        Catch ex As Exception

            ' Any failure during load only shows the stack trace. The form still opens with
            ' whatever was set before the error.
            MsgBox(ex.StackTrace)

        End Try

    End Sub

    ''' <summary>
    ''' ChkVal is numeric text that is converted when combined with And, and each bit sets one
    ''' option. For example, 8197 (8192+4+1) turns on pricing, a 30-second delay and ShowIPE6IP, and
    ''' leaves NoLimits and tabs 1 to 5 off.
    ''' </summary>
    Private Sub GetOptions(ByVal ChkVal As String)

        modMain.WithPrice = IIf((ChkVal And 1) = 0, False, True) '=== ENABLE PRICING ===
        modMain.NoLimits = IIf((ChkVal And 2) / 2 = 0, False, True) '=== ENABLE NO LIMITS VALUES ===

        ' Delay bits are tested in order, so the last set bit among 4, 8 and 16 wins and bit 32
        ' forces zero. For example, 12 (4+8) gives 60 seconds and 44 (4+8+32) gives 0. With none
        ' of these bits set, EvalDelay keeps its previous value.
        If (ChkVal And 4) / 4 = 1 Then EvalDelay = 30  '==Sec
        If (ChkVal And 8) / 8 = 1 Then EvalDelay = 60 '==Sec
        If (ChkVal And 16) / 16 = 1 Then EvalDelay = 90 '==Sec

        If (ChkVal And 32) / 32 = 1 Then EvalDelay = 0 '==Sec
        ' Tabs 1 to 5 map to bits 128 to 2048; tabs 0 and 6 are not changed here.
        TabsEnabled(1) = IIf((ChkVal And 128) / 128 = 0, False, True)
        TabsEnabled(2) = IIf((ChkVal And 256) / 256 = 0, False, True)
        TabsEnabled(3) = IIf((ChkVal And 512) / 512 = 0, False, True)
        TabsEnabled(4) = IIf((ChkVal And 1024) / 1024 = 0, False, True)
        TabsEnabled(5) = IIf((ChkVal And 2048) / 2048 = 0, False, True)

        modMain.PlateHeightNoLimit = IIf((ChkVal And 4096) / 4096 = 0, False, True)

        modMain.ShowIPE6IP = IIf((ChkVal And 8192) / 8192 = 0, False, True)

    End Sub

    Protected Overrides ReadOnly Property CreateParams() As CreateParams
        Get
            Dim handleParam As CreateParams = MyBase.CreateParams
            ' &H2000000 is WS_EX_COMPOSITED, which paints the form and its child controls
            ' double-buffered and reduces flicker when panels redraw.
            handleParam.ExStyle = handleParam.ExStyle Or &H2000000
            Return handleParam

        End Get
    End Property

    ''' <summary>
    ''' Loading main form resources
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub LoadFormResources()


        Dim resources As New ComponentModel.ComponentResourceManager(GetType(MainForm))

        ' Header texts 0 to 6 follow the tab order, and each is looked up in the current Langue,
        ' so Langue must be set first.
        Me.TabHeader.MainTabHeaderTxt(0) = clsL.ReadValue(Langue.ToUpper, clsLanguages.TextId.btnCalculation)
        Me.TabHeader.MainTabHeaderTxt(1) = clsL.ReadValue(Langue.ToUpper, clsLanguages.TextId.btnOptions)
        Me.TabHeader.MainTabHeaderTxt(2) = clsL.ReadValue(Langue.ToUpper, clsLanguages.TextId.btnMultiUnits)
        Me.TabHeader.MainTabHeaderTxt(3) = clsL.ReadValue(Langue.ToUpper, clsLanguages.TextId.btnButtonBar5CaptionHX1)
        Me.TabHeader.MainTabHeaderTxt(4) = clsL.ReadValue(Langue.ToUpper, clsLanguages.TextId.btnEconomy)
        Me.TabHeader.MainTabHeaderTxt(5) = clsL.ReadValue(Langue.ToUpper, clsLanguages.TextId.btnPol)
        Me.TabHeader.MainTabHeaderTxt(6) = clsL.ReadValue(Langue.ToUpper, clsLanguages.TextId.btnDimensions)

        ' Copies all seven flags to the header, so the shared TabsEnabled array must hold the
        ' licence result before this runs for the header to reflect it.
        Me.TabHeader.TabsEnabled(0) = TabsEnabled(0)
        Me.TabHeader.TabsEnabled(1) = TabsEnabled(1)
        Me.TabHeader.TabsEnabled(2) = TabsEnabled(2)
        Me.TabHeader.TabsEnabled(3) = TabsEnabled(3)
        Me.TabHeader.TabsEnabled(4) = TabsEnabled(4)
        Me.TabHeader.TabsEnabled(5) = TabsEnabled(5)
        Me.TabHeader.TabsEnabled(6) = TabsEnabled(6)


        ' Index 0 holds the summer text and index 1 the winter text; MiniTabs1 receives the array
        ' as its season names.
        Dim sSeason(1) As String
        sSeason(0) = clsL.ReadValue(Langue.ToUpper, clsLanguages.TextId.btnSummer)
        sSeason(1) = clsL.ReadValue(Langue.ToUpper, clsLanguages.TextId.btnWinter)

        Me.MiniTabs1.Seasons = sSeason


    End Sub

    ''' <summary>
    ''' Returns the named string from the form's resource set, or Nothing when no resource has that
    ''' name.
    ''' </summary>
    Private Function GetRes(ByVal ResName As String) As String
        Dim resources As New ComponentModel.ComponentResourceManager(GetType(MainForm))

        Dim Msg As String
        Msg = resources.GetString(ResName)

        Return Msg
    End Function

    ''' <summary>
    ''' Each branch either calls End, which stops the process at once, or sets VarCancelClosing and
    ''' returns. Settings are therefore saved before every End, and VarCancelClosing only matters to
    ''' a caller when the method returns.
    ''' </summary>
    Private Sub ButtonBar1_CloseClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonBar1.CloseClick

        If Me.ProjectModified Then

            Dim Msg As String
            Msg = clsL.ReadValue(Langue.ToUpper, clsLanguages.TextId.MsgFileChangedSave)
            Msg = Msg & vbCrLf & clsL.ReadValue(Langue.ToUpper, clsLanguages.TextId.MsgSaveRequest)

            Dim Rep As MsgBoxResult = MsgBox(Msg, MsgBoxStyle.YesNoCancel, clsL.ReadValue(Langue.ToUpper, clsLanguages.TextId.MsgPleaseConfirm))

            If Rep = MsgBoxResult.Yes Then

                ' The file is written only on OK. Cancelling the save dialog keeps the
                ' application open.
                Me.SaveFileDialog1.Filter = "Brivanix 2009 project files (*.wpf)|*.wpf|All files (*.*)|*.*"
                Me.SaveFileDialog1.DefaultExt = "wpf"
                ' FilterIndex is 1-based, so 2 preselects the second entry, all files.
                Me.SaveFileDialog1.FilterIndex = 2
                Me.SaveFileDialog1.RestoreDirectory = True

                Me.SaveFileDialog1.InitialDirectory = My.Settings.LastPathUsed
                ' Path.Combine adds the separator the folder lacks, as for a drive root. For example,
                ' "C:\" with an empty project name gives "C:\Project.wpf".
                Me.SaveFileDialog1.FileName = System.IO.Path.Combine(My.Settings.LastPathUsed, IIf(Me.txtProject.Text = "", "Project", Me.txtProject.Text) & ".wpf")

                If Me.SaveFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then

                    Dim ClsX As New ClsXML
                    Me.SaveFileDialog1.DefaultExt = ""

                    ClsX.SaveFile(Me.SaveFileDialog1.FileName)

                    Me.ButtonBar1.SaveEnabled = False
                    My.Settings.LastPathUsed = System.IO.Path.GetDirectoryName(Me.SaveFileDialog1.FileName)
                    My.Settings.Save()

                    Me.ProjectModified = False
                Else
                    VarCancelClosing = True
                    Exit Sub
                End If

                VarCancelClosing = False
                ' Window state, position and size are saved so Form1_Load can restore them, and
                ' they must be written before End ends the process.
                My.Settings.WindowState = Me.WindowState
                My.Settings.LastLocation = Me.Location
                My.Settings.MainFormSize = Me.Size
                My.Settings.Save()

                Me.Dispose()
                End

            ElseIf Rep = MsgBoxResult.No Then
                VarCancelClosing = False
                My.Settings.WindowState = Me.WindowState
                My.Settings.LastLocation = Me.Location
                My.Settings.MainFormSize = Me.Size
                My.Settings.Save()

                Me.Dispose()
                End
            Else
                VarCancelClosing = True
                Exit Sub
            End If
        Else
            VarCancelClosing = False
            My.Settings.WindowState = Me.WindowState
            My.Settings.LastLocation = Me.Location
            My.Settings.MainFormSize = Me.Size
            My.Settings.Save()

            Me.Dispose()
            End
        End If

    End Sub

#Region " LanguageChanged "

    Private Sub ButtonBar1_LanguageChanged(ByVal Language As String) Handles ButtonBar1.LanguageChanged

        ' Saved immediately, so the choice persists even when the process later ends through End.
        My.Settings.UserLangPref = Language
        My.Settings.Save()

        Langue = Language.ToUpper

        ' The Language properties are set first, and each ChangeLanguage call then receives the
        ' control's own upper-case value.
        Me.MiniTabs1.Language = Language.ToUpper
        Me.MiniTabsPlain1.Language = Language.ToUpper
        Me.MiniTabsPlain2.Language = Language.ToUpper

        LoadFormResources()

        Me.MiniTabs1.ChangeLanguage(Me.MiniTabs1.Language)
        Me.MiniTabsPlain1.ChangeLanguage(Me.MiniTabsPlain1.Language)
        Me.MiniTabsPlain2.ChangeLanguage(Me.MiniTabsPlain2.Language)

        Me.Invalidate()

        Dim evtargs As New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)

        ' The flag is True only while this refresh runs, so code reached from the refresh handler
        ' can tell that the refresh came from a language change; it is cleared straight after.
        LanguageChanged = True

        btnRefreshHX1_MouseUp(Me, evtargs)

        LanguageChanged = False

        ' Only "FR-CA" gets French tooltips; any other language code falls back to English.
        Select Case Language.ToUpper
            Case "FR-CA"
                ToolTip.SetToolTip(btnDimensions, "Cliquez pour afficher les dimensions")
                ToolTip.SetToolTip(btnRefreshHX1, "Cliquez pour rafraichir la sélection")
                ToolTip.SetToolTip(btnProdInfoHX1, "Cliquez pour afficher la feuille de spécification de produit")
                ToolTip.SetToolTip(btnQuoteHx1, "Cliquez pour demander une soumission")
                ToolTip.SetToolTip(btnWebSiteHX1, "Cliquez pour accèder à notre site web")
            Case Else
                ToolTip.SetToolTip(btnDimensions, "Click to show dimensions")
                ToolTip.SetToolTip(btnRefreshHX1, "Click to refresh selection")
                ToolTip.SetToolTip(btnProdInfoHX1, "Click to see selected product specs sheet")
                ToolTip.SetToolTip(btnQuoteHx1, "Click to ask for a quote")
                ToolTip.SetToolTip(btnWebSiteHX1, "Click to access our website")
        End Select


    End Sub

#End Region

End Class
