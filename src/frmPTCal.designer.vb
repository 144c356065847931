Partial Class frmPTCal
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPTCal))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me.Button1 = New System.Windows.Forms.Button
		Me.Button2 = New System.Windows.Forms.Button
		Me.MainMenu1 = New System.Windows.Forms.MenuStrip
		Me.mnuExit = New System.Windows.Forms.ToolStripMenuItem
		Me.Frame1 = New System.Windows.Forms.GroupBox
		Me._Option1_0 = New System.Windows.Forms.RadioButton
		Me._Option1_1 = New System.Windows.Forms.RadioButton
		Me._Option1_2 = New System.Windows.Forms.RadioButton
		Me._Option1_3 = New System.Windows.Forms.RadioButton
		Me._Option1_4 = New System.Windows.Forms.RadioButton
		Me._Option1_5 = New System.Windows.Forms.RadioButton
		Me._Option1_6 = New System.Windows.Forms.RadioButton
		Me._Option1_7 = New System.Windows.Forms.RadioButton
		Me._Option1_8 = New System.Windows.Forms.RadioButton
		Me._Option1_9 = New System.Windows.Forms.RadioButton
		Me._Option1_10 = New System.Windows.Forms.RadioButton
		Me._Option1_11 = New System.Windows.Forms.RadioButton
		Me._Option1_12 = New System.Windows.Forms.RadioButton
		Me._Option1_13 = New System.Windows.Forms.RadioButton
		Me._Option1_14 = New System.Windows.Forms.RadioButton
		Me._Option1_15 = New System.Windows.Forms.RadioButton
		Me._Option1_23 = New System.Windows.Forms.RadioButton
		Me._Option1_22 = New System.Windows.Forms.RadioButton
		Me._Option1_21 = New System.Windows.Forms.RadioButton
		Me._Option1_20 = New System.Windows.Forms.RadioButton
		Me._Option1_19 = New System.Windows.Forms.RadioButton
		Me._Option1_18 = New System.Windows.Forms.RadioButton
		Me._Option1_17 = New System.Windows.Forms.RadioButton
		Me._Option1_16 = New System.Windows.Forms.RadioButton
		Me._Command1_1 = New System.Windows.Forms.Button
		Me._Command1_0 = New System.Windows.Forms.Button
		Me.Command1 = New Microsoft.VisualBasic.Compatibility.VB6.ButtonArray(Me.components)
		Me.Option1 = New Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray(Me.components)
		Me.Label1 = New System.Windows.Forms.Label
		Me.lblRecNotice = New System.Windows.Forms.Label
		Me.Label2 = New System.Windows.Forms.Label
		Me.Label3 = New System.Windows.Forms.Label
		Me.txtCalToneLevel = New System.Windows.Forms.TextBox
		Me.chkAmpFreqResp = New System.Windows.Forms.CheckBox
		Me.btnBrowseAmpFreqResp = New System.Windows.Forms.Button
		Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
		Me.txtAmpFreqResp = New System.Windows.Forms.TextBox
		Me.txtTestToneVolts = New System.Windows.Forms.TextBox
		Me.Label4 = New System.Windows.Forms.Label
		Me.Label5 = New System.Windows.Forms.Label
		Me.txtTTFreq = New System.Windows.Forms.TextBox
		Me.MainMenu1.SuspendLayout()
		Me.Frame1.SuspendLayout()
		CType(Me.Command1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Option1, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'Button1
		'
		Me.Button1.Location = New System.Drawing.Point(253, 328)
		Me.Button1.Name = "Button1"
		Me.Button1.Size = New System.Drawing.Size(31, 28)
		Me.Button1.TabIndex = 35
		Me.Button1.Text = "?"
		Me.ToolTip1.SetToolTip(Me.Button1, "What's This?")
		Me.Button1.UseVisualStyleBackColor = True
		'
		'Button2
		'
		Me.Button2.Location = New System.Drawing.Point(253, 370)
		Me.Button2.Name = "Button2"
		Me.Button2.Size = New System.Drawing.Size(31, 28)
		Me.Button2.TabIndex = 39
		Me.Button2.Text = "?"
		Me.ToolTip1.SetToolTip(Me.Button2, "What's This?")
		Me.Button2.UseVisualStyleBackColor = True
		'
		'MainMenu1
		'
		Me.MainMenu1.BackColor = System.Drawing.SystemColors.ScrollBar
		Me.MainMenu1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuExit})
		Me.MainMenu1.Location = New System.Drawing.Point(0, 0)
		Me.MainMenu1.Name = "MainMenu1"
		Me.MainMenu1.Size = New System.Drawing.Size(580, 24)
		Me.MainMenu1.TabIndex = 4
		'
		'mnuExit
		'
		Me.mnuExit.Name = "mnuExit"
		Me.mnuExit.Size = New System.Drawing.Size(37, 20)
		Me.mnuExit.Text = "Exit"
		'
		'Frame1
		'
		Me.Frame1.BackColor = System.Drawing.SystemColors.ScrollBar
		Me.Frame1.Controls.Add(Me._Option1_0)
		Me.Frame1.Controls.Add(Me._Option1_1)
		Me.Frame1.Controls.Add(Me._Option1_2)
		Me.Frame1.Controls.Add(Me._Option1_3)
		Me.Frame1.Controls.Add(Me._Option1_4)
		Me.Frame1.Controls.Add(Me._Option1_5)
		Me.Frame1.Controls.Add(Me._Option1_6)
		Me.Frame1.Controls.Add(Me._Option1_7)
		Me.Frame1.Controls.Add(Me._Option1_8)
		Me.Frame1.Controls.Add(Me._Option1_9)
		Me.Frame1.Controls.Add(Me._Option1_10)
		Me.Frame1.Controls.Add(Me._Option1_11)
		Me.Frame1.Controls.Add(Me._Option1_12)
		Me.Frame1.Controls.Add(Me._Option1_13)
		Me.Frame1.Controls.Add(Me._Option1_14)
		Me.Frame1.Controls.Add(Me._Option1_15)
		Me.Frame1.Controls.Add(Me._Option1_23)
		Me.Frame1.Controls.Add(Me._Option1_22)
		Me.Frame1.Controls.Add(Me._Option1_21)
		Me.Frame1.Controls.Add(Me._Option1_20)
		Me.Frame1.Controls.Add(Me._Option1_19)
		Me.Frame1.Controls.Add(Me._Option1_18)
		Me.Frame1.Controls.Add(Me._Option1_17)
		Me.Frame1.Controls.Add(Me._Option1_16)
		Me.Frame1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Frame1.Location = New System.Drawing.Point(12, 52)
		Me.Frame1.Name = "Frame1"
		Me.Frame1.Padding = New System.Windows.Forms.Padding(0)
		Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame1.Size = New System.Drawing.Size(428, 195)
		Me.Frame1.TabIndex = 3
		Me.Frame1.TabStop = False
		'
		'_Option1_0
		'
		Me._Option1_0.BackColor = System.Drawing.SystemColors.ScrollBar
		Me._Option1_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._Option1_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Option1_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Option1.SetIndex(Me._Option1_0, CType(0, Short))
		Me._Option1_0.Location = New System.Drawing.Point(40, 28)
		Me._Option1_0.Name = "_Option1_0"
		Me._Option1_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Option1_0.Size = New System.Drawing.Size(100, 17)
		Me._Option1_0.TabIndex = 27
		Me._Option1_0.TabStop = True
		Me._Option1_0.Text = "Option1"
		Me._Option1_0.UseVisualStyleBackColor = False
		'
		'_Option1_1
		'
		Me._Option1_1.BackColor = System.Drawing.SystemColors.ScrollBar
		Me._Option1_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._Option1_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Option1_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Option1.SetIndex(Me._Option1_1, CType(1, Short))
		Me._Option1_1.Location = New System.Drawing.Point(40, 48)
		Me._Option1_1.Name = "_Option1_1"
		Me._Option1_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Option1_1.Size = New System.Drawing.Size(100, 17)
		Me._Option1_1.TabIndex = 26
		Me._Option1_1.TabStop = True
		Me._Option1_1.Text = "Option1"
		Me._Option1_1.UseVisualStyleBackColor = False
		'
		'_Option1_2
		'
		Me._Option1_2.BackColor = System.Drawing.SystemColors.ScrollBar
		Me._Option1_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._Option1_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Option1_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Option1.SetIndex(Me._Option1_2, CType(2, Short))
		Me._Option1_2.Location = New System.Drawing.Point(40, 68)
		Me._Option1_2.Name = "_Option1_2"
		Me._Option1_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Option1_2.Size = New System.Drawing.Size(100, 17)
		Me._Option1_2.TabIndex = 25
		Me._Option1_2.TabStop = True
		Me._Option1_2.Text = "Option1"
		Me._Option1_2.UseVisualStyleBackColor = False
		'
		'_Option1_3
		'
		Me._Option1_3.BackColor = System.Drawing.SystemColors.ScrollBar
		Me._Option1_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._Option1_3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Option1_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Option1.SetIndex(Me._Option1_3, CType(3, Short))
		Me._Option1_3.Location = New System.Drawing.Point(40, 85)
		Me._Option1_3.Name = "_Option1_3"
		Me._Option1_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Option1_3.Size = New System.Drawing.Size(100, 17)
		Me._Option1_3.TabIndex = 24
		Me._Option1_3.TabStop = True
		Me._Option1_3.Text = "Option1"
		Me._Option1_3.UseVisualStyleBackColor = False
		'
		'_Option1_4
		'
		Me._Option1_4.BackColor = System.Drawing.SystemColors.ScrollBar
		Me._Option1_4.Cursor = System.Windows.Forms.Cursors.Default
		Me._Option1_4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Option1_4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Option1.SetIndex(Me._Option1_4, CType(4, Short))
		Me._Option1_4.Location = New System.Drawing.Point(40, 104)
		Me._Option1_4.Name = "_Option1_4"
		Me._Option1_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Option1_4.Size = New System.Drawing.Size(100, 17)
		Me._Option1_4.TabIndex = 23
		Me._Option1_4.TabStop = True
		Me._Option1_4.Text = "Option1"
		Me._Option1_4.UseVisualStyleBackColor = False
		'
		'_Option1_5
		'
		Me._Option1_5.BackColor = System.Drawing.SystemColors.ScrollBar
		Me._Option1_5.Cursor = System.Windows.Forms.Cursors.Default
		Me._Option1_5.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Option1_5.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Option1.SetIndex(Me._Option1_5, CType(5, Short))
		Me._Option1_5.Location = New System.Drawing.Point(40, 124)
		Me._Option1_5.Name = "_Option1_5"
		Me._Option1_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Option1_5.Size = New System.Drawing.Size(100, 17)
		Me._Option1_5.TabIndex = 22
		Me._Option1_5.TabStop = True
		Me._Option1_5.Text = "Option1"
		Me._Option1_5.UseVisualStyleBackColor = False
		'
		'_Option1_6
		'
		Me._Option1_6.BackColor = System.Drawing.SystemColors.ScrollBar
		Me._Option1_6.Cursor = System.Windows.Forms.Cursors.Default
		Me._Option1_6.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Option1_6.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Option1.SetIndex(Me._Option1_6, CType(6, Short))
		Me._Option1_6.Location = New System.Drawing.Point(40, 143)
		Me._Option1_6.Name = "_Option1_6"
		Me._Option1_6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Option1_6.Size = New System.Drawing.Size(100, 17)
		Me._Option1_6.TabIndex = 21
		Me._Option1_6.TabStop = True
		Me._Option1_6.Text = "Option1"
		Me._Option1_6.UseVisualStyleBackColor = False
		'
		'_Option1_7
		'
		Me._Option1_7.BackColor = System.Drawing.SystemColors.ScrollBar
		Me._Option1_7.Cursor = System.Windows.Forms.Cursors.Default
		Me._Option1_7.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Option1_7.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Option1.SetIndex(Me._Option1_7, CType(7, Short))
		Me._Option1_7.Location = New System.Drawing.Point(40, 164)
		Me._Option1_7.Name = "_Option1_7"
		Me._Option1_7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Option1_7.Size = New System.Drawing.Size(100, 17)
		Me._Option1_7.TabIndex = 20
		Me._Option1_7.TabStop = True
		Me._Option1_7.Text = "Option1"
		Me._Option1_7.UseVisualStyleBackColor = False
		'
		'_Option1_8
		'
		Me._Option1_8.BackColor = System.Drawing.SystemColors.ScrollBar
		Me._Option1_8.Cursor = System.Windows.Forms.Cursors.Default
		Me._Option1_8.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Option1_8.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Option1.SetIndex(Me._Option1_8, CType(8, Short))
		Me._Option1_8.Location = New System.Drawing.Point(172, 28)
		Me._Option1_8.Name = "_Option1_8"
		Me._Option1_8.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Option1_8.Size = New System.Drawing.Size(100, 17)
		Me._Option1_8.TabIndex = 19
		Me._Option1_8.TabStop = True
		Me._Option1_8.Text = "Option1"
		Me._Option1_8.UseVisualStyleBackColor = False
		'
		'_Option1_9
		'
		Me._Option1_9.BackColor = System.Drawing.SystemColors.ScrollBar
		Me._Option1_9.Cursor = System.Windows.Forms.Cursors.Default
		Me._Option1_9.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Option1_9.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Option1.SetIndex(Me._Option1_9, CType(9, Short))
		Me._Option1_9.Location = New System.Drawing.Point(172, 48)
		Me._Option1_9.Name = "_Option1_9"
		Me._Option1_9.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Option1_9.Size = New System.Drawing.Size(100, 17)
		Me._Option1_9.TabIndex = 18
		Me._Option1_9.TabStop = True
		Me._Option1_9.Text = "Option1"
		Me._Option1_9.UseVisualStyleBackColor = False
		'
		'_Option1_10
		'
		Me._Option1_10.BackColor = System.Drawing.SystemColors.ScrollBar
		Me._Option1_10.Cursor = System.Windows.Forms.Cursors.Default
		Me._Option1_10.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Option1_10.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Option1.SetIndex(Me._Option1_10, CType(10, Short))
		Me._Option1_10.Location = New System.Drawing.Point(172, 68)
		Me._Option1_10.Name = "_Option1_10"
		Me._Option1_10.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Option1_10.Size = New System.Drawing.Size(100, 17)
		Me._Option1_10.TabIndex = 17
		Me._Option1_10.TabStop = True
		Me._Option1_10.Text = "Option1"
		Me._Option1_10.UseVisualStyleBackColor = False
		'
		'_Option1_11
		'
		Me._Option1_11.BackColor = System.Drawing.SystemColors.ScrollBar
		Me._Option1_11.Cursor = System.Windows.Forms.Cursors.Default
		Me._Option1_11.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Option1_11.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Option1.SetIndex(Me._Option1_11, CType(11, Short))
		Me._Option1_11.Location = New System.Drawing.Point(172, 85)
		Me._Option1_11.Name = "_Option1_11"
		Me._Option1_11.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Option1_11.Size = New System.Drawing.Size(100, 17)
		Me._Option1_11.TabIndex = 16
		Me._Option1_11.TabStop = True
		Me._Option1_11.Text = "Option1"
		Me._Option1_11.UseVisualStyleBackColor = False
		'
		'_Option1_12
		'
		Me._Option1_12.BackColor = System.Drawing.SystemColors.ScrollBar
		Me._Option1_12.Cursor = System.Windows.Forms.Cursors.Default
		Me._Option1_12.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Option1_12.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Option1.SetIndex(Me._Option1_12, CType(12, Short))
		Me._Option1_12.Location = New System.Drawing.Point(172, 104)
		Me._Option1_12.Name = "_Option1_12"
		Me._Option1_12.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Option1_12.Size = New System.Drawing.Size(100, 17)
		Me._Option1_12.TabIndex = 15
		Me._Option1_12.TabStop = True
		Me._Option1_12.Text = "Option1"
		Me._Option1_12.UseVisualStyleBackColor = False
		'
		'_Option1_13
		'
		Me._Option1_13.BackColor = System.Drawing.SystemColors.ScrollBar
		Me._Option1_13.Cursor = System.Windows.Forms.Cursors.Default
		Me._Option1_13.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Option1_13.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Option1.SetIndex(Me._Option1_13, CType(13, Short))
		Me._Option1_13.Location = New System.Drawing.Point(172, 124)
		Me._Option1_13.Name = "_Option1_13"
		Me._Option1_13.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Option1_13.Size = New System.Drawing.Size(100, 17)
		Me._Option1_13.TabIndex = 14
		Me._Option1_13.TabStop = True
		Me._Option1_13.Text = "Option1"
		Me._Option1_13.UseVisualStyleBackColor = False
		'
		'_Option1_14
		'
		Me._Option1_14.BackColor = System.Drawing.SystemColors.ScrollBar
		Me._Option1_14.Cursor = System.Windows.Forms.Cursors.Default
		Me._Option1_14.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Option1_14.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Option1.SetIndex(Me._Option1_14, CType(14, Short))
		Me._Option1_14.Location = New System.Drawing.Point(172, 143)
		Me._Option1_14.Name = "_Option1_14"
		Me._Option1_14.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Option1_14.Size = New System.Drawing.Size(100, 17)
		Me._Option1_14.TabIndex = 13
		Me._Option1_14.TabStop = True
		Me._Option1_14.Text = "Option1"
		Me._Option1_14.UseVisualStyleBackColor = False
		'
		'_Option1_15
		'
		Me._Option1_15.BackColor = System.Drawing.SystemColors.ScrollBar
		Me._Option1_15.Cursor = System.Windows.Forms.Cursors.Default
		Me._Option1_15.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Option1_15.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Option1.SetIndex(Me._Option1_15, CType(15, Short))
		Me._Option1_15.Location = New System.Drawing.Point(172, 164)
		Me._Option1_15.Name = "_Option1_15"
		Me._Option1_15.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Option1_15.Size = New System.Drawing.Size(100, 17)
		Me._Option1_15.TabIndex = 12
		Me._Option1_15.TabStop = True
		Me._Option1_15.Text = "Option1"
		Me._Option1_15.UseVisualStyleBackColor = False
		'
		'_Option1_23
		'
		Me._Option1_23.BackColor = System.Drawing.SystemColors.ScrollBar
		Me._Option1_23.Cursor = System.Windows.Forms.Cursors.Default
		Me._Option1_23.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Option1_23.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Option1.SetIndex(Me._Option1_23, CType(23, Short))
		Me._Option1_23.Location = New System.Drawing.Point(304, 164)
		Me._Option1_23.Name = "_Option1_23"
		Me._Option1_23.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Option1_23.Size = New System.Drawing.Size(100, 17)
		Me._Option1_23.TabIndex = 11
		Me._Option1_23.TabStop = True
		Me._Option1_23.Text = "Option1"
		Me._Option1_23.UseVisualStyleBackColor = False
		'
		'_Option1_22
		'
		Me._Option1_22.BackColor = System.Drawing.SystemColors.ScrollBar
		Me._Option1_22.Cursor = System.Windows.Forms.Cursors.Default
		Me._Option1_22.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Option1_22.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Option1.SetIndex(Me._Option1_22, CType(22, Short))
		Me._Option1_22.Location = New System.Drawing.Point(304, 143)
		Me._Option1_22.Name = "_Option1_22"
		Me._Option1_22.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Option1_22.Size = New System.Drawing.Size(100, 17)
		Me._Option1_22.TabIndex = 10
		Me._Option1_22.TabStop = True
		Me._Option1_22.Text = "Option1"
		Me._Option1_22.UseVisualStyleBackColor = False
		'
		'_Option1_21
		'
		Me._Option1_21.BackColor = System.Drawing.SystemColors.ScrollBar
		Me._Option1_21.Cursor = System.Windows.Forms.Cursors.Default
		Me._Option1_21.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Option1_21.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Option1.SetIndex(Me._Option1_21, CType(21, Short))
		Me._Option1_21.Location = New System.Drawing.Point(304, 124)
		Me._Option1_21.Name = "_Option1_21"
		Me._Option1_21.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Option1_21.Size = New System.Drawing.Size(100, 17)
		Me._Option1_21.TabIndex = 9
		Me._Option1_21.TabStop = True
		Me._Option1_21.Text = "Option1"
		Me._Option1_21.UseVisualStyleBackColor = False
		'
		'_Option1_20
		'
		Me._Option1_20.BackColor = System.Drawing.SystemColors.ScrollBar
		Me._Option1_20.Cursor = System.Windows.Forms.Cursors.Default
		Me._Option1_20.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Option1_20.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Option1.SetIndex(Me._Option1_20, CType(20, Short))
		Me._Option1_20.Location = New System.Drawing.Point(304, 104)
		Me._Option1_20.Name = "_Option1_20"
		Me._Option1_20.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Option1_20.Size = New System.Drawing.Size(100, 17)
		Me._Option1_20.TabIndex = 8
		Me._Option1_20.TabStop = True
		Me._Option1_20.Text = "Option1"
		Me._Option1_20.UseVisualStyleBackColor = False
		'
		'_Option1_19
		'
		Me._Option1_19.BackColor = System.Drawing.SystemColors.ScrollBar
		Me._Option1_19.Cursor = System.Windows.Forms.Cursors.Default
		Me._Option1_19.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Option1_19.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Option1.SetIndex(Me._Option1_19, CType(19, Short))
		Me._Option1_19.Location = New System.Drawing.Point(304, 85)
		Me._Option1_19.Name = "_Option1_19"
		Me._Option1_19.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Option1_19.Size = New System.Drawing.Size(100, 17)
		Me._Option1_19.TabIndex = 7
		Me._Option1_19.TabStop = True
		Me._Option1_19.Text = "Option1"
		Me._Option1_19.UseVisualStyleBackColor = False
		'
		'_Option1_18
		'
		Me._Option1_18.BackColor = System.Drawing.SystemColors.ScrollBar
		Me._Option1_18.Cursor = System.Windows.Forms.Cursors.Default
		Me._Option1_18.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Option1_18.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Option1.SetIndex(Me._Option1_18, CType(18, Short))
		Me._Option1_18.Location = New System.Drawing.Point(304, 68)
		Me._Option1_18.Name = "_Option1_18"
		Me._Option1_18.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Option1_18.Size = New System.Drawing.Size(100, 17)
		Me._Option1_18.TabIndex = 6
		Me._Option1_18.TabStop = True
		Me._Option1_18.Text = "Option1"
		Me._Option1_18.UseVisualStyleBackColor = False
		'
		'_Option1_17
		'
		Me._Option1_17.BackColor = System.Drawing.SystemColors.ScrollBar
		Me._Option1_17.Cursor = System.Windows.Forms.Cursors.Default
		Me._Option1_17.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Option1_17.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Option1.SetIndex(Me._Option1_17, CType(17, Short))
		Me._Option1_17.Location = New System.Drawing.Point(304, 48)
		Me._Option1_17.Name = "_Option1_17"
		Me._Option1_17.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Option1_17.Size = New System.Drawing.Size(100, 17)
		Me._Option1_17.TabIndex = 5
		Me._Option1_17.TabStop = True
		Me._Option1_17.Text = "Option1"
		Me._Option1_17.UseVisualStyleBackColor = False
		'
		'_Option1_16
		'
		Me._Option1_16.BackColor = System.Drawing.SystemColors.ScrollBar
		Me._Option1_16.Cursor = System.Windows.Forms.Cursors.Default
		Me._Option1_16.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Option1_16.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Option1.SetIndex(Me._Option1_16, CType(16, Short))
		Me._Option1_16.Location = New System.Drawing.Point(304, 28)
		Me._Option1_16.Name = "_Option1_16"
		Me._Option1_16.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Option1_16.Size = New System.Drawing.Size(100, 17)
		Me._Option1_16.TabIndex = 4
		Me._Option1_16.TabStop = True
		Me._Option1_16.Text = "Option1"
		Me._Option1_16.UseVisualStyleBackColor = False
		'
		'_Command1_1
		'
		Me._Command1_1.BackColor = System.Drawing.SystemColors.Control
		Me._Command1_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._Command1_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Command1_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Command1.SetIndex(Me._Command1_1, CType(1, Short))
		Me._Command1_1.Location = New System.Drawing.Point(452, 80)
		Me._Command1_1.Name = "_Command1_1"
		Me._Command1_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Command1_1.Size = New System.Drawing.Size(113, 33)
		Me._Command1_1.TabIndex = 2
		Me._Command1_1.Text = "Play Test Tone"
		Me._Command1_1.UseVisualStyleBackColor = False
		'
		'_Command1_0
		'
		Me._Command1_0.BackColor = System.Drawing.SystemColors.Control
		Me._Command1_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._Command1_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Command1_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Command1.SetIndex(Me._Command1_0, CType(0, Short))
		Me._Command1_0.Location = New System.Drawing.Point(452, 195)
		Me._Command1_0.Name = "_Command1_0"
		Me._Command1_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Command1_0.Size = New System.Drawing.Size(113, 29)
		Me._Command1_0.TabIndex = 0
		Me._Command1_0.Text = "Calibrate"
		Me._Command1_0.UseVisualStyleBackColor = False
		'
		'Label1
		'
		Me.Label1.BackColor = System.Drawing.SystemColors.ScrollBar
		Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label1.Location = New System.Drawing.Point(12, 255)
		Me.Label1.Name = "Label1"
		Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label1.Size = New System.Drawing.Size(278, 56)
		Me.Label1.TabIndex = 29
		Me.Label1.Text = "Select a channel and push the calibrate button to begin calibration.  Only the ch" & _
			"annels connected to this computer are enabled.  Other channels must be calibrate" & _
			"d from the associtated computer"
		'
		'lblRecNotice
		'
		Me.lblRecNotice.AutoSize = True
		Me.lblRecNotice.BackColor = System.Drawing.SystemColors.ScrollBar
		Me.lblRecNotice.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblRecNotice.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblRecNotice.ForeColor = System.Drawing.Color.Red
		Me.lblRecNotice.Location = New System.Drawing.Point(12, 24)
		Me.lblRecNotice.Name = "lblRecNotice"
		Me.lblRecNotice.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblRecNotice.Size = New System.Drawing.Size(186, 16)
		Me.lblRecNotice.TabIndex = 31
		Me.lblRecNotice.Text = "Measuring Current Signal ..."
		Me.lblRecNotice.Visible = False
		'
		'Label2
		'
		Me.Label2.AutoSize = True
		Me.Label2.Location = New System.Drawing.Point(49, 335)
		Me.Label2.Name = "Label2"
		Me.Label2.Size = New System.Drawing.Size(108, 14)
		Me.Label2.TabIndex = 32
		Me.Label2.Text = "Initial Test Tone Level"
		'
		'Label3
		'
		Me.Label3.AutoSize = True
		Me.Label3.Location = New System.Drawing.Point(215, 335)
		Me.Label3.Name = "Label3"
		Me.Label3.Size = New System.Drawing.Size(33, 14)
		Me.Label3.TabIndex = 33
		Me.Label3.Text = "dBFS"
		'
		'txtCalToneLevel
		'
		Me.txtCalToneLevel.Location = New System.Drawing.Point(163, 332)
		Me.txtCalToneLevel.Name = "txtCalToneLevel"
		Me.txtCalToneLevel.Size = New System.Drawing.Size(46, 20)
		Me.txtCalToneLevel.TabIndex = 34
		Me.txtCalToneLevel.Text = "-70"
		'
		'chkAmpFreqResp
		'
		Me.chkAmpFreqResp.AutoSize = True
		Me.chkAmpFreqResp.Location = New System.Drawing.Point(30, 380)
		Me.chkAmpFreqResp.Name = "chkAmpFreqResp"
		Me.chkAmpFreqResp.Size = New System.Drawing.Size(217, 18)
		Me.chkAmpFreqResp.TabIndex = 36
		Me.chkAmpFreqResp.Text = "Non-Flat Amplifier Frequency Response"
		Me.chkAmpFreqResp.UseVisualStyleBackColor = True
		'
		'btnBrowseAmpFreqResp
		'
		Me.btnBrowseAmpFreqResp.Location = New System.Drawing.Point(486, 404)
		Me.btnBrowseAmpFreqResp.Name = "btnBrowseAmpFreqResp"
		Me.btnBrowseAmpFreqResp.Size = New System.Drawing.Size(62, 20)
		Me.btnBrowseAmpFreqResp.TabIndex = 37
		Me.btnBrowseAmpFreqResp.Text = "Browse"
		Me.btnBrowseAmpFreqResp.UseVisualStyleBackColor = True
		Me.btnBrowseAmpFreqResp.Visible = False
		'
		'OpenFileDialog1
		'
		Me.OpenFileDialog1.FileName = "OpenFileDialog1"
		'
		'txtAmpFreqResp
		'
		Me.txtAmpFreqResp.Location = New System.Drawing.Point(24, 404)
		Me.txtAmpFreqResp.Name = "txtAmpFreqResp"
		Me.txtAmpFreqResp.Size = New System.Drawing.Size(456, 20)
		Me.txtAmpFreqResp.TabIndex = 38
		Me.txtAmpFreqResp.Visible = False
		'
		'txtTestToneVolts
		'
		Me.txtTestToneVolts.Location = New System.Drawing.Point(457, 117)
		Me.txtTestToneVolts.Name = "txtTestToneVolts"
		Me.txtTestToneVolts.Size = New System.Drawing.Size(54, 20)
		Me.txtTestToneVolts.TabIndex = 40
		Me.txtTestToneVolts.Text = "0"
		'
		'Label4
		'
		Me.Label4.AutoSize = True
		Me.Label4.Location = New System.Drawing.Point(517, 119)
		Me.Label4.Name = "Label4"
		Me.Label4.Size = New System.Drawing.Size(31, 14)
		Me.Label4.TabIndex = 41
		Me.Label4.Text = "vrms"
		'
		'Label5
		'
		Me.Label5.AutoSize = True
		Me.Label5.Location = New System.Drawing.Point(517, 155)
		Me.Label5.Name = "Label5"
		Me.Label5.Size = New System.Drawing.Size(20, 14)
		Me.Label5.TabIndex = 43
		Me.Label5.Text = "Hz"
		'
		'txtTTFreq
		'
		Me.txtTTFreq.Location = New System.Drawing.Point(457, 153)
		Me.txtTTFreq.Name = "txtTTFreq"
		Me.txtTTFreq.Size = New System.Drawing.Size(54, 20)
		Me.txtTTFreq.TabIndex = 42
		Me.txtTTFreq.Text = "1000"
		'
		'frmPTCal
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.ScrollBar
		Me.ClientSize = New System.Drawing.Size(580, 455)
		Me.Controls.Add(Me.Label5)
		Me.Controls.Add(Me.txtTTFreq)
		Me.Controls.Add(Me.Label4)
		Me.Controls.Add(Me.txtTestToneVolts)
		Me.Controls.Add(Me.Button2)
		Me.Controls.Add(Me.txtAmpFreqResp)
		Me.Controls.Add(Me.btnBrowseAmpFreqResp)
		Me.Controls.Add(Me.chkAmpFreqResp)
		Me.Controls.Add(Me.Button1)
		Me.Controls.Add(Me.txtCalToneLevel)
		Me.Controls.Add(Me.Label3)
		Me.Controls.Add(Me.Label2)
		Me.Controls.Add(Me.lblRecNotice)
		Me.Controls.Add(Me.Label1)
		Me.Controls.Add(Me.Frame1)
		Me.Controls.Add(Me._Command1_1)
		Me.Controls.Add(Me._Command1_0)
		Me.Controls.Add(Me.MainMenu1)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Location = New System.Drawing.Point(7, 31)
		Me.Name = "frmPTCal"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Calibration"
		Me.MainMenu1.ResumeLayout(False)
		Me.MainMenu1.PerformLayout()
		Me.Frame1.ResumeLayout(False)
		CType(Me.Command1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.Option1, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
#End Region 
End Class
