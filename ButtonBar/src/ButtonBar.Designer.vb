<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ButtonBar
    Inherits System.Windows.Forms.UserControl

    'ButtonBar overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.LanguageTooltip = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnEnglish = New System.Windows.Forms.Label()
        Me.btnFrench = New System.Windows.Forms.Label()
        Me.btn7 = New System.Windows.Forms.PictureBox()
        Me.btn6 = New System.Windows.Forms.PictureBox()
        Me.btn5 = New System.Windows.Forms.PictureBox()
        Me.btn4 = New System.Windows.Forms.PictureBox()
        Me.btn3 = New System.Windows.Forms.PictureBox()
        Me.btn2 = New System.Windows.Forms.PictureBox()
        Me.btn1 = New System.Windows.Forms.PictureBox()
        CType(Me.btn7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btn6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btn5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btn4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btn3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btn2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btn1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LanguageTooltip
        '
        Me.LanguageTooltip.AutoPopDelay = 5000
        Me.LanguageTooltip.InitialDelay = 500
        Me.LanguageTooltip.ReshowDelay = 5000
        Me.LanguageTooltip.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Info
        Me.LanguageTooltip.ToolTipTitle = "Language"
        '
        'btnEnglish
        '
        Me.btnEnglish.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.btnEnglish.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEnglish.ForeColor = System.Drawing.Color.Black
        Me.btnEnglish.Location = New System.Drawing.Point(555, 41)
        Me.btnEnglish.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.btnEnglish.Name = "btnEnglish"
        Me.btnEnglish.Size = New System.Drawing.Size(38, 28)
        Me.btnEnglish.TabIndex = 31
        Me.btnEnglish.Text = "EN"
        Me.btnEnglish.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnFrench
        '
        Me.btnFrench.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.btnFrench.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnFrench.ForeColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.btnFrench.Location = New System.Drawing.Point(555, 4)
        Me.btnFrench.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.btnFrench.Name = "btnFrench"
        Me.btnFrench.Size = New System.Drawing.Size(38, 28)
        Me.btnFrench.TabIndex = 32
        Me.btnFrench.Text = "FR"
        Me.btnFrench.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btn7
        '
        Me.btn7.BackColor = System.Drawing.Color.Transparent
        Me.btn7.Image = Global.ButtonBar.My.Resources.Resources.Close
        Me.btn7.Location = New System.Drawing.Point(475, 4)
        Me.btn7.Margin = New System.Windows.Forms.Padding(4)
        Me.btn7.Name = "btn7"
        Me.btn7.Size = New System.Drawing.Size(64, 64)
        Me.btn7.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.btn7.TabIndex = 30
        Me.btn7.TabStop = False
        '
        'btn6
        '
        Me.btn6.BackColor = System.Drawing.Color.Transparent
        Me.btn6.Image = Global.ButtonBar.My.Resources.Resources.Help
        Me.btn6.Location = New System.Drawing.Point(369, 4)
        Me.btn6.Margin = New System.Windows.Forms.Padding(4)
        Me.btn6.Name = "btn6"
        Me.btn6.Size = New System.Drawing.Size(64, 64)
        Me.btn6.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.btn6.TabIndex = 22
        Me.btn6.TabStop = False
        '
        'btn5
        '
        Me.btn5.BackColor = System.Drawing.Color.Transparent
        Me.btn5.Enabled = False
        Me.btn5.Image = Global.ButtonBar.My.Resources.Resources.MeasureDisabled
        Me.btn5.Location = New System.Drawing.Point(296, 4)
        Me.btn5.Margin = New System.Windows.Forms.Padding(4)
        Me.btn5.Name = "btn5"
        Me.btn5.Size = New System.Drawing.Size(64, 64)
        Me.btn5.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.btn5.TabIndex = 21
        Me.btn5.TabStop = False
        '
        'btn4
        '
        Me.btn4.BackColor = System.Drawing.Color.Transparent
        Me.btn4.Enabled = False
        Me.btn4.Image = Global.ButtonBar.My.Resources.Resources.PrintDisabled
        Me.btn4.Location = New System.Drawing.Point(223, 4)
        Me.btn4.Margin = New System.Windows.Forms.Padding(4)
        Me.btn4.Name = "btn4"
        Me.btn4.Size = New System.Drawing.Size(64, 64)
        Me.btn4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.btn4.TabIndex = 20
        Me.btn4.TabStop = False
        '
        'btn3
        '
        Me.btn3.BackColor = System.Drawing.Color.Transparent
        Me.btn3.Enabled = False
        Me.btn3.Image = Global.ButtonBar.My.Resources.Resources.SaveDisabled
        Me.btn3.Location = New System.Drawing.Point(150, 4)
        Me.btn3.Margin = New System.Windows.Forms.Padding(4)
        Me.btn3.Name = "btn3"
        Me.btn3.Size = New System.Drawing.Size(64, 64)
        Me.btn3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.btn3.TabIndex = 19
        Me.btn3.TabStop = False
        '
        'btn2
        '
        Me.btn2.BackColor = System.Drawing.Color.Transparent
        Me.btn2.Image = Global.ButtonBar.My.Resources.Resources.Open
        Me.btn2.Location = New System.Drawing.Point(77, 4)
        Me.btn2.Margin = New System.Windows.Forms.Padding(4)
        Me.btn2.Name = "btn2"
        Me.btn2.Size = New System.Drawing.Size(64, 64)
        Me.btn2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.btn2.TabIndex = 18
        Me.btn2.TabStop = False
        '
        'btn1
        '
        Me.btn1.BackColor = System.Drawing.Color.Transparent
        Me.btn1.Image = Global.ButtonBar.My.Resources.Resources.New_
        Me.btn1.Location = New System.Drawing.Point(4, 4)
        Me.btn1.Margin = New System.Windows.Forms.Padding(4)
        Me.btn1.Name = "btn1"
        Me.btn1.Size = New System.Drawing.Size(64, 64)
        Me.btn1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.btn1.TabIndex = 17
        Me.btn1.TabStop = False
        '
        'ButtonBar
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.btnFrench)
        Me.Controls.Add(Me.btnEnglish)
        Me.Controls.Add(Me.btn7)
        Me.Controls.Add(Me.btn6)
        Me.Controls.Add(Me.btn5)
        Me.Controls.Add(Me.btn4)
        Me.Controls.Add(Me.btn3)
        Me.Controls.Add(Me.btn2)
        Me.Controls.Add(Me.btn1)
        Me.DoubleBuffered = True
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "ButtonBar"
        Me.Size = New System.Drawing.Size(599, 74)
        CType(Me.btn7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btn6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btn5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btn4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btn3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btn2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btn1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btn6 As PictureBox
    Friend WithEvents btn5 As PictureBox
    Friend WithEvents btn4 As PictureBox
    Friend WithEvents btn3 As PictureBox
    Friend WithEvents btn2 As PictureBox
    Friend WithEvents btn1 As PictureBox
    Friend WithEvents LanguageTooltip As ToolTip
    Friend WithEvents btn7 As PictureBox
    Friend WithEvents btnEnglish As Label
    Friend WithEvents btnFrench As Label
End Class
