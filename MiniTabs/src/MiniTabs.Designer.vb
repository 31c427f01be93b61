Partial Class MiniTabs
    Inherits System.Windows.Forms.UserControl

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.miniTab2 = New System.Windows.Forms.Panel()
        Me.genT3StaticPressUnits = New System.Windows.Forms.ComboBox()
        Me.genT1StaticPressUnits = New System.Windows.Forms.ComboBox()
        Me.genRAHumidityUnit = New System.Windows.Forms.ComboBox()
        Me.genOAHumidityUnit = New System.Windows.Forms.ComboBox()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.genT3StaticPress = New System.Windows.Forms.TextBox()
        Me.genT1StaticPress = New System.Windows.Forms.TextBox()
        Me.genStandardFlow = New System.Windows.Forms.CheckBox()
        Me.genEATR_OACF = New System.Windows.Forms.CheckBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.genElevation = New System.Windows.Forms.TextBox()
        Me.genElevationUnit = New System.Windows.Forms.ComboBox()
        Me.genRAHumidityS = New System.Windows.Forms.TextBox()
        Me.genRAHumidityW = New System.Windows.Forms.TextBox()
        Me.genRADryBulbS = New System.Windows.Forms.TextBox()
        Me.genRADryBulbW = New System.Windows.Forms.TextBox()
        Me.genRADryBulbUnit = New System.Windows.Forms.ComboBox()
        Me.genRAAirFlowS = New System.Windows.Forms.TextBox()
        Me.genRAAirFlowW = New System.Windows.Forms.TextBox()
        Me.genRAAirflowUnit = New System.Windows.Forms.ComboBox()
        Me.genOAHumidityS = New System.Windows.Forms.TextBox()
        Me.genOAHumidityW = New System.Windows.Forms.TextBox()
        Me.genOADryBulbS = New System.Windows.Forms.TextBox()
        Me.genOADryBulbW = New System.Windows.Forms.TextBox()
        Me.genOADryBulbUnit = New System.Windows.Forms.ComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.genOAAirFlowS = New System.Windows.Forms.TextBox()
        Me.genOAAirFlowW = New System.Windows.Forms.TextBox()
        Me.genOAAirflowUnit = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.PlateTab1 = New System.Windows.Forms.Panel()
        Me.PL_UL = New System.Windows.Forms.CheckBox()
        Me.PLLabSeal = New System.Windows.Forms.CheckBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.PLMiddleChk = New System.Windows.Forms.RadioButton()
        Me.PLSideChk = New System.Windows.Forms.RadioButton()
        Me.PLBypassE = New System.Windows.Forms.RadioButton()
        Me.PLBypassS = New System.Windows.Forms.RadioButton()
        Me.PLESide = New System.Windows.Forms.ComboBox()
        Me.PLSpacing = New System.Windows.Forms.ComboBox()
        Me.PLSSide = New System.Windows.Forms.ComboBox()
        Me.PLHeight = New System.Windows.Forms.ComboBox()
        Me.txtPlateDescription = New System.Windows.Forms.Label()
        Me.PLSpecified = New System.Windows.Forms.CheckBox()
        Me.PLRecirculation = New System.Windows.Forms.CheckBox()
        Me.PLHorizontal = New System.Windows.Forms.CheckBox()
        Me.PLCoating = New System.Windows.Forms.CheckBox()
        Me.PLBypassWidth = New System.Windows.Forms.TextBox()
        Me.PLBypassWidthUnit = New System.Windows.Forms.ComboBox()
        Me.PLSpacingUnit = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.PLESideUnit = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.PLSSideUnit = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.PLHeightUnit = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cboPlateType = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.PictureBox11 = New System.Windows.Forms.PictureBox()
        Me.HeatpipeTab1 = New System.Windows.Forms.Panel()
        Me.HPVert = New System.Windows.Forms.CheckBox()
        Me.HPDP = New System.Windows.Forms.CheckBox()
        Me.HPRows = New System.Windows.Forms.NumericUpDown()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.HPSymSpecified = New System.Windows.Forms.CheckBox()
        Me.HPFinsIn = New System.Windows.Forms.ComboBox()
        Me.HPFinslength = New System.Windows.Forms.ComboBox()
        Me.HPTiltAngle = New System.Windows.Forms.TextBox()
        Me.HPSymSlength = New System.Windows.Forms.TextBox()
        Me.HPSymElength = New System.Windows.Forms.TextBox()
        Me.HPTilt = New System.Windows.Forms.CheckBox()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.HPSym = New System.Windows.Forms.CheckBox()
        Me.HPParallel = New System.Windows.Forms.CheckBox()
        Me.HPStainlessFrame = New System.Windows.Forms.CheckBox()
        Me.HPCoatingES = New System.Windows.Forms.CheckBox()
        Me.HPCoatingSS = New System.Windows.Forms.CheckBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.HPFinslengthUnit = New System.Windows.Forms.ComboBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.HPTubeFace = New System.Windows.Forms.TextBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.WrapAroundTab2 = New System.Windows.Forms.Panel()
        Me.USRAAirFlow = New System.Windows.Forms.TextBox()
        Me.USRAAirflowUnit = New System.Windows.Forms.ComboBox()
        Me.USRAHumidityUnit = New System.Windows.Forms.ComboBox()
        Me.USOAHumidityUnit = New System.Windows.Forms.ComboBox()
        Me.USStdFlow = New System.Windows.Forms.CheckBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.USElevation = New System.Windows.Forms.TextBox()
        Me.USElevationUnit = New System.Windows.Forms.ComboBox()
        Me.USRAHumidity = New System.Windows.Forms.TextBox()
        Me.USRADryBulb = New System.Windows.Forms.TextBox()
        Me.USRADryBulbUnit = New System.Windows.Forms.ComboBox()
        Me.USOAHumidity = New System.Windows.Forms.TextBox()
        Me.USOADryBulb = New System.Windows.Forms.TextBox()
        Me.USOADryBulbUnit = New System.Windows.Forms.ComboBox()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.USOAAirFlow = New System.Windows.Forms.TextBox()
        Me.USOAAirflowUnit = New System.Windows.Forms.ComboBox()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.WheelTab1 = New System.Windows.Forms.Panel()
        Me.whCheckBoxRPM = New System.Windows.Forms.CheckBox()
        Me.whPassive = New System.Windows.Forms.RadioButton()
        Me.WhRPM = New System.Windows.Forms.TextBox()
        Me.WhPurgeAngle = New System.Windows.Forms.ComboBox()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.whCorrugation = New System.Windows.Forms.ComboBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.whRAStaticPressUnits = New System.Windows.Forms.ComboBox()
        Me.whOAStaticPressUnits = New System.Windows.Forms.ComboBox()
        Me.whDiameter = New System.Windows.Forms.ComboBox()
        Me.whSensibleOnly = New System.Windows.Forms.RadioButton()
        Me.whTotal = New System.Windows.Forms.RadioButton()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.whParallelFlow = New System.Windows.Forms.CheckBox()
        Me.whFieldInsta = New System.Windows.Forms.CheckBox()
        Me.whRAStaticPress = New System.Windows.Forms.TextBox()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.whOAStaticPress = New System.Windows.Forms.TextBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.whPurge = New System.Windows.Forms.CheckBox()
        Me.whDiameterUnit = New System.Windows.Forms.ComboBox()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.WrapAroundTab1 = New System.Windows.Forms.Panel()
        Me.USRows = New System.Windows.Forms.NumericUpDown()
        Me.USFinsIn = New System.Windows.Forms.ComboBox()
        Me.USFinslength = New System.Windows.Forms.ComboBox()
        Me.USSpaceBetween = New System.Windows.Forms.TextBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.USSpaceBetweenUnit = New System.Windows.Forms.ComboBox()
        Me.USStainlessFrame = New System.Windows.Forms.CheckBox()
        Me.USCoating = New System.Windows.Forms.CheckBox()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.USFinslengthUnit = New System.Windows.Forms.ComboBox()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.USTubeFace = New System.Windows.Forms.TextBox()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.miniTab2.SuspendLayout()
        Me.PlateTab1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBox11, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.HeatpipeTab1.SuspendLayout()
        CType(Me.HPRows, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.WrapAroundTab2.SuspendLayout()
        Me.WheelTab1.SuspendLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.WrapAroundTab1.SuspendLayout()
        CType(Me.USRows, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        'miniTab2
        Me.miniTab2.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.miniTab2.Controls.Add(Me.genT3StaticPressUnits)
        Me.miniTab2.Controls.Add(Me.genT1StaticPressUnits)
        Me.miniTab2.Controls.Add(Me.genRAHumidityUnit)
        Me.miniTab2.Controls.Add(Me.genOAHumidityUnit)
        Me.miniTab2.Controls.Add(Me.Label48)
        Me.miniTab2.Controls.Add(Me.Label47)
        Me.miniTab2.Controls.Add(Me.genT3StaticPress)
        Me.miniTab2.Controls.Add(Me.genT1StaticPress)
        Me.miniTab2.Controls.Add(Me.genStandardFlow)
        Me.miniTab2.Controls.Add(Me.genEATR_OACF)
        Me.miniTab2.Controls.Add(Me.Label18)
        Me.miniTab2.Controls.Add(Me.Label17)
        Me.miniTab2.Controls.Add(Me.Label15)
        Me.miniTab2.Controls.Add(Me.Label14)
        Me.miniTab2.Controls.Add(Me.Label12)
        Me.miniTab2.Controls.Add(Me.Label11)
        Me.miniTab2.Controls.Add(Me.Label9)
        Me.miniTab2.Controls.Add(Me.Label8)
        Me.miniTab2.Controls.Add(Me.genElevation)
        Me.miniTab2.Controls.Add(Me.genElevationUnit)
        Me.miniTab2.Controls.Add(Me.genRAHumidityS)
        Me.miniTab2.Controls.Add(Me.genRAHumidityW)
        Me.miniTab2.Controls.Add(Me.genRADryBulbS)
        Me.miniTab2.Controls.Add(Me.genRADryBulbW)
        Me.miniTab2.Controls.Add(Me.genRADryBulbUnit)
        Me.miniTab2.Controls.Add(Me.genRAAirFlowS)
        Me.miniTab2.Controls.Add(Me.genRAAirFlowW)
        Me.miniTab2.Controls.Add(Me.genRAAirflowUnit)
        Me.miniTab2.Controls.Add(Me.genOAHumidityS)
        Me.miniTab2.Controls.Add(Me.genOAHumidityW)
        Me.miniTab2.Controls.Add(Me.genOADryBulbS)
        Me.miniTab2.Controls.Add(Me.genOADryBulbW)
        Me.miniTab2.Controls.Add(Me.genOADryBulbUnit)
        Me.miniTab2.Controls.Add(Me.Label7)
        Me.miniTab2.Controls.Add(Me.genOAAirFlowS)
        Me.miniTab2.Controls.Add(Me.genOAAirFlowW)
        Me.miniTab2.Controls.Add(Me.genOAAirflowUnit)
        Me.miniTab2.Controls.Add(Me.Label6)
        Me.miniTab2.Controls.Add(Me.Label10)
        Me.miniTab2.Controls.Add(Me.Label16)
        Me.miniTab2.Controls.Add(Me.Label13)
        Me.miniTab2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.miniTab2.Location = New System.Drawing.Point(6, 377)
        Me.miniTab2.Name = "miniTab2"
        Me.miniTab2.Size = New System.Drawing.Size(223, 311)
        Me.miniTab2.TabIndex = 98
        Me.miniTab2.Visible = False
        'genT3StaticPressUnits
        Me.genT3StaticPressUnits.BackColor = System.Drawing.Color.FromArgb(CType(CType(244, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.genT3StaticPressUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.genT3StaticPressUnits.FormattingEnabled = True
        Me.genT3StaticPressUnits.Location = New System.Drawing.Point(165, 263)
        Me.genT3StaticPressUnits.Name = "genT3StaticPressUnits"
        Me.genT3StaticPressUnits.Size = New System.Drawing.Size(55, 22)
        Me.genT3StaticPressUnits.TabIndex = 24
        Me.genT3StaticPressUnits.TabStop = False
        'genT1StaticPressUnits
        Me.genT1StaticPressUnits.BackColor = System.Drawing.Color.FromArgb(CType(CType(244, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.genT1StaticPressUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.genT1StaticPressUnits.FormattingEnabled = True
        Me.genT1StaticPressUnits.Location = New System.Drawing.Point(165, 242)
        Me.genT1StaticPressUnits.Name = "genT1StaticPressUnits"
        Me.genT1StaticPressUnits.Size = New System.Drawing.Size(55, 22)
        Me.genT1StaticPressUnits.TabIndex = 22
        Me.genT1StaticPressUnits.TabStop = False
        'genRAHumidityUnit
        Me.genRAHumidityUnit.BackColor = System.Drawing.Color.FromArgb(CType(CType(244, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.genRAHumidityUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.genRAHumidityUnit.FormattingEnabled = True
        Me.genRAHumidityUnit.Location = New System.Drawing.Point(165, 172)
        Me.genRAHumidityUnit.Name = "genRAHumidityUnit"
        Me.genRAHumidityUnit.Size = New System.Drawing.Size(55, 22)
        Me.genRAHumidityUnit.TabIndex = 17
        Me.genRAHumidityUnit.TabStop = False
        'genOAHumidityUnit
        Me.genOAHumidityUnit.BackColor = System.Drawing.Color.FromArgb(CType(CType(244, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.genOAHumidityUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.genOAHumidityUnit.FormattingEnabled = True
        Me.genOAHumidityUnit.Location = New System.Drawing.Point(164, 74)
        Me.genOAHumidityUnit.Name = "genOAHumidityUnit"
        Me.genOAHumidityUnit.Size = New System.Drawing.Size(55, 22)
        Me.genOAHumidityUnit.TabIndex = 14
        Me.genOAHumidityUnit.TabStop = False
        'Label48
        Me.Label48.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label48.ForeColor = System.Drawing.Color.Black
        Me.Label48.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label48.Location = New System.Drawing.Point(169, 269)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(40, 21)
        Me.Label48.TabIndex = 51
        Me.Label48.Text = "Pa"
        'Label47
        Me.Label47.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label47.ForeColor = System.Drawing.Color.Black
        Me.Label47.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label47.Location = New System.Drawing.Point(169, 246)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(40, 21)
        Me.Label47.TabIndex = 50
        Me.Label47.Text = "Pa"
        'genT3StaticPress
        Me.genT3StaticPress.BackColor = System.Drawing.Color.White
        Me.genT3StaticPress.Location = New System.Drawing.Point(123, 265)
        Me.genT3StaticPress.Name = "genT3StaticPress"
        Me.genT3StaticPress.Size = New System.Drawing.Size(40, 20)
        Me.genT3StaticPress.TabIndex = 23
        Me.genT3StaticPress.Text = "0"
        Me.genT3StaticPress.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        'genT1StaticPress
        Me.genT1StaticPress.BackColor = System.Drawing.Color.White
        Me.genT1StaticPress.Location = New System.Drawing.Point(123, 244)
        Me.genT1StaticPress.Name = "genT1StaticPress"
        Me.genT1StaticPress.Size = New System.Drawing.Size(40, 20)
        Me.genT1StaticPress.TabIndex = 21
        Me.genT1StaticPress.Text = "1.5"
        Me.genT1StaticPress.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        'genStandardFlow
        Me.genStandardFlow.AutoSize = True
        Me.genStandardFlow.Checked = True
        Me.genStandardFlow.CheckState = System.Windows.Forms.CheckState.Checked
        Me.genStandardFlow.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.genStandardFlow.Location = New System.Drawing.Point(6, 288)
        Me.genStandardFlow.Name = "genStandardFlow"
        Me.genStandardFlow.Size = New System.Drawing.Size(102, 18)
        Me.genStandardFlow.TabIndex = 25
        Me.genStandardFlow.Text = "Standard flow"
        Me.genStandardFlow.UseVisualStyleBackColor = True
        'genEATR_OACF
        Me.genEATR_OACF.AutoSize = True
        Me.genEATR_OACF.Checked = True
        Me.genEATR_OACF.CheckState = System.Windows.Forms.CheckState.Checked
        Me.genEATR_OACF.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.genEATR_OACF.Location = New System.Drawing.Point(6, 226)
        Me.genEATR_OACF.Name = "genEATR_OACF"
        Me.genEATR_OACF.Size = New System.Drawing.Size(87, 18)
        Me.genEATR_OACF.TabIndex = 20
        Me.genEATR_OACF.Text = "EATR-OACF"
        Me.genEATR_OACF.UseVisualStyleBackColor = True
        'Label18
        Me.Label18.AutoSize = True
        Me.Label18.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.Label18.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label18.ForeColor = System.Drawing.Color.FromArgb(CType(CType(6, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(31, Byte), Integer))
        Me.Label18.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label18.Location = New System.Drawing.Point(10, 269)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(111, 14)
        Me.Label18.TabIndex = 45
        Me.Label18.Text = "T3 Static pressure:"
        'Label17
        Me.Label17.AutoSize = True
        Me.Label17.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.Label17.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label17.ForeColor = System.Drawing.Color.FromArgb(CType(CType(6, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(31, Byte), Integer))
        Me.Label17.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label17.Location = New System.Drawing.Point(10, 246)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(111, 14)
        Me.Label17.TabIndex = 44
        Me.Label17.Text = "T1 Static pressure:"
        'Label15
        Me.Label15.AutoSize = True
        Me.Label15.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.Label15.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label15.ForeColor = System.Drawing.Color.FromArgb(CType(CType(6, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(31, Byte), Integer))
        Me.Label15.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label15.Location = New System.Drawing.Point(4, 156)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(52, 14)
        Me.Label15.TabIndex = 42
        Me.Label15.Text = "DryBulb:"
        'Label14
        Me.Label14.AutoSize = True
        Me.Label14.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.Label14.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label14.ForeColor = System.Drawing.Color.FromArgb(CType(CType(6, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(31, Byte), Integer))
        Me.Label14.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label14.Location = New System.Drawing.Point(4, 134)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(50, 14)
        Me.Label14.TabIndex = 41
        Me.Label14.Text = "Airflow:"
        'Label12
        Me.Label12.AutoSize = True
        Me.Label12.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.Label12.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label12.ForeColor = System.Drawing.Color.FromArgb(CType(CType(6, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(31, Byte), Integer))
        Me.Label12.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label12.Location = New System.Drawing.Point(3, 56)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(55, 14)
        Me.Label12.TabIndex = 39
        Me.Label12.Text = "Dry bulb:"
        'Label11
        Me.Label11.AutoSize = True
        Me.Label11.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.Label11.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label11.ForeColor = System.Drawing.Color.FromArgb(CType(CType(6, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(31, Byte), Integer))
        Me.Label11.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label11.Location = New System.Drawing.Point(3, 202)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(53, 14)
        Me.Label11.TabIndex = 37
        Me.Label11.Text = "Altitude:"
        'Label9
        Me.Label9.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.Label9.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label9.ForeColor = System.Drawing.Color.FromArgb(CType(CType(6, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(31, Byte), Integer))
        Me.Label9.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label9.Location = New System.Drawing.Point(0, 117)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(223, 14)
        Me.Label9.TabIndex = 28
        Me.Label9.Text = "Summer/Winter"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        'Label8
        Me.Label8.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.Label8.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(6, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(31, Byte), Integer))
        Me.Label8.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label8.Location = New System.Drawing.Point(0, 18)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(223, 14)
        Me.Label8.TabIndex = 27
        Me.Label8.Text = "Summer/Winter"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        'genElevation
        Me.genElevation.BackColor = System.Drawing.Color.White
        Me.genElevation.Location = New System.Drawing.Point(79, 200)
        Me.genElevation.Name = "genElevation"
        Me.genElevation.Size = New System.Drawing.Size(84, 20)
        Me.genElevation.TabIndex = 18
        Me.genElevation.Text = "0"
        Me.genElevation.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        'genElevationUnit
        Me.genElevationUnit.BackColor = System.Drawing.Color.FromArgb(CType(CType(244, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.genElevationUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.genElevationUnit.FormattingEnabled = True
        Me.genElevationUnit.Location = New System.Drawing.Point(165, 199)
        Me.genElevationUnit.Name = "genElevationUnit"
        Me.genElevationUnit.Size = New System.Drawing.Size(55, 22)
        Me.genElevationUnit.TabIndex = 19
        Me.genElevationUnit.TabStop = False
        'genRAHumidityS
        Me.genRAHumidityS.BackColor = System.Drawing.Color.White
        Me.genRAHumidityS.Location = New System.Drawing.Point(79, 174)
        Me.genRAHumidityS.Name = "genRAHumidityS"
        Me.genRAHumidityS.Size = New System.Drawing.Size(40, 20)
        Me.genRAHumidityS.TabIndex = 5
        Me.genRAHumidityS.Text = "50"
        Me.genRAHumidityS.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        'genRAHumidityW
        Me.genRAHumidityW.BackColor = System.Drawing.Color.White
        Me.genRAHumidityW.Location = New System.Drawing.Point(123, 174)
        Me.genRAHumidityW.Name = "genRAHumidityW"
        Me.genRAHumidityW.Size = New System.Drawing.Size(40, 20)
        Me.genRAHumidityW.TabIndex = 11
        Me.genRAHumidityW.Text = "30"
        Me.genRAHumidityW.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        'genRADryBulbS
        Me.genRADryBulbS.BackColor = System.Drawing.Color.White
        Me.genRADryBulbS.Location = New System.Drawing.Point(79, 153)
        Me.genRADryBulbS.Name = "genRADryBulbS"
        Me.genRADryBulbS.Size = New System.Drawing.Size(40, 20)
        Me.genRADryBulbS.TabIndex = 4
        Me.genRADryBulbS.Text = "23,89"
        Me.genRADryBulbS.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        'genRADryBulbW
        Me.genRADryBulbW.BackColor = System.Drawing.Color.White
        Me.genRADryBulbW.Location = New System.Drawing.Point(123, 153)
        Me.genRADryBulbW.Name = "genRADryBulbW"
        Me.genRADryBulbW.Size = New System.Drawing.Size(40, 20)
        Me.genRADryBulbW.TabIndex = 10
        Me.genRADryBulbW.Text = "21,11"
        Me.genRADryBulbW.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        'genRADryBulbUnit
        Me.genRADryBulbUnit.BackColor = System.Drawing.Color.FromArgb(CType(CType(244, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.genRADryBulbUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.genRADryBulbUnit.FormattingEnabled = True
        Me.genRADryBulbUnit.Location = New System.Drawing.Point(165, 152)
        Me.genRADryBulbUnit.Name = "genRADryBulbUnit"
        Me.genRADryBulbUnit.Size = New System.Drawing.Size(55, 22)
        Me.genRADryBulbUnit.TabIndex = 16
        Me.genRADryBulbUnit.TabStop = False
        'genRAAirFlowS
        Me.genRAAirFlowS.BackColor = System.Drawing.Color.White
        Me.genRAAirFlowS.Location = New System.Drawing.Point(79, 132)
        Me.genRAAirFlowS.Name = "genRAAirFlowS"
        Me.genRAAirFlowS.Size = New System.Drawing.Size(40, 20)
        Me.genRAAirFlowS.TabIndex = 3
        Me.genRAAirFlowS.Text = "5000"
        Me.genRAAirFlowS.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        'genRAAirFlowW
        Me.genRAAirFlowW.BackColor = System.Drawing.Color.White
        Me.genRAAirFlowW.Location = New System.Drawing.Point(123, 132)
        Me.genRAAirFlowW.Name = "genRAAirFlowW"
        Me.genRAAirFlowW.Size = New System.Drawing.Size(40, 20)
        Me.genRAAirFlowW.TabIndex = 9
        Me.genRAAirFlowW.Text = "5000"
        Me.genRAAirFlowW.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        'genRAAirflowUnit
        Me.genRAAirflowUnit.BackColor = System.Drawing.Color.FromArgb(CType(CType(244, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.genRAAirflowUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.genRAAirflowUnit.FormattingEnabled = True
        Me.genRAAirflowUnit.Location = New System.Drawing.Point(165, 131)
        Me.genRAAirflowUnit.Name = "genRAAirflowUnit"
        Me.genRAAirflowUnit.Size = New System.Drawing.Size(55, 22)
        Me.genRAAirflowUnit.TabIndex = 15
        Me.genRAAirflowUnit.TabStop = False
        'genOAHumidityS
        Me.genOAHumidityS.BackColor = System.Drawing.Color.White
        Me.genOAHumidityS.Location = New System.Drawing.Point(78, 75)
        Me.genOAHumidityS.Name = "genOAHumidityS"
        Me.genOAHumidityS.Size = New System.Drawing.Size(40, 20)
        Me.genOAHumidityS.TabIndex = 2
        Me.genOAHumidityS.Text = "50"
        Me.genOAHumidityS.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        'genOAHumidityW
        Me.genOAHumidityW.BackColor = System.Drawing.Color.White
        Me.genOAHumidityW.Location = New System.Drawing.Point(122, 75)
        Me.genOAHumidityW.Name = "genOAHumidityW"
        Me.genOAHumidityW.Size = New System.Drawing.Size(40, 20)
        Me.genOAHumidityW.TabIndex = 8
        Me.genOAHumidityW.Text = "50"
        Me.genOAHumidityW.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        'genOADryBulbS
        Me.genOADryBulbS.BackColor = System.Drawing.Color.White
        Me.genOADryBulbS.Location = New System.Drawing.Point(78, 54)
        Me.genOADryBulbS.Name = "genOADryBulbS"
        Me.genOADryBulbS.Size = New System.Drawing.Size(40, 20)
        Me.genOADryBulbS.TabIndex = 1
        Me.genOADryBulbS.Text = "33,33"
        Me.genOADryBulbS.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        'genOADryBulbW
        Me.genOADryBulbW.BackColor = System.Drawing.Color.White
        Me.genOADryBulbW.Location = New System.Drawing.Point(122, 54)
        Me.genOADryBulbW.Name = "genOADryBulbW"
        Me.genOADryBulbW.Size = New System.Drawing.Size(40, 20)
        Me.genOADryBulbW.TabIndex = 7
        Me.genOADryBulbW.Text = "0"
        Me.genOADryBulbW.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        'genOADryBulbUnit
        Me.genOADryBulbUnit.BackColor = System.Drawing.Color.FromArgb(CType(CType(244, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.genOADryBulbUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.genOADryBulbUnit.FormattingEnabled = True
        Me.genOADryBulbUnit.Location = New System.Drawing.Point(164, 53)
        Me.genOADryBulbUnit.Name = "genOADryBulbUnit"
        Me.genOADryBulbUnit.Size = New System.Drawing.Size(55, 22)
        Me.genOADryBulbUnit.TabIndex = 13
        Me.genOADryBulbUnit.TabStop = False
        'Label7
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.Label7.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(6, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(31, Byte), Integer))
        Me.Label7.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label7.Location = New System.Drawing.Point(3, 33)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(50, 14)
        Me.Label7.TabIndex = 9
        Me.Label7.Text = "Airflow:"
        'genOAAirFlowS
        Me.genOAAirFlowS.BackColor = System.Drawing.Color.White
        Me.genOAAirFlowS.Location = New System.Drawing.Point(78, 33)
        Me.genOAAirFlowS.Name = "genOAAirFlowS"
        Me.genOAAirFlowS.Size = New System.Drawing.Size(40, 20)
        Me.genOAAirFlowS.TabIndex = 0
        Me.genOAAirFlowS.Text = "5000"
        Me.genOAAirFlowS.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        'genOAAirFlowW
        Me.genOAAirFlowW.BackColor = System.Drawing.Color.White
        Me.genOAAirFlowW.Location = New System.Drawing.Point(122, 33)
        Me.genOAAirFlowW.Name = "genOAAirFlowW"
        Me.genOAAirFlowW.Size = New System.Drawing.Size(40, 20)
        Me.genOAAirFlowW.TabIndex = 6
        Me.genOAAirFlowW.Text = "5000"
        Me.genOAAirFlowW.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        'genOAAirflowUnit
        Me.genOAAirflowUnit.BackColor = System.Drawing.Color.FromArgb(CType(CType(244, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.genOAAirflowUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.genOAAirflowUnit.FormattingEnabled = True
        Me.genOAAirflowUnit.Location = New System.Drawing.Point(164, 32)
        Me.genOAAirflowUnit.Name = "genOAAirflowUnit"
        Me.genOAAirflowUnit.Size = New System.Drawing.Size(55, 22)
        Me.genOAAirflowUnit.TabIndex = 12
        Me.genOAAirflowUnit.TabStop = False
        'Label6
        Me.Label6.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.Label6.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold)
        Me.Label6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(6, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(31, Byte), Integer))
        Me.Label6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label6.Location = New System.Drawing.Point(0, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(223, 18)
        Me.Label6.TabIndex = 1
        Me.Label6.Text = "Outdoor air"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        'Label10
        Me.Label10.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.Label10.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold)
        Me.Label10.ForeColor = System.Drawing.Color.FromArgb(CType(CType(6, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(31, Byte), Integer))
        Me.Label10.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label10.Location = New System.Drawing.Point(0, 99)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(223, 18)
        Me.Label10.TabIndex = 29
        Me.Label10.Text = "Return air"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        'Label16
        Me.Label16.AutoSize = True
        Me.Label16.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.Label16.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label16.ForeColor = System.Drawing.Color.FromArgb(CType(CType(6, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(31, Byte), Integer))
        Me.Label16.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label16.Location = New System.Drawing.Point(4, 179)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(181, 14)
        Me.Label16.TabIndex = 43
        Me.Label16.Text = "Humidity:                                     % "
        'Label13
        Me.Label13.AutoSize = True
        Me.Label13.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.Label13.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label13.ForeColor = System.Drawing.Color.FromArgb(CType(CType(6, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(31, Byte), Integer))
        Me.Label13.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label13.Location = New System.Drawing.Point(3, 77)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(181, 14)
        Me.Label13.TabIndex = 40
        Me.Label13.Text = "Humidity:                                     % "
        'PlateTab1
        Me.PlateTab1.BackColor = System.Drawing.Color.White
        Me.PlateTab1.Controls.Add(Me.PL_UL)
        Me.PlateTab1.Controls.Add(Me.PLLabSeal)
        Me.PlateTab1.Controls.Add(Me.Button1)
        Me.PlateTab1.Controls.Add(Me.Panel1)
        Me.PlateTab1.Controls.Add(Me.PLBypassE)
        Me.PlateTab1.Controls.Add(Me.PLBypassS)
        Me.PlateTab1.Controls.Add(Me.PLESide)
        Me.PlateTab1.Controls.Add(Me.PLSpacing)
        Me.PlateTab1.Controls.Add(Me.PLSSide)
        Me.PlateTab1.Controls.Add(Me.PLHeight)
        Me.PlateTab1.Controls.Add(Me.txtPlateDescription)
        Me.PlateTab1.Controls.Add(Me.PLSpecified)
        Me.PlateTab1.Controls.Add(Me.PLRecirculation)
        Me.PlateTab1.Controls.Add(Me.PLHorizontal)
        Me.PlateTab1.Controls.Add(Me.PLCoating)
        Me.PlateTab1.Controls.Add(Me.PLBypassWidth)
        Me.PlateTab1.Controls.Add(Me.PLBypassWidthUnit)
        Me.PlateTab1.Controls.Add(Me.PLSpacingUnit)
        Me.PlateTab1.Controls.Add(Me.Label5)
        Me.PlateTab1.Controls.Add(Me.PLESideUnit)
        Me.PlateTab1.Controls.Add(Me.Label4)
        Me.PlateTab1.Controls.Add(Me.PLSSideUnit)
        Me.PlateTab1.Controls.Add(Me.Label3)
        Me.PlateTab1.Controls.Add(Me.PLHeightUnit)
        Me.PlateTab1.Controls.Add(Me.Label2)
        Me.PlateTab1.Controls.Add(Me.cboPlateType)
        Me.PlateTab1.Controls.Add(Me.Label1)
        Me.PlateTab1.Controls.Add(Me.PictureBox11)
        Me.PlateTab1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.PlateTab1.Location = New System.Drawing.Point(6, 56)
        Me.PlateTab1.Name = "PlateTab1"
        Me.PlateTab1.Size = New System.Drawing.Size(223, 311)
        Me.PlateTab1.TabIndex = 99
        'PL_UL
        Me.PL_UL.AutoSize = True
        Me.PL_UL.Enabled = False
        Me.PL_UL.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.PL_UL.Location = New System.Drawing.Point(5, 133)
        Me.PL_UL.Name = "PL_UL"
        Me.PL_UL.Size = New System.Drawing.Size(40, 18)
        Me.PL_UL.TabIndex = 53
        Me.PL_UL.Text = "UL"
        Me.PL_UL.UseVisualStyleBackColor = True
        Me.PL_UL.Visible = False
        'PLLabSeal
        Me.PLLabSeal.AutoSize = True
        Me.PLLabSeal.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.PLLabSeal.Location = New System.Drawing.Point(5, 165)
        Me.PLLabSeal.Name = "PLLabSeal"
        Me.PLLabSeal.Size = New System.Drawing.Size(72, 18)
        Me.PLLabSeal.TabIndex = 52
        Me.PLLabSeal.Text = "Lab Seal"
        Me.PLLabSeal.UseVisualStyleBackColor = True
        Me.PLLabSeal.Visible = False
        'Button1
        Me.Button1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Button1.Location = New System.Drawing.Point(2, 183)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(99, 22)
        Me.Button1.TabIndex = 11
        Me.Button1.Text = "Reset Bypass"
        Me.Button1.UseVisualStyleBackColor = True
        'Panel1
        Me.Panel1.Controls.Add(Me.PLMiddleChk)
        Me.Panel1.Controls.Add(Me.PLSideChk)
        Me.Panel1.Location = New System.Drawing.Point(3, 240)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(98, 37)
        Me.Panel1.TabIndex = 51
        'PLMiddleChk
        Me.PLMiddleChk.AutoSize = True
        Me.PLMiddleChk.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.PLMiddleChk.Location = New System.Drawing.Point(18, 17)
        Me.PLMiddleChk.Name = "PLMiddleChk"
        Me.PLMiddleChk.Size = New System.Drawing.Size(62, 18)
        Me.PLMiddleChk.TabIndex = 15
        Me.PLMiddleChk.TabStop = True
        Me.PLMiddleChk.Text = "Middle"
        Me.PLMiddleChk.UseVisualStyleBackColor = True
        'PLSideChk
        Me.PLSideChk.AutoSize = True
        Me.PLSideChk.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.PLSideChk.Location = New System.Drawing.Point(18, 2)
        Me.PLSideChk.Name = "PLSideChk"
        Me.PLSideChk.Size = New System.Drawing.Size(49, 18)
        Me.PLSideChk.TabIndex = 14
        Me.PLSideChk.TabStop = True
        Me.PLSideChk.Text = "Side"
        Me.PLSideChk.UseVisualStyleBackColor = True
        'PLBypassE
        Me.PLBypassE.AutoSize = True
        Me.PLBypassE.Enabled = False
        Me.PLBypassE.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.PLBypassE.Location = New System.Drawing.Point(4, 222)
        Me.PLBypassE.Name = "PLBypassE"
        Me.PLBypassE.Size = New System.Drawing.Size(111, 18)
        Me.PLBypassE.TabIndex = 13
        Me.PLBypassE.TabStop = True
        Me.PLBypassE.Text = "Bypass Exhaust"
        Me.PLBypassE.UseVisualStyleBackColor = True
        Me.PLBypassE.Visible = False
        'PLBypassS
        Me.PLBypassS.AutoSize = True
        Me.PLBypassS.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.PLBypassS.Location = New System.Drawing.Point(4, 206)
        Me.PLBypassS.Name = "PLBypassS"
        Me.PLBypassS.Size = New System.Drawing.Size(105, 18)
        Me.PLBypassS.TabIndex = 12
        Me.PLBypassS.TabStop = True
        Me.PLBypassS.Text = "Bypass Supply"
        Me.PLBypassS.UseVisualStyleBackColor = True
        'PLESide
        Me.PLESide.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.PLESide.FormattingEnabled = True
        Me.PLESide.Location = New System.Drawing.Point(104, 87)
        Me.PLESide.Name = "PLESide"
        Me.PLESide.Size = New System.Drawing.Size(67, 22)
        Me.PLESide.TabIndex = 5
        'PLSpacing
        Me.PLSpacing.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.PLSpacing.FormattingEnabled = True
        Me.PLSpacing.Location = New System.Drawing.Point(104, 108)
        Me.PLSpacing.Name = "PLSpacing"
        Me.PLSpacing.Size = New System.Drawing.Size(67, 22)
        Me.PLSpacing.TabIndex = 7
        'PLSSide
        Me.PLSSide.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.PLSSide.FormattingEnabled = True
        Me.PLSSide.Location = New System.Drawing.Point(104, 66)
        Me.PLSSide.Name = "PLSSide"
        Me.PLSSide.Size = New System.Drawing.Size(67, 22)
        Me.PLSSide.TabIndex = 3
        'PLHeight
        Me.PLHeight.Location = New System.Drawing.Point(104, 45)
        Me.PLHeight.Name = "PLHeight"
        Me.PLHeight.Size = New System.Drawing.Size(67, 22)
        Me.PLHeight.TabIndex = 1
        'txtPlateDescription
        Me.txtPlateDescription.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtPlateDescription.ForeColor = System.Drawing.Color.Green
        Me.txtPlateDescription.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.txtPlateDescription.Location = New System.Drawing.Point(2, 27)
        Me.txtPlateDescription.Name = "txtPlateDescription"
        Me.txtPlateDescription.Size = New System.Drawing.Size(221, 15)
        Me.txtPlateDescription.TabIndex = 42
        'PLSpecified
        Me.PLSpecified.AutoSize = True
        Me.PLSpecified.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.PLSpecified.Location = New System.Drawing.Point(3, 294)
        Me.PLSpecified.Name = "PLSpecified"
        Me.PLSpecified.Size = New System.Drawing.Size(77, 18)
        Me.PLSpecified.TabIndex = 17
        Me.PLSpecified.Text = "Specified"
        Me.PLSpecified.UseVisualStyleBackColor = True
        'PLRecirculation
        Me.PLRecirculation.Enabled = False
        Me.PLRecirculation.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.PLRecirculation.Location = New System.Drawing.Point(3, 278)
        Me.PLRecirculation.Name = "PLRecirculation"
        Me.PLRecirculation.Size = New System.Drawing.Size(97, 18)
        Me.PLRecirculation.TabIndex = 16
        Me.PLRecirculation.Text = "Recirculation"
        Me.PLRecirculation.UseVisualStyleBackColor = True
        Me.PLRecirculation.Visible = False
        'PLHorizontal
        Me.PLHorizontal.AutoSize = True
        Me.PLHorizontal.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.PLHorizontal.Location = New System.Drawing.Point(5, 149)
        Me.PLHorizontal.Name = "PLHorizontal"
        Me.PLHorizontal.Size = New System.Drawing.Size(144, 18)
        Me.PLHorizontal.TabIndex = 10
        Me.PLHorizontal.Text = "Horizontal installation"
        Me.PLHorizontal.UseVisualStyleBackColor = True
        'PLCoating
        Me.PLCoating.AutoSize = True
        Me.PLCoating.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.PLCoating.Location = New System.Drawing.Point(5, 133)
        Me.PLCoating.Name = "PLCoating"
        Me.PLCoating.Size = New System.Drawing.Size(68, 18)
        Me.PLCoating.TabIndex = 9
        Me.PLCoating.Text = "Coating"
        Me.PLCoating.UseVisualStyleBackColor = True
        'PLBypassWidth
        Me.PLBypassWidth.BackColor = System.Drawing.Color.White
        Me.PLBypassWidth.Enabled = False
        Me.PLBypassWidth.Location = New System.Drawing.Point(101, 291)
        Me.PLBypassWidth.Name = "PLBypassWidth"
        Me.PLBypassWidth.Size = New System.Drawing.Size(67, 20)
        Me.PLBypassWidth.TabIndex = 18
        Me.PLBypassWidth.Text = "0"
        Me.PLBypassWidth.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        'PLBypassWidthUnit
        Me.PLBypassWidthUnit.BackColor = System.Drawing.Color.Gainsboro
        Me.PLBypassWidthUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.PLBypassWidthUnit.Enabled = False
        Me.PLBypassWidthUnit.FormattingEnabled = True
        Me.PLBypassWidthUnit.Location = New System.Drawing.Point(170, 290)
        Me.PLBypassWidthUnit.Name = "PLBypassWidthUnit"
        Me.PLBypassWidthUnit.Size = New System.Drawing.Size(50, 22)
        Me.PLBypassWidthUnit.TabIndex = 19
        Me.PLBypassWidthUnit.TabStop = False
        'PLSpacingUnit
        Me.PLSpacingUnit.BackColor = System.Drawing.Color.Gainsboro
        Me.PLSpacingUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.PLSpacingUnit.FormattingEnabled = True
        Me.PLSpacingUnit.Location = New System.Drawing.Point(173, 109)
        Me.PLSpacingUnit.Name = "PLSpacingUnit"
        Me.PLSpacingUnit.Size = New System.Drawing.Size(50, 22)
        Me.PLSpacingUnit.TabIndex = 8
        Me.PLSpacingUnit.TabStop = False
        'Label5
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label5.Location = New System.Drawing.Point(2, 111)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(53, 14)
        Me.Label5.TabIndex = 11
        Me.Label5.Text = "Spacing:"
        'PLESideUnit
        Me.PLESideUnit.BackColor = System.Drawing.Color.Gainsboro
        Me.PLESideUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.PLESideUnit.FormattingEnabled = True
        Me.PLESideUnit.Location = New System.Drawing.Point(173, 88)
        Me.PLESideUnit.Name = "PLESideUnit"
        Me.PLESideUnit.Size = New System.Drawing.Size(50, 22)
        Me.PLESideUnit.TabIndex = 6
        Me.PLESideUnit.TabStop = False
        'Label4
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label4.Location = New System.Drawing.Point(2, 91)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(104, 14)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "Exhaust side (S2):"
        'PLSSideUnit
        Me.PLSSideUnit.BackColor = System.Drawing.Color.Gainsboro
        Me.PLSSideUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.PLSSideUnit.FormattingEnabled = True
        Me.PLSSideUnit.Location = New System.Drawing.Point(173, 67)
        Me.PLSSideUnit.Name = "PLSSideUnit"
        Me.PLSSideUnit.Size = New System.Drawing.Size(50, 22)
        Me.PLSSideUnit.TabIndex = 4
        Me.PLSSideUnit.TabStop = False
        'Label3
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label3.Location = New System.Drawing.Point(2, 70)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(98, 14)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Supply side (S1):"
        'PLHeightUnit
        Me.PLHeightUnit.BackColor = System.Drawing.Color.Gainsboro
        Me.PLHeightUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.PLHeightUnit.FormattingEnabled = True
        Me.PLHeightUnit.Location = New System.Drawing.Point(173, 46)
        Me.PLHeightUnit.Name = "PLHeightUnit"
        Me.PLHeightUnit.Size = New System.Drawing.Size(50, 22)
        Me.PLHeightUnit.TabIndex = 2
        Me.PLHeightUnit.TabStop = False
        'Label2
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label2.Location = New System.Drawing.Point(2, 49)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(63, 14)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Height (H):"
        'cboPlateType
        Me.cboPlateType.BackColor = System.Drawing.Color.Gainsboro
        Me.cboPlateType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPlateType.Font = New System.Drawing.Font("Arial Narrow", 9.0!, System.Drawing.FontStyle.Bold)
        Me.cboPlateType.FormattingEnabled = True
        Me.cboPlateType.Items.AddRange(New Object() {"ICS1", "ICE2", "ICCO1", "Milazo", "PHE500 & PHE500UL", "IPE5", "IPE6", "SAM", "Milazo F"})
        Me.cboPlateType.Location = New System.Drawing.Point(104, 2)
        Me.cboPlateType.Name = "cboPlateType"
        Me.cboPlateType.Size = New System.Drawing.Size(119, 24)
        Me.cboPlateType.TabIndex = 0
        'Label1
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label1.Location = New System.Drawing.Point(2, 5)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(64, 14)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Plate type:"
        'PictureBox11
        Me.PictureBox11.Image = Global.MiniTabs.My.Resources.Resources.MiniPlate1
        Me.PictureBox11.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.PictureBox11.Location = New System.Drawing.Point(110, 165)
        Me.PictureBox11.Name = "PictureBox11"
        Me.PictureBox11.Size = New System.Drawing.Size(116, 105)
        Me.PictureBox11.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox11.TabIndex = 22
        Me.PictureBox11.TabStop = False
        'HeatpipeTab1
        Me.HeatpipeTab1.BackColor = System.Drawing.Color.White
        Me.HeatpipeTab1.Controls.Add(Me.HPVert)
        Me.HeatpipeTab1.Controls.Add(Me.HPDP)
        Me.HeatpipeTab1.Controls.Add(Me.HPRows)
        Me.HeatpipeTab1.Controls.Add(Me.Label49)
        Me.HeatpipeTab1.Controls.Add(Me.Label41)
        Me.HeatpipeTab1.Controls.Add(Me.HPSymSpecified)
        Me.HeatpipeTab1.Controls.Add(Me.HPFinsIn)
        Me.HeatpipeTab1.Controls.Add(Me.HPFinslength)
        Me.HeatpipeTab1.Controls.Add(Me.HPTiltAngle)
        Me.HeatpipeTab1.Controls.Add(Me.HPSymSlength)
        Me.HeatpipeTab1.Controls.Add(Me.HPSymElength)
        Me.HeatpipeTab1.Controls.Add(Me.HPTilt)
        Me.HeatpipeTab1.Controls.Add(Me.Label45)
        Me.HeatpipeTab1.Controls.Add(Me.Label23)
        Me.HeatpipeTab1.Controls.Add(Me.HPSym)
        Me.HeatpipeTab1.Controls.Add(Me.HPParallel)
        Me.HeatpipeTab1.Controls.Add(Me.HPStainlessFrame)
        Me.HeatpipeTab1.Controls.Add(Me.HPCoatingES)
        Me.HeatpipeTab1.Controls.Add(Me.HPCoatingSS)
        Me.HeatpipeTab1.Controls.Add(Me.Label19)
        Me.HeatpipeTab1.Controls.Add(Me.Label20)
        Me.HeatpipeTab1.Controls.Add(Me.HPFinslengthUnit)
        Me.HeatpipeTab1.Controls.Add(Me.Label21)
        Me.HeatpipeTab1.Controls.Add(Me.HPTubeFace)
        Me.HeatpipeTab1.Controls.Add(Me.Label22)
        Me.HeatpipeTab1.Controls.Add(Me.PictureBox1)
        Me.HeatpipeTab1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.HeatpipeTab1.Location = New System.Drawing.Point(247, 56)
        Me.HeatpipeTab1.Name = "HeatpipeTab1"
        Me.HeatpipeTab1.Size = New System.Drawing.Size(223, 311)
        Me.HeatpipeTab1.TabIndex = 100
        'HPVert
        Me.HPVert.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.HPVert.Location = New System.Drawing.Point(6, 138)
        Me.HPVert.Name = "HPVert"
        Me.HPVert.Size = New System.Drawing.Size(130, 24)
        Me.HPVert.TabIndex = 58
        Me.HPVert.Text = "Vertical installation"
        Me.HPVert.UseVisualStyleBackColor = True
        'HPDP
        Me.HPDP.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.HPDP.Location = New System.Drawing.Point(6, 119)
        Me.HPDP.Name = "HPDP"
        Me.HPDP.Size = New System.Drawing.Size(156, 24)
        Me.HPDP.TabIndex = 57
        Me.HPDP.Text = "Double Central partition"
        Me.HPDP.UseVisualStyleBackColor = True
        'HPRows
        Me.HPRows.Location = New System.Drawing.Point(123, 59)
        Me.HPRows.Maximum = New Decimal(New Integer() {8, 0, 0, 0})
        Me.HPRows.Minimum = New Decimal(New Integer() {5, 0, 0, 0})
        Me.HPRows.Name = "HPRows"
        Me.HPRows.Size = New System.Drawing.Size(43, 20)
        Me.HPRows.TabIndex = 3
        Me.HPRows.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.HPRows.Value = New Decimal(New Integer() {7, 0, 0, 0})
        'Label49
        Me.Label49.Enabled = False
        Me.Label49.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label49.ForeColor = System.Drawing.Color.Black
        Me.Label49.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label49.Location = New System.Drawing.Point(183, 276)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(35, 14)
        Me.Label49.TabIndex = 54
        Me.Label49.Text = "in"
        'Label41
        Me.Label41.Enabled = False
        Me.Label41.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label41.ForeColor = System.Drawing.Color.Black
        Me.Label41.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label41.Location = New System.Drawing.Point(183, 255)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(35, 14)
        Me.Label41.TabIndex = 53
        Me.Label41.Text = "in"
        'HPSymSpecified
        Me.HPSymSpecified.AutoSize = True
        Me.HPSymSpecified.Enabled = False
        Me.HPSymSpecified.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.HPSymSpecified.Location = New System.Drawing.Point(21, 237)
        Me.HPSymSpecified.Name = "HPSymSpecified"
        Me.HPSymSpecified.Size = New System.Drawing.Size(77, 18)
        Me.HPSymSpecified.TabIndex = 10
        Me.HPSymSpecified.Text = "Specified"
        Me.HPSymSpecified.UseVisualStyleBackColor = True
        'HPFinsIn
        Me.HPFinsIn.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.HPFinsIn.Enabled = False
        Me.HPFinsIn.FormattingEnabled = True
        Me.HPFinsIn.Items.AddRange(New Object() {"5", "7", "9", "11"})
        Me.HPFinsIn.Location = New System.Drawing.Point(123, 79)
        Me.HPFinsIn.Name = "HPFinsIn"
        Me.HPFinsIn.Size = New System.Drawing.Size(43, 22)
        Me.HPFinsIn.TabIndex = 4
        'HPFinslength
        Me.HPFinslength.FormattingEnabled = True
        Me.HPFinslength.Location = New System.Drawing.Point(86, 36)
        Me.HPFinslength.Name = "HPFinslength"
        Me.HPFinslength.Size = New System.Drawing.Size(80, 22)
        Me.HPFinslength.TabIndex = 1
        Me.HPFinslength.Text = "2438,4"
        'HPTiltAngle
        Me.HPTiltAngle.BackColor = System.Drawing.Color.White
        Me.HPTiltAngle.Location = New System.Drawing.Point(78, 282)
        Me.HPTiltAngle.Name = "HPTiltAngle"
        Me.HPTiltAngle.Size = New System.Drawing.Size(42, 20)
        Me.HPTiltAngle.TabIndex = 14
        Me.HPTiltAngle.Text = "0"
        Me.HPTiltAngle.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.HPTiltAngle.Visible = False
        'HPSymSlength
        Me.HPSymSlength.BackColor = System.Drawing.Color.White
        Me.HPSymSlength.Enabled = False
        Me.HPSymSlength.Location = New System.Drawing.Point(126, 252)
        Me.HPSymSlength.Name = "HPSymSlength"
        Me.HPSymSlength.Size = New System.Drawing.Size(55, 20)
        Me.HPSymSlength.TabIndex = 11
        Me.HPSymSlength.Text = "0"
        Me.HPSymSlength.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        'HPSymElength
        Me.HPSymElength.BackColor = System.Drawing.Color.White
        Me.HPSymElength.Enabled = False
        Me.HPSymElength.Location = New System.Drawing.Point(126, 273)
        Me.HPSymElength.Name = "HPSymElength"
        Me.HPSymElength.Size = New System.Drawing.Size(55, 20)
        Me.HPSymElength.TabIndex = 12
        Me.HPSymElength.Text = "0"
        Me.HPSymElength.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        'HPTilt
        Me.HPTilt.AutoSize = True
        Me.HPTilt.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.HPTilt.Location = New System.Drawing.Point(5, 284)
        Me.HPTilt.Name = "HPTilt"
        Me.HPTilt.Size = New System.Drawing.Size(177, 18)
        Me.HPTilt.TabIndex = 13
        Me.HPTilt.Text = "Tilt angle                  degrees"
        Me.HPTilt.UseVisualStyleBackColor = True
        Me.HPTilt.Visible = False
        'Label45
        Me.Label45.AutoSize = True
        Me.Label45.Enabled = False
        Me.Label45.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label45.ForeColor = System.Drawing.Color.Black
        Me.Label45.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label45.Location = New System.Drawing.Point(35, 278)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(91, 14)
        Me.Label45.TabIndex = 42
        Me.Label45.Text = "Exhaust length:"
        'Label23
        Me.Label23.AutoSize = True
        Me.Label23.Enabled = False
        Me.Label23.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label23.ForeColor = System.Drawing.Color.Black
        Me.Label23.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label23.Location = New System.Drawing.Point(35, 255)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(85, 14)
        Me.Label23.TabIndex = 41
        Me.Label23.Text = "Supply length:"
        'HPSym
        Me.HPSym.AutoSize = True
        Me.HPSym.Checked = True
        Me.HPSym.CheckState = System.Windows.Forms.CheckState.Checked
        Me.HPSym.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.HPSym.Location = New System.Drawing.Point(6, 212)
        Me.HPSym.Name = "HPSym"
        Me.HPSym.Size = New System.Drawing.Size(84, 18)
        Me.HPSym.TabIndex = 9
        Me.HPSym.Text = "Symetrical"
        Me.HPSym.UseVisualStyleBackColor = True
        'HPParallel
        Me.HPParallel.AutoSize = True
        Me.HPParallel.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.HPParallel.Location = New System.Drawing.Point(6, 178)
        Me.HPParallel.Name = "HPParallel"
        Me.HPParallel.Size = New System.Drawing.Size(93, 18)
        Me.HPParallel.TabIndex = 8
        Me.HPParallel.Text = "Parallel flow"
        Me.HPParallel.UseVisualStyleBackColor = True
        'HPStainlessFrame
        Me.HPStainlessFrame.AutoSize = True
        Me.HPStainlessFrame.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.HPStainlessFrame.Location = New System.Drawing.Point(6, 160)
        Me.HPStainlessFrame.Name = "HPStainlessFrame"
        Me.HPStainlessFrame.Size = New System.Drawing.Size(144, 18)
        Me.HPStainlessFrame.TabIndex = 7
        Me.HPStainlessFrame.Text = "Stainless steel frame"
        Me.HPStainlessFrame.UseVisualStyleBackColor = True
        'HPCoatingES
        Me.HPCoatingES.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.HPCoatingES.Location = New System.Drawing.Point(6, 99)
        Me.HPCoatingES.Name = "HPCoatingES"
        Me.HPCoatingES.Size = New System.Drawing.Size(144, 24)
        Me.HPCoatingES.TabIndex = 55
        Me.HPCoatingES.Text = "Coating Heresite"
        Me.HPCoatingES.UseVisualStyleBackColor = True
        'HPCoatingSS
        Me.HPCoatingSS.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.HPCoatingSS.Location = New System.Drawing.Point(119, 106)
        Me.HPCoatingSS.Name = "HPCoatingSS"
        Me.HPCoatingSS.Size = New System.Drawing.Size(101, 24)
        Me.HPCoatingSS.TabIndex = 56
        Me.HPCoatingSS.UseVisualStyleBackColor = True
        Me.HPCoatingSS.Visible = False
        'Label19
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label19.ForeColor = System.Drawing.Color.Black
        Me.Label19.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label19.Location = New System.Drawing.Point(3, 82)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(46, 14)
        Me.Label19.TabIndex = 11
        Me.Label19.Text = "Fins/In:"
        'Label20
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label20.ForeColor = System.Drawing.Color.Black
        Me.Label20.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label20.Location = New System.Drawing.Point(3, 61)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(70, 14)
        Me.Label20.TabIndex = 8
        Me.Label20.Text = "No of rows:"
        'HPFinslengthUnit
        Me.HPFinslengthUnit.BackColor = System.Drawing.Color.Gainsboro
        Me.HPFinslengthUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.HPFinslengthUnit.FormattingEnabled = True
        Me.HPFinslengthUnit.Location = New System.Drawing.Point(168, 36)
        Me.HPFinslengthUnit.Name = "HPFinslengthUnit"
        Me.HPFinslengthUnit.Size = New System.Drawing.Size(50, 22)
        Me.HPFinslengthUnit.TabIndex = 2
        Me.HPFinslengthUnit.TabStop = False
        'Label21
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label21.ForeColor = System.Drawing.Color.Black
        Me.Label21.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label21.Location = New System.Drawing.Point(3, 40)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(85, 14)
        Me.Label21.TabIndex = 5
        Me.Label21.Text = "Finned length:"
        'HPTubeFace
        Me.HPTubeFace.BackColor = System.Drawing.Color.White
        Me.HPTubeFace.Location = New System.Drawing.Point(123, 16)
        Me.HPTubeFace.Name = "HPTubeFace"
        Me.HPTubeFace.Size = New System.Drawing.Size(43, 20)
        Me.HPTubeFace.TabIndex = 0
        Me.HPTubeFace.Text = "18"
        Me.HPTubeFace.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        'Label22
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label22.ForeColor = System.Drawing.Color.Black
        Me.Label22.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label22.Location = New System.Drawing.Point(3, 19)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(76, 14)
        Me.Label22.TabIndex = 2
        Me.Label22.Text = "Tube in face:"
        'PictureBox1
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.PictureBox1.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(223, 311)
        Me.PictureBox1.TabIndex = 45
        Me.PictureBox1.TabStop = False
        'WrapAroundTab2
        Me.WrapAroundTab2.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.WrapAroundTab2.Controls.Add(Me.USRAAirFlow)
        Me.WrapAroundTab2.Controls.Add(Me.USRAAirflowUnit)
        Me.WrapAroundTab2.Controls.Add(Me.USRAHumidityUnit)
        Me.WrapAroundTab2.Controls.Add(Me.USOAHumidityUnit)
        Me.WrapAroundTab2.Controls.Add(Me.USStdFlow)
        Me.WrapAroundTab2.Controls.Add(Me.Label27)
        Me.WrapAroundTab2.Controls.Add(Me.Label30)
        Me.WrapAroundTab2.Controls.Add(Me.Label31)
        Me.WrapAroundTab2.Controls.Add(Me.Label32)
        Me.WrapAroundTab2.Controls.Add(Me.Label33)
        Me.WrapAroundTab2.Controls.Add(Me.USElevation)
        Me.WrapAroundTab2.Controls.Add(Me.USElevationUnit)
        Me.WrapAroundTab2.Controls.Add(Me.USRAHumidity)
        Me.WrapAroundTab2.Controls.Add(Me.USRADryBulb)
        Me.WrapAroundTab2.Controls.Add(Me.USRADryBulbUnit)
        Me.WrapAroundTab2.Controls.Add(Me.USOAHumidity)
        Me.WrapAroundTab2.Controls.Add(Me.USOADryBulb)
        Me.WrapAroundTab2.Controls.Add(Me.USOADryBulbUnit)
        Me.WrapAroundTab2.Controls.Add(Me.Label34)
        Me.WrapAroundTab2.Controls.Add(Me.USOAAirFlow)
        Me.WrapAroundTab2.Controls.Add(Me.USOAAirflowUnit)
        Me.WrapAroundTab2.Controls.Add(Me.Label35)
        Me.WrapAroundTab2.Controls.Add(Me.Label36)
        Me.WrapAroundTab2.Controls.Add(Me.Label26)
        Me.WrapAroundTab2.Controls.Add(Me.Label29)
        Me.WrapAroundTab2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.WrapAroundTab2.Location = New System.Drawing.Point(247, 380)
        Me.WrapAroundTab2.Name = "WrapAroundTab2"
        Me.WrapAroundTab2.Size = New System.Drawing.Size(223, 311)
        Me.WrapAroundTab2.TabIndex = 101
        Me.WrapAroundTab2.Visible = False
        'USRAAirFlow
        Me.USRAAirFlow.BackColor = System.Drawing.Color.White
        Me.USRAAirFlow.Location = New System.Drawing.Point(79, 283)
        Me.USRAAirFlow.Name = "USRAAirFlow"
        Me.USRAAirFlow.Size = New System.Drawing.Size(84, 20)
        Me.USRAAirFlow.TabIndex = 39
        Me.USRAAirFlow.Text = "5000"
        Me.USRAAirFlow.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.USRAAirFlow.Visible = False
        'USRAAirflowUnit
        Me.USRAAirflowUnit.BackColor = System.Drawing.Color.FromArgb(CType(CType(244, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.USRAAirflowUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.USRAAirflowUnit.FormattingEnabled = True
        Me.USRAAirflowUnit.Location = New System.Drawing.Point(165, 282)
        Me.USRAAirflowUnit.Name = "USRAAirflowUnit"
        Me.USRAAirflowUnit.Size = New System.Drawing.Size(55, 22)
        Me.USRAAirflowUnit.TabIndex = 40
        Me.USRAAirflowUnit.TabStop = False
        Me.USRAAirflowUnit.Visible = False
        'USRAHumidityUnit
        Me.USRAHumidityUnit.BackColor = System.Drawing.Color.FromArgb(CType(CType(244, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.USRAHumidityUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.USRAHumidityUnit.FormattingEnabled = True
        Me.USRAHumidityUnit.Location = New System.Drawing.Point(165, 173)
        Me.USRAHumidityUnit.Name = "USRAHumidityUnit"
        Me.USRAHumidityUnit.Size = New System.Drawing.Size(55, 22)
        Me.USRAHumidityUnit.TabIndex = 35
        Me.USRAHumidityUnit.TabStop = False
        'USOAHumidityUnit
        Me.USOAHumidityUnit.BackColor = System.Drawing.Color.FromArgb(CType(CType(244, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.USOAHumidityUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.USOAHumidityUnit.FormattingEnabled = True
        Me.USOAHumidityUnit.Location = New System.Drawing.Point(164, 74)
        Me.USOAHumidityUnit.Name = "USOAHumidityUnit"
        Me.USOAHumidityUnit.Size = New System.Drawing.Size(55, 22)
        Me.USOAHumidityUnit.TabIndex = 31
        Me.USOAHumidityUnit.TabStop = False
        'USStdFlow
        Me.USStdFlow.AutoSize = True
        Me.USStdFlow.Checked = True
        Me.USStdFlow.CheckState = System.Windows.Forms.CheckState.Checked
        Me.USStdFlow.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.USStdFlow.Location = New System.Drawing.Point(3, 259)
        Me.USStdFlow.Name = "USStdFlow"
        Me.USStdFlow.Size = New System.Drawing.Size(102, 18)
        Me.USStdFlow.TabIndex = 38
        Me.USStdFlow.Text = "Standard flow"
        Me.USStdFlow.UseVisualStyleBackColor = True
        'Label27
        Me.Label27.AutoSize = True
        Me.Label27.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.Label27.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label27.ForeColor = System.Drawing.Color.FromArgb(CType(CType(6, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(31, Byte), Integer))
        Me.Label27.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label27.Location = New System.Drawing.Point(3, 156)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(52, 14)
        Me.Label27.TabIndex = 42
        Me.Label27.Text = "DryBulb:"
        'Label30
        Me.Label30.AutoSize = True
        Me.Label30.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.Label30.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label30.ForeColor = System.Drawing.Color.FromArgb(CType(CType(6, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(31, Byte), Integer))
        Me.Label30.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label30.Location = New System.Drawing.Point(3, 56)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(55, 14)
        Me.Label30.TabIndex = 39
        Me.Label30.Text = "Dry bulb:"
        'Label31
        Me.Label31.AutoSize = True
        Me.Label31.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.Label31.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label31.ForeColor = System.Drawing.Color.FromArgb(CType(CType(6, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(31, Byte), Integer))
        Me.Label31.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label31.Location = New System.Drawing.Point(3, 217)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(53, 14)
        Me.Label31.TabIndex = 37
        Me.Label31.Text = "Altitude:"
        'Label32
        Me.Label32.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.Label32.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label32.ForeColor = System.Drawing.Color.FromArgb(CType(CType(6, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(31, Byte), Integer))
        Me.Label32.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label32.Location = New System.Drawing.Point(3, 132)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(223, 14)
        Me.Label32.TabIndex = 28
        Me.Label32.Text = "Summer"
        Me.Label32.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        'Label33
        Me.Label33.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.Label33.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label33.ForeColor = System.Drawing.Color.FromArgb(CType(CType(6, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(31, Byte), Integer))
        Me.Label33.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label33.Location = New System.Drawing.Point(0, 18)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(223, 14)
        Me.Label33.TabIndex = 27
        Me.Label33.Text = "Summer"
        Me.Label33.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        'USElevation
        Me.USElevation.BackColor = System.Drawing.Color.White
        Me.USElevation.Location = New System.Drawing.Point(78, 215)
        Me.USElevation.Name = "USElevation"
        Me.USElevation.Size = New System.Drawing.Size(84, 20)
        Me.USElevation.TabIndex = 36
        Me.USElevation.Text = "0"
        Me.USElevation.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        'USElevationUnit
        Me.USElevationUnit.BackColor = System.Drawing.Color.FromArgb(CType(CType(244, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.USElevationUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.USElevationUnit.FormattingEnabled = True
        Me.USElevationUnit.Location = New System.Drawing.Point(164, 214)
        Me.USElevationUnit.Name = "USElevationUnit"
        Me.USElevationUnit.Size = New System.Drawing.Size(55, 22)
        Me.USElevationUnit.TabIndex = 37
        Me.USElevationUnit.TabStop = False
        'USRAHumidity
        Me.USRAHumidity.BackColor = System.Drawing.Color.White
        Me.USRAHumidity.Location = New System.Drawing.Point(78, 174)
        Me.USRAHumidity.Name = "USRAHumidity"
        Me.USRAHumidity.Size = New System.Drawing.Size(85, 20)
        Me.USRAHumidity.TabIndex = 34
        Me.USRAHumidity.Text = "100"
        Me.USRAHumidity.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        'USRADryBulb
        Me.USRADryBulb.BackColor = System.Drawing.Color.White
        Me.USRADryBulb.Location = New System.Drawing.Point(78, 153)
        Me.USRADryBulb.Name = "USRADryBulb"
        Me.USRADryBulb.Size = New System.Drawing.Size(85, 20)
        Me.USRADryBulb.TabIndex = 32
        Me.USRADryBulb.Text = "12.78"
        Me.USRADryBulb.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        'USRADryBulbUnit
        Me.USRADryBulbUnit.BackColor = System.Drawing.Color.FromArgb(CType(CType(244, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.USRADryBulbUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.USRADryBulbUnit.FormattingEnabled = True
        Me.USRADryBulbUnit.Location = New System.Drawing.Point(165, 152)
        Me.USRADryBulbUnit.Name = "USRADryBulbUnit"
        Me.USRADryBulbUnit.Size = New System.Drawing.Size(55, 22)
        Me.USRADryBulbUnit.TabIndex = 33
        Me.USRADryBulbUnit.TabStop = False
        'USOAHumidity
        Me.USOAHumidity.BackColor = System.Drawing.Color.White
        Me.USOAHumidity.Location = New System.Drawing.Point(78, 75)
        Me.USOAHumidity.Name = "USOAHumidity"
        Me.USOAHumidity.Size = New System.Drawing.Size(84, 20)
        Me.USOAHumidity.TabIndex = 30
        Me.USOAHumidity.Text = "50"
        Me.USOAHumidity.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        'USOADryBulb
        Me.USOADryBulb.BackColor = System.Drawing.Color.White
        Me.USOADryBulb.Location = New System.Drawing.Point(78, 54)
        Me.USOADryBulb.Name = "USOADryBulb"
        Me.USOADryBulb.Size = New System.Drawing.Size(84, 20)
        Me.USOADryBulb.TabIndex = 28
        Me.USOADryBulb.Text = "33,33"
        Me.USOADryBulb.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        'USOADryBulbUnit
        Me.USOADryBulbUnit.BackColor = System.Drawing.Color.FromArgb(CType(CType(244, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.USOADryBulbUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.USOADryBulbUnit.FormattingEnabled = True
        Me.USOADryBulbUnit.Location = New System.Drawing.Point(164, 53)
        Me.USOADryBulbUnit.Name = "USOADryBulbUnit"
        Me.USOADryBulbUnit.Size = New System.Drawing.Size(55, 22)
        Me.USOADryBulbUnit.TabIndex = 29
        Me.USOADryBulbUnit.TabStop = False
        'Label34
        Me.Label34.AutoSize = True
        Me.Label34.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.Label34.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label34.ForeColor = System.Drawing.Color.FromArgb(CType(CType(6, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(31, Byte), Integer))
        Me.Label34.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label34.Location = New System.Drawing.Point(3, 33)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(50, 14)
        Me.Label34.TabIndex = 9
        Me.Label34.Text = "Airflow:"
        'USOAAirFlow
        Me.USOAAirFlow.BackColor = System.Drawing.Color.White
        Me.USOAAirFlow.Location = New System.Drawing.Point(78, 33)
        Me.USOAAirFlow.Name = "USOAAirFlow"
        Me.USOAAirFlow.Size = New System.Drawing.Size(84, 20)
        Me.USOAAirFlow.TabIndex = 26
        Me.USOAAirFlow.Text = "5000"
        Me.USOAAirFlow.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        'USOAAirflowUnit
        Me.USOAAirflowUnit.BackColor = System.Drawing.Color.FromArgb(CType(CType(244, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.USOAAirflowUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.USOAAirflowUnit.FormattingEnabled = True
        Me.USOAAirflowUnit.Location = New System.Drawing.Point(164, 32)
        Me.USOAAirflowUnit.Name = "USOAAirflowUnit"
        Me.USOAAirflowUnit.Size = New System.Drawing.Size(55, 22)
        Me.USOAAirflowUnit.TabIndex = 27
        Me.USOAAirflowUnit.TabStop = False
        'Label35
        Me.Label35.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.Label35.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold)
        Me.Label35.ForeColor = System.Drawing.Color.FromArgb(CType(CType(6, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(31, Byte), Integer))
        Me.Label35.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label35.Location = New System.Drawing.Point(0, 0)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(223, 18)
        Me.Label35.TabIndex = 1
        Me.Label35.Text = "Outdoor air"
        Me.Label35.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        'Label36
        Me.Label36.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.Label36.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold)
        Me.Label36.ForeColor = System.Drawing.Color.FromArgb(CType(CType(6, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(31, Byte), Integer))
        Me.Label36.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label36.Location = New System.Drawing.Point(3, 114)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(223, 18)
        Me.Label36.TabIndex = 29
        Me.Label36.Text = "Cooling coil leaving air"
        Me.Label36.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        'Label26
        Me.Label26.AutoSize = True
        Me.Label26.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.Label26.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label26.ForeColor = System.Drawing.Color.FromArgb(CType(CType(6, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(31, Byte), Integer))
        Me.Label26.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label26.Location = New System.Drawing.Point(3, 179)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(181, 14)
        Me.Label26.TabIndex = 43
        Me.Label26.Text = "Humidity:                                     % "
        'Label29
        Me.Label29.AutoSize = True
        Me.Label29.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.Label29.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label29.ForeColor = System.Drawing.Color.FromArgb(CType(CType(6, Byte), Integer), CType(CType(35, Byte), Integer), CType(CType(31, Byte), Integer))
        Me.Label29.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label29.Location = New System.Drawing.Point(3, 77)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(181, 14)
        Me.Label29.TabIndex = 40
        Me.Label29.Text = "Humidity:                                     % "
        'WheelTab1
        Me.WheelTab1.BackColor = System.Drawing.Color.White
        Me.WheelTab1.Controls.Add(Me.whCheckBoxRPM)
        Me.WheelTab1.Controls.Add(Me.whPassive)
        Me.WheelTab1.Controls.Add(Me.WhRPM)
        Me.WheelTab1.Controls.Add(Me.WhPurgeAngle)
        Me.WheelTab1.Controls.Add(Me.Label50)
        Me.WheelTab1.Controls.Add(Me.whCorrugation)
        Me.WheelTab1.Controls.Add(Me.Label28)
        Me.WheelTab1.Controls.Add(Me.whRAStaticPressUnits)
        Me.WheelTab1.Controls.Add(Me.whOAStaticPressUnits)
        Me.WheelTab1.Controls.Add(Me.whDiameter)
        Me.WheelTab1.Controls.Add(Me.whSensibleOnly)
        Me.WheelTab1.Controls.Add(Me.whTotal)
        Me.WheelTab1.Controls.Add(Me.Label43)
        Me.WheelTab1.Controls.Add(Me.Label42)
        Me.WheelTab1.Controls.Add(Me.whParallelFlow)
        Me.WheelTab1.Controls.Add(Me.whFieldInsta)
        Me.WheelTab1.Controls.Add(Me.whRAStaticPress)
        Me.WheelTab1.Controls.Add(Me.Label40)
        Me.WheelTab1.Controls.Add(Me.whOAStaticPress)
        Me.WheelTab1.Controls.Add(Me.Label24)
        Me.WheelTab1.Controls.Add(Me.whPurge)
        Me.WheelTab1.Controls.Add(Me.whDiameterUnit)
        Me.WheelTab1.Controls.Add(Me.Label44)
        Me.WheelTab1.Controls.Add(Me.PictureBox3)
        Me.WheelTab1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.WheelTab1.Location = New System.Drawing.Point(728, 56)
        Me.WheelTab1.Name = "WheelTab1"
        Me.WheelTab1.Size = New System.Drawing.Size(223, 311)
        Me.WheelTab1.TabIndex = 103
        'whCheckBoxRPM
        Me.whCheckBoxRPM.AutoSize = True
        Me.whCheckBoxRPM.Enabled = False
        Me.whCheckBoxRPM.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.whCheckBoxRPM.Location = New System.Drawing.Point(4, 269)
        Me.whCheckBoxRPM.Name = "whCheckBoxRPM"
        Me.whCheckBoxRPM.Size = New System.Drawing.Size(90, 18)
        Me.whCheckBoxRPM.TabIndex = 58
        Me.whCheckBoxRPM.Text = "Wheel RPM:"
        Me.whCheckBoxRPM.UseVisualStyleBackColor = True
        Me.whCheckBoxRPM.Visible = False
        'whPassive
        Me.whPassive.AutoSize = True
        Me.whPassive.Cursor = System.Windows.Forms.Cursors.Default
        Me.whPassive.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.whPassive.Location = New System.Drawing.Point(3, 99)
        Me.whPassive.Name = "whPassive"
        Me.whPassive.Size = New System.Drawing.Size(68, 18)
        Me.whPassive.TabIndex = 57
        Me.whPassive.Text = "Passive"
        Me.whPassive.UseVisualStyleBackColor = True
        'WhRPM
        Me.WhRPM.BackColor = System.Drawing.Color.White
        Me.WhRPM.Enabled = False
        Me.WhRPM.Location = New System.Drawing.Point(122, 267)
        Me.WhRPM.Name = "WhRPM"
        Me.WhRPM.Size = New System.Drawing.Size(43, 20)
        Me.WhRPM.TabIndex = 55
        Me.WhRPM.Text = "0.20"
        Me.WhRPM.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.WhRPM.Visible = False
        'WhPurgeAngle
        Me.WhPurgeAngle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.WhPurgeAngle.FormattingEnabled = True
        Me.WhPurgeAngle.Items.AddRange(New Object() {"0", "1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11"})
        Me.WhPurgeAngle.Location = New System.Drawing.Point(122, 236)
        Me.WhPurgeAngle.Name = "WhPurgeAngle"
        Me.WhPurgeAngle.Size = New System.Drawing.Size(43, 22)
        Me.WhPurgeAngle.TabIndex = 53
        'Label50
        Me.Label50.AutoSize = True
        Me.Label50.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label50.ForeColor = System.Drawing.Color.Black
        Me.Label50.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label50.Location = New System.Drawing.Point(21, 239)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(201, 14)
        Me.Label50.TabIndex = 52
        Me.Label50.Text = "Purge angle:                          Degrees"
        'whCorrugation
        Me.whCorrugation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.whCorrugation.Location = New System.Drawing.Point(94, 8)
        Me.whCorrugation.Name = "whCorrugation"
        Me.whCorrugation.Size = New System.Drawing.Size(129, 22)
        Me.whCorrugation.TabIndex = 51
        'Label28
        Me.Label28.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label28.ForeColor = System.Drawing.Color.Black
        Me.Label28.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label28.Location = New System.Drawing.Point(1, 11)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(108, 14)
        Me.Label28.TabIndex = 50
        Me.Label28.Text = "Corrugation:"
        'whRAStaticPressUnits
        Me.whRAStaticPressUnits.BackColor = System.Drawing.Color.Gainsboro
        Me.whRAStaticPressUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.whRAStaticPressUnits.FormattingEnabled = True
        Me.whRAStaticPressUnits.Items.AddRange(New Object() {"Pa", "in wg"})
        Me.whRAStaticPressUnits.Location = New System.Drawing.Point(168, 204)
        Me.whRAStaticPressUnits.Name = "whRAStaticPressUnits"
        Me.whRAStaticPressUnits.Size = New System.Drawing.Size(55, 22)
        Me.whRAStaticPressUnits.TabIndex = 8
        Me.whRAStaticPressUnits.TabStop = False
        'whOAStaticPressUnits
        Me.whOAStaticPressUnits.BackColor = System.Drawing.Color.Gainsboro
        Me.whOAStaticPressUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.whOAStaticPressUnits.FormattingEnabled = True
        Me.whOAStaticPressUnits.Items.AddRange(New Object() {"Pa", "In wg"})
        Me.whOAStaticPressUnits.Location = New System.Drawing.Point(168, 173)
        Me.whOAStaticPressUnits.Name = "whOAStaticPressUnits"
        Me.whOAStaticPressUnits.Size = New System.Drawing.Size(55, 22)
        Me.whOAStaticPressUnits.TabIndex = 6
        Me.whOAStaticPressUnits.TabStop = False
        'whDiameter
        Me.whDiameter.Location = New System.Drawing.Point(96, 37)
        Me.whDiameter.Name = "whDiameter"
        Me.whDiameter.Size = New System.Drawing.Size(67, 22)
        Me.whDiameter.TabIndex = 0
        Me.whDiameter.Text = "48"
        'whSensibleOnly
        Me.whSensibleOnly.AutoSize = True
        Me.whSensibleOnly.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.whSensibleOnly.Location = New System.Drawing.Point(3, 80)
        Me.whSensibleOnly.Name = "whSensibleOnly"
        Me.whSensibleOnly.Size = New System.Drawing.Size(73, 18)
        Me.whSensibleOnly.TabIndex = 3
        Me.whSensibleOnly.Text = "Sensible"
        Me.whSensibleOnly.UseVisualStyleBackColor = True
        'whTotal
        Me.whTotal.AutoSize = True
        Me.whTotal.Checked = True
        Me.whTotal.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.whTotal.Location = New System.Drawing.Point(3, 60)
        Me.whTotal.Name = "whTotal"
        Me.whTotal.Size = New System.Drawing.Size(51, 18)
        Me.whTotal.TabIndex = 2
        Me.whTotal.TabStop = True
        Me.whTotal.Text = "Total"
        Me.whTotal.UseVisualStyleBackColor = True
        'Label43
        Me.Label43.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label43.ForeColor = System.Drawing.Color.Black
        Me.Label43.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label43.Location = New System.Drawing.Point(171, 209)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(40, 21)
        Me.Label43.TabIndex = 49
        Me.Label43.Text = "Pa"
        'Label42
        Me.Label42.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label42.ForeColor = System.Drawing.Color.Black
        Me.Label42.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label42.Location = New System.Drawing.Point(171, 178)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(40, 21)
        Me.Label42.TabIndex = 48
        Me.Label42.Text = "Pa"
        'whParallelFlow
        Me.whParallelFlow.AutoSize = True
        Me.whParallelFlow.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.whParallelFlow.Location = New System.Drawing.Point(3, 290)
        Me.whParallelFlow.Name = "whParallelFlow"
        Me.whParallelFlow.Size = New System.Drawing.Size(95, 18)
        Me.whParallelFlow.TabIndex = 9
        Me.whParallelFlow.Text = "Parallel Flow"
        Me.whParallelFlow.UseVisualStyleBackColor = True
        'whFieldInsta
        Me.whFieldInsta.AutoSize = True
        Me.whFieldInsta.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.whFieldInsta.Location = New System.Drawing.Point(4, 119)
        Me.whFieldInsta.Name = "whFieldInsta"
        Me.whFieldInsta.Size = New System.Drawing.Size(133, 18)
        Me.whFieldInsta.TabIndex = 56
        Me.whFieldInsta.Text = "Field Installation (R)"
        Me.whFieldInsta.UseVisualStyleBackColor = True
        'whRAStaticPress
        Me.whRAStaticPress.BackColor = System.Drawing.Color.White
        Me.whRAStaticPress.Location = New System.Drawing.Point(122, 206)
        Me.whRAStaticPress.Name = "whRAStaticPress"
        Me.whRAStaticPress.Size = New System.Drawing.Size(43, 20)
        Me.whRAStaticPress.TabIndex = 7
        Me.whRAStaticPress.Text = "0"
        Me.whRAStaticPress.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        'Label40
        Me.Label40.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label40.ForeColor = System.Drawing.Color.Black
        Me.Label40.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label40.Location = New System.Drawing.Point(22, 197)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(97, 29)
        Me.Label40.TabIndex = 43
        Me.Label40.Text = "T3 Return air Static pressure:"
        'whOAStaticPress
        Me.whOAStaticPress.BackColor = System.Drawing.Color.White
        Me.whOAStaticPress.Location = New System.Drawing.Point(122, 174)
        Me.whOAStaticPress.Name = "whOAStaticPress"
        Me.whOAStaticPress.Size = New System.Drawing.Size(43, 20)
        Me.whOAStaticPress.TabIndex = 5
        Me.whOAStaticPress.Text = "0"
        Me.whOAStaticPress.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        'Label24
        Me.Label24.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label24.ForeColor = System.Drawing.Color.Black
        Me.Label24.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label24.Location = New System.Drawing.Point(22, 165)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(97, 29)
        Me.Label24.TabIndex = 42
        Me.Label24.Text = "T1 Outdoor air Static pressure:"
        'whPurge
        Me.whPurge.AutoSize = True
        Me.whPurge.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.whPurge.Location = New System.Drawing.Point(3, 144)
        Me.whPurge.Name = "whPurge"
        Me.whPurge.Size = New System.Drawing.Size(59, 18)
        Me.whPurge.TabIndex = 4
        Me.whPurge.Text = "Purge"
        Me.whPurge.UseVisualStyleBackColor = True
        'whDiameterUnit
        Me.whDiameterUnit.BackColor = System.Drawing.Color.Gainsboro
        Me.whDiameterUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.whDiameterUnit.FormattingEnabled = True
        Me.whDiameterUnit.Items.AddRange(New Object() {"mm", "In"})
        Me.whDiameterUnit.Location = New System.Drawing.Point(168, 36)
        Me.whDiameterUnit.Name = "whDiameterUnit"
        Me.whDiameterUnit.Size = New System.Drawing.Size(55, 22)
        Me.whDiameterUnit.TabIndex = 1
        Me.whDiameterUnit.TabStop = False
        'Label44
        Me.Label44.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label44.ForeColor = System.Drawing.Color.Black
        Me.Label44.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label44.Location = New System.Drawing.Point(1, 40)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(108, 14)
        Me.Label44.TabIndex = 0
        Me.Label44.Text = "Wheel diameter:"
        'PictureBox3
        Me.PictureBox3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.PictureBox3.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(223, 311)
        Me.PictureBox3.TabIndex = 46
        Me.PictureBox3.TabStop = False
        'WrapAroundTab1
        Me.WrapAroundTab1.BackColor = System.Drawing.Color.White
        Me.WrapAroundTab1.Controls.Add(Me.USRows)
        Me.WrapAroundTab1.Controls.Add(Me.USFinsIn)
        Me.WrapAroundTab1.Controls.Add(Me.USFinslength)
        Me.WrapAroundTab1.Controls.Add(Me.USSpaceBetween)
        Me.WrapAroundTab1.Controls.Add(Me.Label25)
        Me.WrapAroundTab1.Controls.Add(Me.USSpaceBetweenUnit)
        Me.WrapAroundTab1.Controls.Add(Me.USStainlessFrame)
        Me.WrapAroundTab1.Controls.Add(Me.USCoating)
        Me.WrapAroundTab1.Controls.Add(Me.Label37)
        Me.WrapAroundTab1.Controls.Add(Me.Label38)
        Me.WrapAroundTab1.Controls.Add(Me.USFinslengthUnit)
        Me.WrapAroundTab1.Controls.Add(Me.Label39)
        Me.WrapAroundTab1.Controls.Add(Me.USTubeFace)
        Me.WrapAroundTab1.Controls.Add(Me.Label46)
        Me.WrapAroundTab1.Controls.Add(Me.PictureBox2)
        Me.WrapAroundTab1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.WrapAroundTab1.Location = New System.Drawing.Point(486, 56)
        Me.WrapAroundTab1.Name = "WrapAroundTab1"
        Me.WrapAroundTab1.Size = New System.Drawing.Size(223, 311)
        Me.WrapAroundTab1.TabIndex = 104
        'USRows
        Me.USRows.Location = New System.Drawing.Point(122, 59)
        Me.USRows.Maximum = New Decimal(New Integer() {4, 0, 0, 0})
        Me.USRows.Minimum = New Decimal(New Integer() {2, 0, 0, 0})
        Me.USRows.Name = "USRows"
        Me.USRows.Size = New System.Drawing.Size(43, 20)
        Me.USRows.TabIndex = 3
        Me.USRows.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.USRows.Value = New Decimal(New Integer() {2, 0, 0, 0})
        'USFinsIn
        Me.USFinsIn.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.USFinsIn.Enabled = False
        Me.USFinsIn.FormattingEnabled = True
        Me.USFinsIn.Items.AddRange(New Object() {"5", "7", "9", "11"})
        Me.USFinsIn.Location = New System.Drawing.Point(122, 79)
        Me.USFinsIn.Name = "USFinsIn"
        Me.USFinsIn.Size = New System.Drawing.Size(43, 22)
        Me.USFinsIn.TabIndex = 4
        'USFinslength
        Me.USFinslength.FormattingEnabled = True
        Me.USFinslength.Location = New System.Drawing.Point(98, 36)
        Me.USFinslength.Name = "USFinslength"
        Me.USFinslength.Size = New System.Drawing.Size(67, 22)
        Me.USFinslength.TabIndex = 1
        Me.USFinslength.Text = "96"
        'USSpaceBetween
        Me.USSpaceBetween.BackColor = System.Drawing.Color.White
        Me.USSpaceBetween.Location = New System.Drawing.Point(105, 246)
        Me.USSpaceBetween.Name = "USSpaceBetween"
        Me.USSpaceBetween.Size = New System.Drawing.Size(60, 20)
        Me.USSpaceBetween.TabIndex = 7
        Me.USSpaceBetween.Text = "12"
        Me.USSpaceBetween.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        'Label25
        Me.Label25.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label25.ForeColor = System.Drawing.Color.Black
        Me.Label25.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label25.Location = New System.Drawing.Point(3, 238)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(95, 36)
        Me.Label25.TabIndex = 41
        Me.Label25.Text = "Distance between coils:"
        'USSpaceBetweenUnit
        Me.USSpaceBetweenUnit.BackColor = System.Drawing.Color.Gainsboro
        Me.USSpaceBetweenUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.USSpaceBetweenUnit.FormattingEnabled = True
        Me.USSpaceBetweenUnit.Location = New System.Drawing.Point(167, 245)
        Me.USSpaceBetweenUnit.Name = "USSpaceBetweenUnit"
        Me.USSpaceBetweenUnit.Size = New System.Drawing.Size(51, 22)
        Me.USSpaceBetweenUnit.TabIndex = 8
        Me.USSpaceBetweenUnit.TabStop = False
        'USStainlessFrame
        Me.USStainlessFrame.AutoSize = True
        Me.USStainlessFrame.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.USStainlessFrame.Location = New System.Drawing.Point(6, 135)
        Me.USStainlessFrame.Name = "USStainlessFrame"
        Me.USStainlessFrame.Size = New System.Drawing.Size(144, 18)
        Me.USStainlessFrame.TabIndex = 6
        Me.USStainlessFrame.Text = "Stainless steel frame"
        Me.USStainlessFrame.UseVisualStyleBackColor = True
        'USCoating
        Me.USCoating.AutoSize = True
        Me.USCoating.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.USCoating.Location = New System.Drawing.Point(6, 119)
        Me.USCoating.Name = "USCoating"
        Me.USCoating.Size = New System.Drawing.Size(118, 18)
        Me.USCoating.TabIndex = 5
        Me.USCoating.Text = "Coating Heresite"
        Me.USCoating.UseVisualStyleBackColor = True
        'Label37
        Me.Label37.AutoSize = True
        Me.Label37.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label37.ForeColor = System.Drawing.Color.Black
        Me.Label37.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label37.Location = New System.Drawing.Point(3, 82)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(46, 14)
        Me.Label37.TabIndex = 11
        Me.Label37.Text = "Fins/In:"
        'Label38
        Me.Label38.AutoSize = True
        Me.Label38.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label38.ForeColor = System.Drawing.Color.Black
        Me.Label38.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label38.Location = New System.Drawing.Point(3, 61)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(70, 14)
        Me.Label38.TabIndex = 8
        Me.Label38.Text = "No of rows:"
        'USFinslengthUnit
        Me.USFinslengthUnit.BackColor = System.Drawing.Color.Gainsboro
        Me.USFinslengthUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.USFinslengthUnit.FormattingEnabled = True
        Me.USFinslengthUnit.Location = New System.Drawing.Point(167, 36)
        Me.USFinslengthUnit.Name = "USFinslengthUnit"
        Me.USFinslengthUnit.Size = New System.Drawing.Size(51, 22)
        Me.USFinslengthUnit.TabIndex = 2
        Me.USFinslengthUnit.TabStop = False
        'Label39
        Me.Label39.AutoSize = True
        Me.Label39.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label39.ForeColor = System.Drawing.Color.Black
        Me.Label39.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label39.Location = New System.Drawing.Point(3, 40)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(85, 14)
        Me.Label39.TabIndex = 5
        Me.Label39.Text = "Finned length:"
        'USTubeFace
        Me.USTubeFace.BackColor = System.Drawing.Color.White
        Me.USTubeFace.Location = New System.Drawing.Point(122, 16)
        Me.USTubeFace.Name = "USTubeFace"
        Me.USTubeFace.Size = New System.Drawing.Size(43, 20)
        Me.USTubeFace.TabIndex = 0
        Me.USTubeFace.Text = "28"
        Me.USTubeFace.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        'Label46
        Me.Label46.AutoSize = True
        Me.Label46.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label46.ForeColor = System.Drawing.Color.Black
        Me.Label46.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label46.Location = New System.Drawing.Point(3, 19)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(76, 14)
        Me.Label46.TabIndex = 2
        Me.Label46.Text = "Tube in face:"
        'PictureBox2
        Me.PictureBox2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBox2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.PictureBox2.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(223, 311)
        Me.PictureBox2.TabIndex = 42
        Me.PictureBox2.TabStop = False
        'ToolTip1
        Me.ToolTip1.AutoPopDelay = 1000
        Me.ToolTip1.InitialDelay = 500
        Me.ToolTip1.IsBalloon = True
        Me.ToolTip1.ReshowDelay = 10
        Me.ToolTip1.ShowAlways = True
        Me.ToolTip1.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Info
        Me.ToolTip1.ToolTipTitle = "Accepted values"
        'MiniTabs
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.Transparent
        Me.Controls.Add(Me.WrapAroundTab1)
        Me.Controls.Add(Me.WheelTab1)
        Me.Controls.Add(Me.WrapAroundTab2)
        Me.Controls.Add(Me.miniTab2)
        Me.Controls.Add(Me.HeatpipeTab1)
        Me.Controls.Add(Me.PlateTab1)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.Name = "MiniTabs"
        Me.Size = New System.Drawing.Size(1063, 700)
        Me.miniTab2.ResumeLayout(False)
        Me.miniTab2.PerformLayout()
        Me.PlateTab1.ResumeLayout(False)
        Me.PlateTab1.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.PictureBox11, System.ComponentModel.ISupportInitialize).EndInit()
        Me.HeatpipeTab1.ResumeLayout(False)
        Me.HeatpipeTab1.PerformLayout()
        CType(Me.HPRows, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.WrapAroundTab2.ResumeLayout(False)
        Me.WrapAroundTab2.PerformLayout()
        Me.WheelTab1.ResumeLayout(False)
        Me.WheelTab1.PerformLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.WrapAroundTab1.ResumeLayout(False)
        Me.WrapAroundTab1.PerformLayout()
        CType(Me.USRows, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
