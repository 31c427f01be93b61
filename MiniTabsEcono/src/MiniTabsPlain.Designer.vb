<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class MiniTabsPlain
    Inherits System.Windows.Forms.UserControl

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.DefrostTab1 = New System.Windows.Forms.Panel()
        Me.EconoTab1 = New System.Windows.Forms.Panel()
        Me.EconoTab2 = New System.Windows.Forms.Panel()
        Me.Chk_RPM = New System.Windows.Forms.CheckBox()
        Me.Def_RPM = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Chk_T4 = New System.Windows.Forms.CheckBox()
        Me.Def_T4 = New System.Windows.Forms.TextBox()
        Me.cboDefT4Units = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.EECoolingValue = New System.Windows.Forms.TextBox()
        Me.EECoolingUnit = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.EEHeatingValue = New System.Windows.Forms.TextBox()
        Me.EEHeatingUnit = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.EEBlowerValue = New System.Windows.Forms.TextBox()
        Me.EEBlowerUnit = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.EEMotorValue = New System.Windows.Forms.TextBox()
        Me.EEMotorUnit = New System.Windows.Forms.ComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.cboLocation = New System.Windows.Forms.ComboBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.cboOperatingHour = New System.Windows.Forms.ComboBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.ECCoolingValue = New System.Windows.Forms.TextBox()
        Me.ECCoolingUnit = New System.Windows.Forms.ComboBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.ECHeatingValue = New System.Windows.Forms.TextBox()
        Me.ECHeatingUnit = New System.Windows.Forms.ComboBox()
        Me.DefrostTab1.SuspendLayout()
        Me.EconoTab1.SuspendLayout()
        Me.EconoTab2.SuspendLayout()
        Me.SuspendLayout()
        'DefrostTab1
        Me.DefrostTab1.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.DefrostTab1.Controls.Add(Me.Chk_RPM)
        Me.DefrostTab1.Controls.Add(Me.Def_RPM)
        Me.DefrostTab1.Controls.Add(Me.Label1)
        Me.DefrostTab1.Controls.Add(Me.Chk_T4)
        Me.DefrostTab1.Controls.Add(Me.Def_T4)
        Me.DefrostTab1.Controls.Add(Me.cboDefT4Units)
        Me.DefrostTab1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.DefrostTab1.Location = New System.Drawing.Point(9, 31)
        Me.DefrostTab1.Name = "DefrostTab1"
        Me.DefrostTab1.Size = New System.Drawing.Size(223, 311)
        Me.DefrostTab1.TabIndex = 0
        Me.DefrostTab1.Visible = False
        'Chk_RPM
        Me.Chk_RPM.AutoSize = True
        Me.Chk_RPM.Location = New System.Drawing.Point(4, 12)
        Me.Chk_RPM.Name = "Chk_RPM"
        Me.Chk_RPM.TabIndex = 0
        Me.Chk_RPM.Text = "Defrost RPM:"
        Me.Chk_RPM.UseVisualStyleBackColor = True
        'Def_RPM
        Me.Def_RPM.BackColor = System.Drawing.Color.White
        Me.Def_RPM.Location = New System.Drawing.Point(122, 10)
        Me.Def_RPM.Name = "Def_RPM"
        Me.Def_RPM.Size = New System.Drawing.Size(43, 20)
        Me.Def_RPM.TabIndex = 1
        Me.Def_RPM.Text = "2"
        Me.Def_RPM.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        'Label1
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(168, 13)
        Me.Label1.Name = "Label1"
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "RPM"
        'Chk_T4
        Me.Chk_T4.AutoSize = True
        Me.Chk_T4.Checked = True
        Me.Chk_T4.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Chk_T4.Location = New System.Drawing.Point(4, 42)
        Me.Chk_T4.Name = "Chk_T4"
        Me.Chk_T4.TabIndex = 3
        Me.Chk_T4.Text = "Defrost Setpoint:"
        Me.Chk_T4.UseVisualStyleBackColor = True
        'Def_T4
        Me.Def_T4.BackColor = System.Drawing.Color.White
        Me.Def_T4.Location = New System.Drawing.Point(122, 40)
        Me.Def_T4.Name = "Def_T4"
        Me.Def_T4.Size = New System.Drawing.Size(43, 20)
        Me.Def_T4.TabIndex = 4
        Me.Def_T4.Text = "2"
        Me.Def_T4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        'cboDefT4Units
        Me.cboDefT4Units.BackColor = System.Drawing.Color.FromArgb(CType(CType(244, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.cboDefT4Units.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDefT4Units.FormattingEnabled = True
        Me.cboDefT4Units.Items.AddRange(New Object() {"°C", "°F"})
        Me.cboDefT4Units.Location = New System.Drawing.Point(168, 40)
        Me.cboDefT4Units.Name = "cboDefT4Units"
        Me.cboDefT4Units.Size = New System.Drawing.Size(50, 22)
        Me.cboDefT4Units.TabIndex = 5
        'EconoTab1
        Me.EconoTab1.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.EconoTab1.Controls.Add(Me.Label2)
        Me.EconoTab1.Controls.Add(Me.Label3)
        Me.EconoTab1.Controls.Add(Me.EECoolingValue)
        Me.EconoTab1.Controls.Add(Me.EECoolingUnit)
        Me.EconoTab1.Controls.Add(Me.Label4)
        Me.EconoTab1.Controls.Add(Me.EEHeatingValue)
        Me.EconoTab1.Controls.Add(Me.EEHeatingUnit)
        Me.EconoTab1.Controls.Add(Me.Label5)
        Me.EconoTab1.Controls.Add(Me.EEBlowerValue)
        Me.EconoTab1.Controls.Add(Me.EEBlowerUnit)
        Me.EconoTab1.Controls.Add(Me.Label6)
        Me.EconoTab1.Controls.Add(Me.EEMotorValue)
        Me.EconoTab1.Controls.Add(Me.EEMotorUnit)
        Me.EconoTab1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.EconoTab1.Location = New System.Drawing.Point(9, 31)
        Me.EconoTab1.Name = "EconoTab1"
        Me.EconoTab1.Size = New System.Drawing.Size(223, 311)
        Me.EconoTab1.TabIndex = 1
        Me.EconoTab1.Visible = False
        'Label2
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(2, 5)
        Me.Label2.Name = "Label2"
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Equipment efficiency"
        'Label3
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(4, 33)
        Me.Label3.Name = "Label3"
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "Cooling:"
        'EECoolingValue
        Me.EECoolingValue.BackColor = System.Drawing.Color.White
        Me.EECoolingValue.Location = New System.Drawing.Point(90, 30)
        Me.EECoolingValue.Name = "EECoolingValue"
        Me.EECoolingValue.Size = New System.Drawing.Size(55, 20)
        Me.EECoolingValue.TabIndex = 2
        Me.EECoolingValue.Text = "3"
        Me.EECoolingValue.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        'EECoolingUnit
        Me.EECoolingUnit.BackColor = System.Drawing.Color.FromArgb(CType(CType(244, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.EECoolingUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.EECoolingUnit.DropDownWidth = 130
        Me.EECoolingUnit.FormattingEnabled = True
        Me.EECoolingUnit.Location = New System.Drawing.Point(148, 30)
        Me.EECoolingUnit.Name = "EECoolingUnit"
        Me.EECoolingUnit.Size = New System.Drawing.Size(72, 22)
        Me.EECoolingUnit.TabIndex = 3
        'Label4
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(4, 61)
        Me.Label4.Name = "Label4"
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "Heating:"
        'EEHeatingValue
        Me.EEHeatingValue.BackColor = System.Drawing.Color.White
        Me.EEHeatingValue.Location = New System.Drawing.Point(90, 58)
        Me.EEHeatingValue.Name = "EEHeatingValue"
        Me.EEHeatingValue.Size = New System.Drawing.Size(55, 20)
        Me.EEHeatingValue.TabIndex = 5
        Me.EEHeatingValue.Text = "80"
        Me.EEHeatingValue.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        'EEHeatingUnit
        Me.EEHeatingUnit.BackColor = System.Drawing.Color.FromArgb(CType(CType(244, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.EEHeatingUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.EEHeatingUnit.DropDownWidth = 130
        Me.EEHeatingUnit.FormattingEnabled = True
        Me.EEHeatingUnit.Location = New System.Drawing.Point(148, 58)
        Me.EEHeatingUnit.Name = "EEHeatingUnit"
        Me.EEHeatingUnit.Size = New System.Drawing.Size(72, 22)
        Me.EEHeatingUnit.TabIndex = 6
        'Label5
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(4, 89)
        Me.Label5.Name = "Label5"
        Me.Label5.TabIndex = 7
        Me.Label5.Text = "Blower:"
        'EEBlowerValue
        Me.EEBlowerValue.BackColor = System.Drawing.Color.White
        Me.EEBlowerValue.Location = New System.Drawing.Point(90, 86)
        Me.EEBlowerValue.Name = "EEBlowerValue"
        Me.EEBlowerValue.Size = New System.Drawing.Size(55, 20)
        Me.EEBlowerValue.TabIndex = 8
        Me.EEBlowerValue.Text = "60"
        Me.EEBlowerValue.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        'EEBlowerUnit
        Me.EEBlowerUnit.BackColor = System.Drawing.Color.FromArgb(CType(CType(244, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.EEBlowerUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.EEBlowerUnit.FormattingEnabled = True
        Me.EEBlowerUnit.Items.AddRange(New Object() {"%"})
        Me.EEBlowerUnit.Location = New System.Drawing.Point(148, 86)
        Me.EEBlowerUnit.Name = "EEBlowerUnit"
        Me.EEBlowerUnit.Size = New System.Drawing.Size(72, 22)
        Me.EEBlowerUnit.TabIndex = 9
        'Label6
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(4, 117)
        Me.Label6.Name = "Label6"
        Me.Label6.TabIndex = 10
        Me.Label6.Text = "Motor:"
        'EEMotorValue
        Me.EEMotorValue.BackColor = System.Drawing.Color.White
        Me.EEMotorValue.Location = New System.Drawing.Point(90, 114)
        Me.EEMotorValue.Name = "EEMotorValue"
        Me.EEMotorValue.Size = New System.Drawing.Size(55, 20)
        Me.EEMotorValue.TabIndex = 11
        Me.EEMotorValue.Text = "90"
        Me.EEMotorValue.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        'EEMotorUnit
        Me.EEMotorUnit.BackColor = System.Drawing.Color.FromArgb(CType(CType(244, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.EEMotorUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.EEMotorUnit.FormattingEnabled = True
        Me.EEMotorUnit.Items.AddRange(New Object() {"%"})
        Me.EEMotorUnit.Location = New System.Drawing.Point(148, 114)
        Me.EEMotorUnit.Name = "EEMotorUnit"
        Me.EEMotorUnit.Size = New System.Drawing.Size(72, 22)
        Me.EEMotorUnit.TabIndex = 12
        'EconoTab2
        Me.EconoTab2.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.EconoTab2.Controls.Add(Me.Label7)
        Me.EconoTab2.Controls.Add(Me.cboLocation)
        Me.EconoTab2.Controls.Add(Me.Label8)
        Me.EconoTab2.Controls.Add(Me.cboOperatingHour)
        Me.EconoTab2.Controls.Add(Me.Label9)
        Me.EconoTab2.Controls.Add(Me.Label10)
        Me.EconoTab2.Controls.Add(Me.ECCoolingValue)
        Me.EconoTab2.Controls.Add(Me.ECCoolingUnit)
        Me.EconoTab2.Controls.Add(Me.Label11)
        Me.EconoTab2.Controls.Add(Me.ECHeatingValue)
        Me.EconoTab2.Controls.Add(Me.ECHeatingUnit)
        Me.EconoTab2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.EconoTab2.Location = New System.Drawing.Point(9, 31)
        Me.EconoTab2.Name = "EconoTab2"
        Me.EconoTab2.Size = New System.Drawing.Size(223, 311)
        Me.EconoTab2.TabIndex = 2
        Me.EconoTab2.Visible = False
        'Label7
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(2, 5)
        Me.Label7.Name = "Label7"
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "Location:"
        'cboLocation
        Me.cboLocation.BackColor = System.Drawing.Color.FromArgb(CType(CType(244, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.cboLocation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLocation.FormattingEnabled = True
        Me.cboLocation.Location = New System.Drawing.Point(4, 22)
        Me.cboLocation.Name = "cboLocation"
        Me.cboLocation.Size = New System.Drawing.Size(216, 22)
        Me.cboLocation.TabIndex = 1
        'Label8
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(2, 53)
        Me.Label8.Name = "Label8"
        Me.Label8.TabIndex = 2
        Me.Label8.Text = "Operating hours:"
        'cboOperatingHour
        Me.cboOperatingHour.BackColor = System.Drawing.Color.FromArgb(CType(CType(244, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.cboOperatingHour.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboOperatingHour.FormattingEnabled = True
        Me.cboOperatingHour.Location = New System.Drawing.Point(4, 70)
        Me.cboOperatingHour.Name = "cboOperatingHour"
        Me.cboOperatingHour.Size = New System.Drawing.Size(216, 22)
        Me.cboOperatingHour.TabIndex = 3
        'Label9
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(2, 103)
        Me.Label9.Name = "Label9"
        Me.Label9.TabIndex = 4
        Me.Label9.Text = "Energy cost"
        'Label10
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(4, 131)
        Me.Label10.Name = "Label10"
        Me.Label10.TabIndex = 5
        Me.Label10.Text = "Cooling:"
        'ECCoolingValue
        Me.ECCoolingValue.BackColor = System.Drawing.Color.White
        Me.ECCoolingValue.Location = New System.Drawing.Point(90, 128)
        Me.ECCoolingValue.Name = "ECCoolingValue"
        Me.ECCoolingValue.Size = New System.Drawing.Size(55, 20)
        Me.ECCoolingValue.TabIndex = 6
        Me.ECCoolingValue.Text = "0.10"
        Me.ECCoolingValue.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        'ECCoolingUnit
        Me.ECCoolingUnit.BackColor = System.Drawing.Color.FromArgb(CType(CType(244, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.ECCoolingUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ECCoolingUnit.DropDownWidth = 130
        Me.ECCoolingUnit.FormattingEnabled = True
        Me.ECCoolingUnit.Location = New System.Drawing.Point(148, 128)
        Me.ECCoolingUnit.Name = "ECCoolingUnit"
        Me.ECCoolingUnit.Size = New System.Drawing.Size(72, 22)
        Me.ECCoolingUnit.TabIndex = 7
        'Label11
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(4, 159)
        Me.Label11.Name = "Label11"
        Me.Label11.TabIndex = 8
        Me.Label11.Text = "Heating:"
        'ECHeatingValue
        Me.ECHeatingValue.BackColor = System.Drawing.Color.White
        Me.ECHeatingValue.Location = New System.Drawing.Point(90, 156)
        Me.ECHeatingValue.Name = "ECHeatingValue"
        Me.ECHeatingValue.Size = New System.Drawing.Size(55, 20)
        Me.ECHeatingValue.TabIndex = 9
        Me.ECHeatingValue.Text = "0.35"
        Me.ECHeatingValue.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        'ECHeatingUnit
        Me.ECHeatingUnit.BackColor = System.Drawing.Color.FromArgb(CType(CType(244, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.ECHeatingUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ECHeatingUnit.DropDownWidth = 130
        Me.ECHeatingUnit.FormattingEnabled = True
        Me.ECHeatingUnit.Location = New System.Drawing.Point(148, 156)
        Me.ECHeatingUnit.Name = "ECHeatingUnit"
        Me.ECHeatingUnit.Size = New System.Drawing.Size(72, 22)
        Me.ECHeatingUnit.TabIndex = 10
        'MiniTabsPlain
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.Transparent
        Me.Controls.Add(Me.DefrostTab1)
        Me.Controls.Add(Me.EconoTab1)
        Me.Controls.Add(Me.EconoTab2)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.Name = "MiniTabsPlain"
        Me.Size = New System.Drawing.Size(241, 394)
        Me.DefrostTab1.ResumeLayout(False)
        Me.DefrostTab1.PerformLayout()
        Me.EconoTab1.ResumeLayout(False)
        Me.EconoTab1.PerformLayout()
        Me.EconoTab2.ResumeLayout(False)
        Me.EconoTab2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents DefrostTab1 As System.Windows.Forms.Panel
    Friend WithEvents EconoTab1 As System.Windows.Forms.Panel
    Friend WithEvents EconoTab2 As System.Windows.Forms.Panel
    Public WithEvents Chk_RPM As System.Windows.Forms.CheckBox
    Public WithEvents Def_RPM As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents Chk_T4 As System.Windows.Forms.CheckBox
    Public WithEvents Def_T4 As System.Windows.Forms.TextBox
    Public WithEvents cboDefT4Units As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents EECoolingValue As System.Windows.Forms.TextBox
    Public WithEvents EECoolingUnit As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents EEHeatingValue As System.Windows.Forms.TextBox
    Public WithEvents EEHeatingUnit As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Public WithEvents EEBlowerValue As System.Windows.Forms.TextBox
    Public WithEvents EEBlowerUnit As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Public WithEvents EEMotorValue As System.Windows.Forms.TextBox
    Public WithEvents EEMotorUnit As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Public WithEvents cboLocation As System.Windows.Forms.ComboBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Public WithEvents cboOperatingHour As System.Windows.Forms.ComboBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Public WithEvents ECCoolingValue As System.Windows.Forms.TextBox
    Public WithEvents ECCoolingUnit As System.Windows.Forms.ComboBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Public WithEvents ECHeatingValue As System.Windows.Forms.TextBox
    Public WithEvents ECHeatingUnit As System.Windows.Forms.ComboBox
End Class
