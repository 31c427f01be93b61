Imports Microsoft.Win32
Imports System.Math
Imports System.IO
Imports prjClsMilazo
Imports System.Data.SqlClient
Imports Microsoft.Reporting.WinForms
Imports sharpPDF
Imports BaseClass.BaseObject
Imports PrjClsPrice
Imports MelneLin.ClsDatabases
Imports System.Deployment.Application
Imports prjClsWheels
Imports prjClsPlate
Imports prjClsHeatPipe
Imports clsMenus
Imports ClsEcono
Imports TabHeader
Imports MelneLin.OutilMP


''' <summary>
'''  MELNELIN - MAIN FORM - PLATE, WHEEL AND HEATPIPE
''' </summary>
''' <remarks></remarks>
Partial Public Class MainForm
    Inherits System.Windows.Forms.Form


#Region " DECLARATIONS "

    Public clsL As clsLanguages = New clsLanguages()          '[My.Resources.Resources_Languages]->[Language class]

    'Global language variable

    'Flags
    Dim RefreshEnabledHX1 As Boolean = False                  'Disable/Enable button ReCalculate of the Exchanger Data
    Dim RefreshEnabledHX2 As Boolean = False                  'Disable/Enable button ReCalculate of the Price Data
    ''' <summary>
    ''' Alpha 100 of 255 makes this color about 39 percent opaque, so the background shows through.
    ''' </summary>
    Dim HiglightBtn As Color = Color.FromArgb(100, 6, 35, 31) 'Color for Glass things.

    'Exchanger 1 / data from the product information. 
    Friend Cls As ClsDraw = New ClsDraw
    Dim PriceUnHX1 As String = "$ US"                         'Currency $US
    ''' <summary>
    ''' Single holds about seven significant digits, so larger prices lose cents: 123456.78 is
    ''' stored as 123456.78125.
    ''' </summary>
    Dim PriceHX1 As Single = 0                                'Price HX1

    'Exchanger 2 / data from the product information 
    Dim PriceUnHX2 As String = "$ US"                         'Currency $US
    Dim PriceHX2 As Single = 0                                'Price HX2   

    'MODEL NUMBER
    Dim ModelNo As String = ""                                'Unit Model Number
    Friend ModelNumber As String = ""                            'Unit Model Number

    'Classes Variables
    Friend ClsCalculs As clsInterClass = New clsInterClass       'Transfer data between tabs

    Dim RefreshClicked As Boolean = False                     'Refresh flag
    Dim SelectionChanged As Boolean = False                   'List selection change

    ' Variables/flags to validate if a project has been modified.
    Dim ProjectModified As Boolean = False
    Friend ErrorPresentS As Boolean = False
    Friend ErrorPresentW As Boolean = False
    Friend ErrorPresentMsgS As String = ""
    Friend ErrorPresentMsgW As String = ""

    'Variable used to add a delay on the evaluation and display processing.
    Dim EvalDelay As Integer = 0

    'Saving and loading variables.
    Friend LoadFromFile As Boolean = False
    Dim LastFileName As String = ""

    'Menu Name of the last selected tab.
    Dim HeaderSelectedTab As Integer = 1

    Dim reg As Settings = New Settings()
    Dim LanguageChanged As Boolean = False
    Dim ClsConvert As clsConvertion = New clsConvertion()
    Friend FileToLoadOnStartup As String = ""
    ''' <summary>
    ''' Seven flags; only the first and last start enabled, the rest stay off until set.
    ''' </summary>
    Dim TabsEnabled() As Boolean = {True, False, False, False, False, False, True}
    Friend clsEcono As ClsEcono.ClsEconomics = New ClsEcono.ClsEconomics()
    Dim VarCancelClosing As Boolean = False
    Dim SizeHeight As Integer = 0
    Dim SizeWidth As Integer = 0

#End Region

    ''' <summary>
    ''' InitializeComponent restores Location and WindowState from the saved user settings and sets
    ''' Opacity to 0, so the window stays invisible until Opacity is raised.
    ''' </summary>
    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()
    End Sub

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainForm))
        Me.Tab7 = New System.Windows.Forms.Panel()
        Me.Tab7Background = New System.Windows.Forms.PictureBox()
        Me.Tab1Background = New System.Windows.Forms.PictureBox()
        Me.btnWebSiteHX1 = New System.Windows.Forms.PictureBox()
        Me.btnQuoteHx1 = New System.Windows.Forms.PictureBox()
        Me.btnProdInfoHX1 = New System.Windows.Forms.PictureBox()
        Me.btnRefreshHX1 = New System.Windows.Forms.PictureBox()
        Me.ProductTypeHX1 = New System.Windows.Forms.ComboBox()
        Me.txtProject = New System.Windows.Forms.TextBox()
        Me.txtUnit = New System.Windows.Forms.TextBox()
        Me.txtClient = New System.Windows.Forms.TextBox()
        Me.txtQuote = New System.Windows.Forms.TextBox()
        Me.dspTxtCurrencyHX1 = New prjCurrencyBar.CurrencyBar()
        Me.OptionsHX1 = New System.Windows.Forms.PictureBox()
        Me.btnDimensions = New System.Windows.Forms.PictureBox()
        Me.dspTxtPriceHX1 = New System.Windows.Forms.TextBox()
        Me.Tab1 = New System.Windows.Forms.Panel()
        Me.MiniTabs1 = New MiniTabs.MiniTabs()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Tab4Background = New System.Windows.Forms.PictureBox()
        Me.MiniTabsPlain2 = New MiniTabsEcono.MiniTabsPlain()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Tab4 = New System.Windows.Forms.Panel()
        Me.btnRefreshFrost = New System.Windows.Forms.PictureBox()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.Tab5Background = New System.Windows.Forms.PictureBox()
        Me.btnRefreshEcono = New System.Windows.Forms.PictureBox()
        Me.MiniTabsPlain1 = New MiniTabsEcono.MiniTabsPlain()
        Me.Tab5 = New System.Windows.Forms.Panel()
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.ButtonBar1 = New ButtonBar.ButtonBar()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.TabHeader = New TabHeader.TabHeader()
        Me.Tab7.SuspendLayout()
        CType(Me.Tab7Background, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Tab1Background, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnWebSiteHX1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnQuoteHx1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnProdInfoHX1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnRefreshHX1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.OptionsHX1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnDimensions, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Tab1.SuspendLayout()
        CType(Me.Tab4Background, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Tab4.SuspendLayout()
        CType(Me.btnRefreshFrost, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Tab5Background, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnRefreshEcono, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Tab5.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Tab7
        '
        Me.Tab7.BackColor = System.Drawing.Color.Transparent
        Me.Tab7.Controls.Add(Me.Tab7Background)
        Me.Tab7.Location = New System.Drawing.Point(0, 0)
        Me.Tab7.Name = "Tab7"
        Me.Tab7.Size = New System.Drawing.Size(866, 597)
        Me.Tab7.TabIndex = 16
        '
        'Tab7Background
        '
        Me.Tab7Background.BackgroundImage = My.Resources.Resources.Tabs7
        Me.Tab7Background.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Tab7Background.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Tab7Background.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Tab7Background.Location = New System.Drawing.Point(0, 0)
        Me.Tab7Background.Name = "Tab7Background"
        Me.Tab7Background.Size = New System.Drawing.Size(866, 597)
        Me.Tab7Background.TabIndex = 0
        Me.Tab7Background.TabStop = False
        '
        'Tab1Background
        '
        Me.Tab1Background.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.Tab1Background.BackgroundImage = CType(resources.GetObject("Tab1Background.BackgroundImage"), System.Drawing.Image)
        Me.Tab1Background.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Tab1Background.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Tab1Background.Location = New System.Drawing.Point(0, 0)
        Me.Tab1Background.Name = "Tab1Background"
        Me.Tab1Background.Size = New System.Drawing.Size(881, 597)
        Me.Tab1Background.TabIndex = 200
        Me.Tab1Background.TabStop = False
        '
        'btnWebSiteHX1
        '
        Me.btnWebSiteHX1.Image = CType(resources.GetObject("btnWebSiteHX1.Image"), System.Drawing.Image)
        Me.btnWebSiteHX1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnWebSiteHX1.Location = New System.Drawing.Point(15, 518)
        Me.btnWebSiteHX1.Name = "btnWebSiteHX1"
        Me.btnWebSiteHX1.Size = New System.Drawing.Size(240, 25)
        Me.btnWebSiteHX1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.btnWebSiteHX1.TabIndex = 201
        Me.btnWebSiteHX1.TabStop = False
        '
        'btnQuoteHx1
        '
        Me.btnQuoteHx1.Enabled = False
        Me.btnQuoteHx1.Image = CType(resources.GetObject("btnQuoteHx1.Image"), System.Drawing.Image)
        Me.btnQuoteHx1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnQuoteHx1.Location = New System.Drawing.Point(15, 550)
        Me.btnQuoteHx1.Name = "btnQuoteHx1"
        Me.btnQuoteHx1.Size = New System.Drawing.Size(240, 25)
        Me.btnQuoteHx1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.btnQuoteHx1.TabIndex = 202
        Me.btnQuoteHx1.TabStop = False
        '
        'btnProdInfoHX1
        '
        Me.btnProdInfoHX1.Enabled = False
        Me.btnProdInfoHX1.Image = CType(resources.GetObject("btnProdInfoHX1.Image"), System.Drawing.Image)
        Me.btnProdInfoHX1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnProdInfoHX1.Location = New System.Drawing.Point(15, 485)
        Me.btnProdInfoHX1.Name = "btnProdInfoHX1"
        Me.btnProdInfoHX1.Size = New System.Drawing.Size(240, 25)
        Me.btnProdInfoHX1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.btnProdInfoHX1.TabIndex = 203
        Me.btnProdInfoHX1.TabStop = False
        '
        'btnRefreshHX1
        '
        Me.btnRefreshHX1.BackColor = System.Drawing.Color.White
        Me.btnRefreshHX1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnRefreshHX1.Image = CType(resources.GetObject("btnRefreshHX1.Image"), System.Drawing.Image)
        Me.btnRefreshHX1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnRefreshHX1.Location = New System.Drawing.Point(516, 339)
        Me.btnRefreshHX1.Name = "btnRefreshHX1"
        Me.btnRefreshHX1.Size = New System.Drawing.Size(64, 64)
        Me.btnRefreshHX1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.btnRefreshHX1.TabIndex = 204
        Me.btnRefreshHX1.TabStop = False
        '
        'ProductTypeHX1
        '
        Me.ProductTypeHX1.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.ProductTypeHX1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ProductTypeHX1.Font = New System.Drawing.Font("Arial", 14.25!)
        Me.ProductTypeHX1.FormattingEnabled = True
        Me.ProductTypeHX1.Items.AddRange(New Object() {"[ Select ]", "Plate Exchanger", "Energy Recovery Wheel", "Heatpipe", "Wrap Around"})
        Me.ProductTypeHX1.Location = New System.Drawing.Point(20, 30)
        Me.ProductTypeHX1.Name = "ProductTypeHX1"
        Me.ProductTypeHX1.Size = New System.Drawing.Size(239, 30)
        Me.ProductTypeHX1.TabIndex = 0
        '
        'txtProject
        '
        Me.txtProject.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtProject.Font = New System.Drawing.Font("Arial", 9.75!)
        Me.txtProject.Location = New System.Drawing.Point(361, 41)
        Me.txtProject.Name = "txtProject"
        Me.txtProject.Size = New System.Drawing.Size(164, 22)
        Me.txtProject.TabIndex = 207
        '
        'txtUnit
        '
        Me.txtUnit.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtUnit.Font = New System.Drawing.Font("Arial", 9.75!)
        Me.txtUnit.Location = New System.Drawing.Point(361, 62)
        Me.txtUnit.Name = "txtUnit"
        Me.txtUnit.Size = New System.Drawing.Size(164, 22)
        Me.txtUnit.TabIndex = 208
        '
        'txtClient
        '
        Me.txtClient.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtClient.Font = New System.Drawing.Font("Arial", 9.75!)
        Me.txtClient.Location = New System.Drawing.Point(652, 41)
        Me.txtClient.Name = "txtClient"
        Me.txtClient.Size = New System.Drawing.Size(169, 22)
        Me.txtClient.TabIndex = 209
        '
        'txtQuote
        '
        Me.txtQuote.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtQuote.Font = New System.Drawing.Font("Arial", 9.75!)
        Me.txtQuote.Location = New System.Drawing.Point(652, 62)
        Me.txtQuote.Name = "txtQuote"
        Me.txtQuote.Size = New System.Drawing.Size(169, 22)
        Me.txtQuote.TabIndex = 210
        '
        'dspTxtCurrencyHX1
        '
        Me.dspTxtCurrencyHX1.BackColor = System.Drawing.Color.White
        Me.dspTxtCurrencyHX1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.dspTxtCurrencyHX1.Location = New System.Drawing.Point(777, 458)
        Me.dspTxtCurrencyHX1.Name = "dspTxtCurrencyHX1"
        Me.dspTxtCurrencyHX1.SetCurrency = prjCurrencyBar.CurrencyBar.CurencyType.CA
        Me.dspTxtCurrencyHX1.Size = New System.Drawing.Size(72, 24)
        Me.dspTxtCurrencyHX1.TabIndex = 216
        '
        'OptionsHX1
        '
        Me.OptionsHX1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.OptionsHX1.Image = CType(resources.GetObject("OptionsHX1.Image"), System.Drawing.Image)
        Me.OptionsHX1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.OptionsHX1.Location = New System.Drawing.Point(582, 458)
        Me.OptionsHX1.Name = "OptionsHX1"
        Me.OptionsHX1.Size = New System.Drawing.Size(16, 16)
        Me.OptionsHX1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.OptionsHX1.TabIndex = 218
        Me.OptionsHX1.TabStop = False
        Me.OptionsHX1.Visible = False
        '
        'btnDimensions
        '
        Me.btnDimensions.BackColor = System.Drawing.Color.White
        Me.btnDimensions.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnDimensions.Enabled = False
        Me.btnDimensions.Image = CType(resources.GetObject("btnDimensions.Image"), System.Drawing.Image)
        Me.btnDimensions.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnDimensions.Location = New System.Drawing.Point(531, 125)
        Me.btnDimensions.Name = "btnDimensions"
        Me.btnDimensions.Size = New System.Drawing.Size(32, 32)
        Me.btnDimensions.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.btnDimensions.TabIndex = 219
        Me.btnDimensions.TabStop = False
        '
        'dspTxtPriceHX1
        '
        Me.dspTxtPriceHX1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.dspTxtPriceHX1.Location = New System.Drawing.Point(790, 438)
        Me.dspTxtPriceHX1.Name = "dspTxtPriceHX1"
        Me.dspTxtPriceHX1.Size = New System.Drawing.Size(45, 20)
        Me.dspTxtPriceHX1.TabIndex = 220
        '
        'Tab1
        '
        Me.Tab1.BackColor = System.Drawing.Color.White
        Me.Tab1.Controls.Add(Me.dspTxtPriceHX1)
        Me.Tab1.Controls.Add(Me.btnDimensions)
        Me.Tab1.Controls.Add(Me.OptionsHX1)
        Me.Tab1.Controls.Add(Me.dspTxtCurrencyHX1)
        Me.Tab1.Controls.Add(Me.txtQuote)
        Me.Tab1.Controls.Add(Me.txtClient)
        Me.Tab1.Controls.Add(Me.txtUnit)
        Me.Tab1.Controls.Add(Me.txtProject)
        Me.Tab1.Controls.Add(Me.ProductTypeHX1)
        Me.Tab1.Controls.Add(Me.MiniTabs1)
        Me.Tab1.Controls.Add(Me.btnRefreshHX1)
        Me.Tab1.Controls.Add(Me.btnProdInfoHX1)
        Me.Tab1.Controls.Add(Me.btnQuoteHx1)
        Me.Tab1.Controls.Add(Me.btnWebSiteHX1)
        Me.Tab1.Controls.Add(Me.Tab1Background)
        Me.Tab1.Location = New System.Drawing.Point(0, 0)
        Me.Tab1.Name = "Tab1"
        Me.Tab1.Size = New System.Drawing.Size(866, 597)
        Me.Tab1.TabIndex = 3
        '
        'MiniTabs1
        '
        Me.MiniTabs1.BackColor = System.Drawing.Color.White
        Me.MiniTabs1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.MiniTabs1.Language = "En-US"
        Me.MiniTabs1.Location = New System.Drawing.Point(15, 89)
        Me.MiniTabs1.Name = "MiniTabs1"
        Me.MiniTabs1.ProductType = MiniTabs.MiniTabs.ProdType.Plate
        Me.MiniTabs1.SeasonLocked = True
        Me.MiniTabs1.Seasons = New String() {"SUMMER", "WINTER"}
        Me.MiniTabs1.SeasonSelected = MiniTabs.MiniTabs.Season.Summer
        Me.MiniTabs1.Size = New System.Drawing.Size(244, 392)
        Me.MiniTabs1.TabIndex = 198
        '
        'Timer1
        '
        Me.Timer1.Interval = 500
        '
        'Tab4Background
        '
        Me.Tab4Background.BackColor = System.Drawing.Color.Transparent
        Me.Tab4Background.BackgroundImage = My.Resources.Resources.Tabs4
        Me.Tab4Background.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Tab4Background.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Tab4Background.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Tab4Background.Location = New System.Drawing.Point(0, 0)
        Me.Tab4Background.Name = "Tab4Background"
        Me.Tab4Background.Size = New System.Drawing.Size(866, 597)
        Me.Tab4Background.TabIndex = 200
        Me.Tab4Background.TabStop = False
        '
        'MiniTabsPlain2
        '
        Me.MiniTabsPlain2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.MiniTabsPlain2.BackColor = System.Drawing.Color.FromArgb(CType(CType(199, Byte), Integer), CType(CType(211, Byte), Integer), CType(CType(201, Byte), Integer))
        Me.MiniTabsPlain2.GreenTabLocked = True
        Me.MiniTabsPlain2.Language = "En-US"
        Me.MiniTabsPlain2.Location = New System.Drawing.Point(15, 81)
        Me.MiniTabsPlain2.Name = "MiniTabsPlain2"
        Me.MiniTabsPlain2.SelectedTabType = MiniTabsEcono.MiniTabsPlain.TabType.Custom
        Me.MiniTabsPlain2.Size = New System.Drawing.Size(241, 402)
        Me.MiniTabsPlain2.TabIndex = 205
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Label1.Font = New System.Drawing.Font("Arial", 9.75!)
        Me.Label1.ForeColor = System.Drawing.Color.DimGray
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label1.Location = New System.Drawing.Point(361, 42)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(164, 19)
        Me.Label1.TabIndex = 206
        Me.Label1.Text = ""
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Label2.Font = New System.Drawing.Font("Arial", 9.75!)
        Me.Label2.ForeColor = System.Drawing.Color.DimGray
        Me.Label2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label2.Location = New System.Drawing.Point(361, 64)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(164, 19)
        Me.Label2.TabIndex = 207
        Me.Label2.Text = ""
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Label3.Font = New System.Drawing.Font("Arial", 9.75!)
        Me.Label3.ForeColor = System.Drawing.Color.DimGray
        Me.Label3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label3.Location = New System.Drawing.Point(652, 42)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(164, 19)
        Me.Label3.TabIndex = 208
        Me.Label3.Text = ""
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Label4.Font = New System.Drawing.Font("Arial", 9.75!)
        Me.Label4.ForeColor = System.Drawing.Color.DimGray
        Me.Label4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label4.Location = New System.Drawing.Point(652, 64)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(164, 19)
        Me.Label4.TabIndex = 209
        Me.Label4.Text = ""
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Tab4
        '
        Me.Tab4.BackColor = System.Drawing.Color.Transparent
        Me.Tab4.Controls.Add(Me.Label4)
        Me.Tab4.Controls.Add(Me.Label3)
        Me.Tab4.Controls.Add(Me.Label2)
        Me.Tab4.Controls.Add(Me.Label1)
        Me.Tab4.Controls.Add(Me.btnRefreshFrost)
        Me.Tab4.Controls.Add(Me.MiniTabsPlain2)
        Me.Tab4.Controls.Add(Me.Tab4Background)
        Me.Tab4.Location = New System.Drawing.Point(0, 0)
        Me.Tab4.Name = "Tab4"
        Me.Tab4.Size = New System.Drawing.Size(866, 597)
        Me.Tab4.TabIndex = 220
        '
        'btnRefreshFrost
        '
        Me.btnRefreshFrost.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnRefreshFrost.Image = CType(resources.GetObject("btnRefreshFrost.Image"), System.Drawing.Image)
        Me.btnRefreshFrost.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnRefreshFrost.Location = New System.Drawing.Point(516, 339)
        Me.btnRefreshFrost.Name = "btnRefreshFrost"
        Me.btnRefreshFrost.Size = New System.Drawing.Size(64, 64)
        Me.btnRefreshFrost.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.btnRefreshFrost.TabIndex = 204
        Me.btnRefreshFrost.TabStop = False
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.AutoUpgradeEnabled = False
        Me.OpenFileDialog1.Filter = "(*.wpf)|*.wpf"
        Me.OpenFileDialog1.Title = "Open a MelneLin project file"
        '
        'Tab5Background
        '
        Me.Tab5Background.BackColor = System.Drawing.Color.Transparent
        Me.Tab5Background.BackgroundImage = My.Resources.Resources.Tabs5
        Me.Tab5Background.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Tab5Background.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Tab5Background.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Tab5Background.Location = New System.Drawing.Point(0, 0)
        Me.Tab5Background.Name = "Tab5Background"
        Me.Tab5Background.Size = New System.Drawing.Size(866, 597)
        Me.Tab5Background.TabIndex = 200
        Me.Tab5Background.TabStop = False
        '
        'btnRefreshEcono
        '
        Me.btnRefreshEcono.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnRefreshEcono.Image = CType(resources.GetObject("btnRefreshEcono.Image"), System.Drawing.Image)
        Me.btnRefreshEcono.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnRefreshEcono.Location = New System.Drawing.Point(516, 291)
        Me.btnRefreshEcono.Name = "btnRefreshEcono"
        Me.btnRefreshEcono.Size = New System.Drawing.Size(64, 64)
        Me.btnRefreshEcono.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.btnRefreshEcono.TabIndex = 204
        Me.btnRefreshEcono.TabStop = False
        Me.btnRefreshEcono.Visible = False
        '
        'MiniTabsPlain1
        '
        Me.MiniTabsPlain1.BackColor = System.Drawing.Color.White
        Me.MiniTabsPlain1.GreenTabLocked = False
        Me.MiniTabsPlain1.Language = "En-US"
        Me.MiniTabsPlain1.Location = New System.Drawing.Point(15, 89)
        Me.MiniTabsPlain1.Name = "MiniTabsPlain1"
        Me.MiniTabsPlain1.SelectedTabType = MiniTabsEcono.MiniTabsPlain.TabType.Current
        Me.MiniTabsPlain1.Size = New System.Drawing.Size(241, 394)
        Me.MiniTabsPlain1.TabIndex = 205
        '
        'Tab5
        '
        Me.Tab5.BackColor = System.Drawing.Color.Transparent
        Me.Tab5.Controls.Add(Me.MiniTabsPlain1)
        Me.Tab5.Controls.Add(Me.btnRefreshEcono)
        Me.Tab5.Controls.Add(Me.Tab5Background)
        Me.Tab5.Location = New System.Drawing.Point(0, 0)
        Me.Tab5.Name = "Tab5"
        Me.Tab5.Size = New System.Drawing.Size(866, 597)
        Me.Tab5.TabIndex = 219
        '
        'ButtonBar1
        '
        Me.ButtonBar1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonBar1.AutoSize = True
        Me.ButtonBar1.BackColor = System.Drawing.Color.White
        Me.ButtonBar1.HelpEnabled = True
        Me.ButtonBar1.Location = New System.Drawing.Point(435, 23)
        Me.ButtonBar1.Margin = New System.Windows.Forms.Padding(4)
        Me.ButtonBar1.MeasureEnabled = False
        Me.ButtonBar1.Name = "ButtonBar1"
        Me.ButtonBar1.PrintEnabled = False
        Me.ButtonBar1.SaveEnabled = False
        Me.ButtonBar1.Size = New System.Drawing.Size(597, 75)
        Me.ButtonBar1.TabIndex = 10
        '
        'Panel1
        '
        Me.Panel1.AllowDrop = True
        Me.Panel1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.AutoScroll = True
        Me.Panel1.Controls.Add(Me.Tab1)
        Me.Panel1.Controls.Add(Me.Tab5)
        Me.Panel1.Controls.Add(Me.Tab4)
        Me.Panel1.Controls.Add(Me.Tab7)
        Me.Panel1.Location = New System.Drawing.Point(145, 165)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(896, 601)
        Me.Panel1.TabIndex = 221
        '
        'TabHeader
        '
        Me.TabHeader.BackColor = System.Drawing.Color.Transparent
        Me.TabHeader.BackgroundImage = CType(resources.GetObject("TabHeader.BackgroundImage"), System.Drawing.Image)
        Me.TabHeader.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.TabHeader.Location = New System.Drawing.Point(145, 120)
        Me.TabHeader.Name = "TabHeader"
        Me.TabHeader.Size = New System.Drawing.Size(865, 44)
        Me.TabHeader.TabIndex = 222
        '
        'MainForm
        '
        Me.AllowDrop = True
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ClientSize = New System.Drawing.Size(1046, 768)
        Me.Controls.Add(Me.TabHeader)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.ButtonBar1)
        Me.DataBindings.Add(New System.Windows.Forms.Binding("WindowState", My.MySettings.Default, "WindowState", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.DoubleBuffered = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = My.MySettings.Default.LastLocation
        Me.Name = "MainForm"
        Me.Opacity = 0.0R
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "MelneLin"
        Me.WindowState = My.MySettings.Default.WindowState
        Me.Tab7.ResumeLayout(False)
        CType(Me.Tab7Background, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Tab1Background, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnWebSiteHX1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnQuoteHx1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnProdInfoHX1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnRefreshHX1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.OptionsHX1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnDimensions, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Tab1.ResumeLayout(False)
        Me.Tab1.PerformLayout()
        CType(Me.Tab4Background, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Tab4.ResumeLayout(False)
        Me.Tab4.PerformLayout()
        CType(Me.btnRefreshFrost, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Tab5Background, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnRefreshEcono, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Tab5.ResumeLayout(False)
        Me.Tab5.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
