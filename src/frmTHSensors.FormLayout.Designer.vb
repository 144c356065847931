Partial Class frmTHSensors
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTHSensors))
        Me.GroupBox9 = New System.Windows.Forms.GroupBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Button9 = New System.Windows.Forms.Button
        Me.Button10 = New System.Windows.Forms.Button
        Me.Button11 = New System.Windows.Forms.Button
        Me.Button12 = New System.Windows.Forms.Button
        Me.Button13 = New System.Windows.Forms.Button
        Me.Button14 = New System.Windows.Forms.Button
        Me.Button15 = New System.Windows.Forms.Button
        Me.Button16 = New System.Windows.Forms.Button
        Me.chkTHSensor_15 = New System.Windows.Forms.CheckBox
        Me.chkTHSensor_14 = New System.Windows.Forms.CheckBox
        Me.chkTHSensor_13 = New System.Windows.Forms.CheckBox
        Me.chkTHSensor_12 = New System.Windows.Forms.CheckBox
        Me.chkTHSensor_11 = New System.Windows.Forms.CheckBox
        Me.chkTHSensor_10 = New System.Windows.Forms.CheckBox
        Me.chkTHSensor_9 = New System.Windows.Forms.CheckBox
        Me.chkTHSensor_8 = New System.Windows.Forms.CheckBox
        Me.txtTHSensor_8 = New System.Windows.Forms.TextBox
        Me.txtTHSensor_9 = New System.Windows.Forms.TextBox
        Me.txtTHSensor_10 = New System.Windows.Forms.TextBox
        Me.txtTHSensor_11 = New System.Windows.Forms.TextBox
        Me.txtTHSensor_12 = New System.Windows.Forms.TextBox
        Me.txtTHSensor_13 = New System.Windows.Forms.TextBox
        Me.txtTHSensor_14 = New System.Windows.Forms.TextBox
        Me.txtTHSensor_15 = New System.Windows.Forms.TextBox
        Me.GroupBox18 = New System.Windows.Forms.GroupBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Button17 = New System.Windows.Forms.Button
        Me.Button18 = New System.Windows.Forms.Button
        Me.Button19 = New System.Windows.Forms.Button
        Me.Button20 = New System.Windows.Forms.Button
        Me.Button21 = New System.Windows.Forms.Button
        Me.Button22 = New System.Windows.Forms.Button
        Me.Button23 = New System.Windows.Forms.Button
        Me.Button24 = New System.Windows.Forms.Button
        Me.TextBox14 = New System.Windows.Forms.TextBox
        Me.TextBox13 = New System.Windows.Forms.TextBox
        Me.chkTHSensor_23 = New System.Windows.Forms.CheckBox
        Me.TextBox12 = New System.Windows.Forms.TextBox
        Me.chkTHSensor_22 = New System.Windows.Forms.CheckBox
        Me.TextBox11 = New System.Windows.Forms.TextBox
        Me.chkTHSensor_21 = New System.Windows.Forms.CheckBox
        Me.TextBox10 = New System.Windows.Forms.TextBox
        Me.chkTHSensor_20 = New System.Windows.Forms.CheckBox
        Me.TextBox9 = New System.Windows.Forms.TextBox
        Me.chkTHSensor_19 = New System.Windows.Forms.CheckBox
        Me.TextBox8 = New System.Windows.Forms.TextBox
        Me.chkTHSensor_18 = New System.Windows.Forms.CheckBox
        Me.TextBox7 = New System.Windows.Forms.TextBox
        Me.chkTHSensor_17 = New System.Windows.Forms.CheckBox
        Me.chkTHSensor_16 = New System.Windows.Forms.CheckBox
        Me.txtTHSensor_16 = New System.Windows.Forms.TextBox
        Me.txtTHSensor_17 = New System.Windows.Forms.TextBox
        Me.txtTHSensor_18 = New System.Windows.Forms.TextBox
        Me.txtTHSensor_19 = New System.Windows.Forms.TextBox
        Me.txtTHSensor_20 = New System.Windows.Forms.TextBox
        Me.txtTHSensor_21 = New System.Windows.Forms.TextBox
        Me.txtTHSensor_22 = New System.Windows.Forms.TextBox
        Me.txtTHSensor_23 = New System.Windows.Forms.TextBox
        Me.GroupBox19 = New System.Windows.Forms.GroupBox
        Me.Button8 = New System.Windows.Forms.Button
        Me.Button7 = New System.Windows.Forms.Button
        Me.Button6 = New System.Windows.Forms.Button
        Me.Button5 = New System.Windows.Forms.Button
        Me.Button4 = New System.Windows.Forms.Button
        Me.Button3 = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.Button1 = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtTHSensor_0 = New System.Windows.Forms.TextBox
        Me.txtTHSensor_1 = New System.Windows.Forms.TextBox
        Me.txtTHSensor_2 = New System.Windows.Forms.TextBox
        Me.txtTHSensor_3 = New System.Windows.Forms.TextBox
        Me.txtTHSensor_4 = New System.Windows.Forms.TextBox
        Me.txtTHSensor_5 = New System.Windows.Forms.TextBox
        Me.txtTHSensor_6 = New System.Windows.Forms.TextBox
        Me.txtTHSensor_7 = New System.Windows.Forms.TextBox
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.chkTHSensor_7 = New System.Windows.Forms.CheckBox
        Me.chkTHSensor_6 = New System.Windows.Forms.CheckBox
        Me.chkTHSensor_5 = New System.Windows.Forms.CheckBox
        Me.chkTHSensor_4 = New System.Windows.Forms.CheckBox
        Me.chkTHSensor_3 = New System.Windows.Forms.CheckBox
        Me.chkTHSensor_2 = New System.Windows.Forms.CheckBox
        Me.chkTHSensor_1 = New System.Windows.Forms.CheckBox
        Me.chkTHSensor_0 = New System.Windows.Forms.CheckBox
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.Label7 = New System.Windows.Forms.Label
        Me.RadioButton1 = New System.Windows.Forms.RadioButton
        Me.RadioButton2 = New System.Windows.Forms.RadioButton
        Me.Label53 = New System.Windows.Forms.Label
        Me.Label54 = New System.Windows.Forms.Label
        Me.cmbTempMonPeriod = New System.Windows.Forms.ComboBox
        Me.GroupBox9.SuspendLayout()
        Me.GroupBox18.SuspendLayout()
        Me.GroupBox19.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox9
        '
        Me.GroupBox9.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox9.Controls.Add(Me.Label3)
        Me.GroupBox9.Controls.Add(Me.Label4)
        Me.GroupBox9.Controls.Add(Me.Button9)
        Me.GroupBox9.Controls.Add(Me.Button10)
        Me.GroupBox9.Controls.Add(Me.Button11)
        Me.GroupBox9.Controls.Add(Me.Button12)
        Me.GroupBox9.Controls.Add(Me.Button13)
        Me.GroupBox9.Controls.Add(Me.Button14)
        Me.GroupBox9.Controls.Add(Me.Button15)
        Me.GroupBox9.Controls.Add(Me.Button16)
        Me.GroupBox9.Controls.Add(Me.chkTHSensor_15)
        Me.GroupBox9.Controls.Add(Me.chkTHSensor_14)
        Me.GroupBox9.Controls.Add(Me.chkTHSensor_13)
        Me.GroupBox9.Controls.Add(Me.chkTHSensor_12)
        Me.GroupBox9.Controls.Add(Me.chkTHSensor_11)
        Me.GroupBox9.Controls.Add(Me.chkTHSensor_10)
        Me.GroupBox9.Controls.Add(Me.chkTHSensor_9)
        Me.GroupBox9.Controls.Add(Me.chkTHSensor_8)
        Me.GroupBox9.Controls.Add(Me.txtTHSensor_8)
        Me.GroupBox9.Controls.Add(Me.txtTHSensor_9)
        Me.GroupBox9.Controls.Add(Me.txtTHSensor_10)
        Me.GroupBox9.Controls.Add(Me.txtTHSensor_11)
        Me.GroupBox9.Controls.Add(Me.txtTHSensor_12)
        Me.GroupBox9.Controls.Add(Me.txtTHSensor_13)
        Me.GroupBox9.Controls.Add(Me.txtTHSensor_14)
        Me.GroupBox9.Controls.Add(Me.txtTHSensor_15)
        Me.GroupBox9.Enabled = False
        Me.GroupBox9.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox9.Location = New System.Drawing.Point(292, 24)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Padding = New System.Windows.Forms.Padding(0)
        Me.GroupBox9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GroupBox9.Size = New System.Drawing.Size(269, 234)
        Me.GroupBox9.TabIndex = 72
        Me.GroupBox9.TabStop = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(140, 14)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(34, 14)
        Me.Label3.TabIndex = 122
        Me.Label3.Text = "Name"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(26, 14)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(42, 14)
        Me.Label4.TabIndex = 121
        Me.Label4.Text = "Sensor"
        '
        'Button9
        '
        Me.Button9.Location = New System.Drawing.Point(222, 206)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(32, 20)
        Me.Button9.TabIndex = 120
        Me.Button9.Tag = "15"
        Me.Button9.Text = "Cal"
        Me.Button9.UseVisualStyleBackColor = True
        '
        'Button10
        '
        Me.Button10.Location = New System.Drawing.Point(222, 182)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(32, 20)
        Me.Button10.TabIndex = 119
        Me.Button10.Tag = "14"
        Me.Button10.Text = "Cal"
        Me.Button10.UseVisualStyleBackColor = True
        '
        'Button11
        '
        Me.Button11.Location = New System.Drawing.Point(222, 158)
        Me.Button11.Name = "Button11"
        Me.Button11.Size = New System.Drawing.Size(32, 20)
        Me.Button11.TabIndex = 118
        Me.Button11.Tag = "13"
        Me.Button11.Text = "Cal"
        Me.Button11.UseVisualStyleBackColor = True
        '
        'Button12
        '
        Me.Button12.Location = New System.Drawing.Point(222, 134)
        Me.Button12.Name = "Button12"
        Me.Button12.Size = New System.Drawing.Size(32, 20)
        Me.Button12.TabIndex = 117
        Me.Button12.Tag = "12"
        Me.Button12.Text = "Cal"
        Me.Button12.UseVisualStyleBackColor = True
        '
        'Button13
        '
        Me.Button13.Location = New System.Drawing.Point(222, 110)
        Me.Button13.Name = "Button13"
        Me.Button13.Size = New System.Drawing.Size(32, 20)
        Me.Button13.TabIndex = 116
        Me.Button13.Tag = "11"
        Me.Button13.Text = "Cal"
        Me.Button13.UseVisualStyleBackColor = True
        '
        'Button14
        '
        Me.Button14.Location = New System.Drawing.Point(222, 86)
        Me.Button14.Name = "Button14"
        Me.Button14.Size = New System.Drawing.Size(32, 20)
        Me.Button14.TabIndex = 115
        Me.Button14.Tag = "10"
        Me.Button14.Text = "Cal"
        Me.Button14.UseVisualStyleBackColor = True
        '
        'Button15
        '
        Me.Button15.Location = New System.Drawing.Point(222, 62)
        Me.Button15.Name = "Button15"
        Me.Button15.Size = New System.Drawing.Size(32, 20)
        Me.Button15.TabIndex = 114
        Me.Button15.Tag = "9"
        Me.Button15.Text = "Cal"
        Me.Button15.UseVisualStyleBackColor = True
        '
        'Button16
        '
        Me.Button16.Location = New System.Drawing.Point(222, 38)
        Me.Button16.Name = "Button16"
        Me.Button16.Size = New System.Drawing.Size(32, 20)
        Me.Button16.TabIndex = 113
        Me.Button16.Tag = "8"
        Me.Button16.Text = "Cal"
        Me.Button16.UseVisualStyleBackColor = True
        '
        'chkTHSensor_15
        '
        Me.chkTHSensor_15.BackColor = System.Drawing.SystemColors.Control
        Me.chkTHSensor_15.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkTHSensor_15.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTHSensor_15.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkTHSensor_15.Location = New System.Drawing.Point(12, 203)
        Me.chkTHSensor_15.Name = "chkTHSensor_15"
        Me.chkTHSensor_15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkTHSensor_15.Size = New System.Drawing.Size(87, 21)
        Me.chkTHSensor_15.TabIndex = 95
        Me.chkTHSensor_15.Tag = "15"
        Me.chkTHSensor_15.Text = "Channel 16"
        Me.chkTHSensor_15.UseVisualStyleBackColor = False
        '
        'chkTHSensor_14
        '
        Me.chkTHSensor_14.BackColor = System.Drawing.SystemColors.Control
        Me.chkTHSensor_14.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkTHSensor_14.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTHSensor_14.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkTHSensor_14.Location = New System.Drawing.Point(12, 179)
        Me.chkTHSensor_14.Name = "chkTHSensor_14"
        Me.chkTHSensor_14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkTHSensor_14.Size = New System.Drawing.Size(87, 21)
        Me.chkTHSensor_14.TabIndex = 94
        Me.chkTHSensor_14.Tag = "14"
        Me.chkTHSensor_14.Text = "Channel 15"
        Me.chkTHSensor_14.UseVisualStyleBackColor = False
        '
        'chkTHSensor_13
        '
        Me.chkTHSensor_13.BackColor = System.Drawing.SystemColors.Control
        Me.chkTHSensor_13.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkTHSensor_13.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTHSensor_13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkTHSensor_13.Location = New System.Drawing.Point(12, 155)
        Me.chkTHSensor_13.Name = "chkTHSensor_13"
        Me.chkTHSensor_13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkTHSensor_13.Size = New System.Drawing.Size(87, 21)
        Me.chkTHSensor_13.TabIndex = 93
        Me.chkTHSensor_13.Tag = "13"
        Me.chkTHSensor_13.Text = "Channel 14"
        Me.chkTHSensor_13.UseVisualStyleBackColor = False
        '
        'chkTHSensor_12
        '
        Me.chkTHSensor_12.BackColor = System.Drawing.SystemColors.Control
        Me.chkTHSensor_12.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkTHSensor_12.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTHSensor_12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkTHSensor_12.Location = New System.Drawing.Point(12, 131)
        Me.chkTHSensor_12.Name = "chkTHSensor_12"
        Me.chkTHSensor_12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkTHSensor_12.Size = New System.Drawing.Size(87, 21)
        Me.chkTHSensor_12.TabIndex = 92
        Me.chkTHSensor_12.Tag = "12"
        Me.chkTHSensor_12.Text = "Channel 13"
        Me.chkTHSensor_12.UseVisualStyleBackColor = False
        '
        'chkTHSensor_11
        '
        Me.chkTHSensor_11.BackColor = System.Drawing.SystemColors.Control
        Me.chkTHSensor_11.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkTHSensor_11.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTHSensor_11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkTHSensor_11.Location = New System.Drawing.Point(12, 107)
        Me.chkTHSensor_11.Name = "chkTHSensor_11"
        Me.chkTHSensor_11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkTHSensor_11.Size = New System.Drawing.Size(87, 21)
        Me.chkTHSensor_11.TabIndex = 91
        Me.chkTHSensor_11.Tag = "11"
        Me.chkTHSensor_11.Text = "Channel 12"
        Me.chkTHSensor_11.UseVisualStyleBackColor = False
        '
        'chkTHSensor_10
        '
        Me.chkTHSensor_10.BackColor = System.Drawing.SystemColors.Control
        Me.chkTHSensor_10.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkTHSensor_10.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTHSensor_10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkTHSensor_10.Location = New System.Drawing.Point(12, 83)
        Me.chkTHSensor_10.Name = "chkTHSensor_10"
        Me.chkTHSensor_10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkTHSensor_10.Size = New System.Drawing.Size(87, 21)
        Me.chkTHSensor_10.TabIndex = 90
        Me.chkTHSensor_10.Tag = "10"
        Me.chkTHSensor_10.Text = "Channel 11"
        Me.chkTHSensor_10.UseVisualStyleBackColor = False
        '
        'chkTHSensor_9
        '
        Me.chkTHSensor_9.BackColor = System.Drawing.SystemColors.Control
        Me.chkTHSensor_9.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkTHSensor_9.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTHSensor_9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkTHSensor_9.Location = New System.Drawing.Point(12, 59)
        Me.chkTHSensor_9.Name = "chkTHSensor_9"
        Me.chkTHSensor_9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkTHSensor_9.Size = New System.Drawing.Size(87, 21)
        Me.chkTHSensor_9.TabIndex = 89
        Me.chkTHSensor_9.Tag = "9"
        Me.chkTHSensor_9.Text = "Channel 10"
        Me.chkTHSensor_9.UseVisualStyleBackColor = False
        '
        'chkTHSensor_8
        '
        Me.chkTHSensor_8.BackColor = System.Drawing.SystemColors.Control
        Me.chkTHSensor_8.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkTHSensor_8.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTHSensor_8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkTHSensor_8.Location = New System.Drawing.Point(12, 34)
        Me.chkTHSensor_8.Name = "chkTHSensor_8"
        Me.chkTHSensor_8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkTHSensor_8.Size = New System.Drawing.Size(87, 21)
        Me.chkTHSensor_8.TabIndex = 88
        Me.chkTHSensor_8.Tag = "8"
        Me.chkTHSensor_8.Text = "Channel 9"
        Me.chkTHSensor_8.UseVisualStyleBackColor = False
        '
        'txtTHSensor_8
        '
        Me.txtTHSensor_8.AcceptsReturn = True
        Me.txtTHSensor_8.BackColor = System.Drawing.SystemColors.Window
        Me.txtTHSensor_8.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtTHSensor_8.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTHSensor_8.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTHSensor_8.Location = New System.Drawing.Point(105, 38)
        Me.txtTHSensor_8.MaxLength = 16
        Me.txtTHSensor_8.Name = "txtTHSensor_8"
        Me.txtTHSensor_8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTHSensor_8.Size = New System.Drawing.Size(109, 20)
        Me.txtTHSensor_8.TabIndex = 103
        Me.txtTHSensor_8.Tag = "8"
        '
        'txtTHSensor_9
        '
        Me.txtTHSensor_9.AcceptsReturn = True
        Me.txtTHSensor_9.BackColor = System.Drawing.SystemColors.Window
        Me.txtTHSensor_9.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtTHSensor_9.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTHSensor_9.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTHSensor_9.Location = New System.Drawing.Point(105, 62)
        Me.txtTHSensor_9.MaxLength = 16
        Me.txtTHSensor_9.Name = "txtTHSensor_9"
        Me.txtTHSensor_9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTHSensor_9.Size = New System.Drawing.Size(109, 20)
        Me.txtTHSensor_9.TabIndex = 104
        Me.txtTHSensor_9.Tag = "9"
        '
        'txtTHSensor_10
        '
        Me.txtTHSensor_10.AcceptsReturn = True
        Me.txtTHSensor_10.BackColor = System.Drawing.SystemColors.Window
        Me.txtTHSensor_10.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtTHSensor_10.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTHSensor_10.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTHSensor_10.Location = New System.Drawing.Point(105, 86)
        Me.txtTHSensor_10.MaxLength = 16
        Me.txtTHSensor_10.Name = "txtTHSensor_10"
        Me.txtTHSensor_10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTHSensor_10.Size = New System.Drawing.Size(109, 20)
        Me.txtTHSensor_10.TabIndex = 105
        Me.txtTHSensor_10.Tag = "10"
        '
        'txtTHSensor_11
        '
        Me.txtTHSensor_11.AcceptsReturn = True
        Me.txtTHSensor_11.BackColor = System.Drawing.SystemColors.Window
        Me.txtTHSensor_11.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtTHSensor_11.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTHSensor_11.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTHSensor_11.Location = New System.Drawing.Point(105, 110)
        Me.txtTHSensor_11.MaxLength = 16
        Me.txtTHSensor_11.Name = "txtTHSensor_11"
        Me.txtTHSensor_11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTHSensor_11.Size = New System.Drawing.Size(109, 20)
        Me.txtTHSensor_11.TabIndex = 106
        Me.txtTHSensor_11.Tag = "11"
        '
        'txtTHSensor_12
        '
        Me.txtTHSensor_12.AcceptsReturn = True
        Me.txtTHSensor_12.BackColor = System.Drawing.SystemColors.Window
        Me.txtTHSensor_12.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtTHSensor_12.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTHSensor_12.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTHSensor_12.Location = New System.Drawing.Point(105, 134)
        Me.txtTHSensor_12.MaxLength = 16
        Me.txtTHSensor_12.Name = "txtTHSensor_12"
        Me.txtTHSensor_12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTHSensor_12.Size = New System.Drawing.Size(109, 20)
        Me.txtTHSensor_12.TabIndex = 106
        Me.txtTHSensor_12.Tag = "12"
        '
        'txtTHSensor_13
        '
        Me.txtTHSensor_13.AcceptsReturn = True
        Me.txtTHSensor_13.BackColor = System.Drawing.SystemColors.Window
        Me.txtTHSensor_13.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtTHSensor_13.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTHSensor_13.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTHSensor_13.Location = New System.Drawing.Point(105, 158)
        Me.txtTHSensor_13.MaxLength = 16
        Me.txtTHSensor_13.Name = "txtTHSensor_13"
        Me.txtTHSensor_13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTHSensor_13.Size = New System.Drawing.Size(109, 20)
        Me.txtTHSensor_13.TabIndex = 108
        Me.txtTHSensor_13.Tag = "13"
        '
        'txtTHSensor_14
        '
        Me.txtTHSensor_14.AcceptsReturn = True
        Me.txtTHSensor_14.BackColor = System.Drawing.SystemColors.Window
        Me.txtTHSensor_14.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtTHSensor_14.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTHSensor_14.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTHSensor_14.Location = New System.Drawing.Point(105, 182)
        Me.txtTHSensor_14.MaxLength = 16
        Me.txtTHSensor_14.Name = "txtTHSensor_14"
        Me.txtTHSensor_14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTHSensor_14.Size = New System.Drawing.Size(109, 20)
        Me.txtTHSensor_14.TabIndex = 109
        Me.txtTHSensor_14.Tag = "14"
        '
        'txtTHSensor_15
        '
        Me.txtTHSensor_15.AcceptsReturn = True
        Me.txtTHSensor_15.BackColor = System.Drawing.SystemColors.Window
        Me.txtTHSensor_15.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtTHSensor_15.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTHSensor_15.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTHSensor_15.Location = New System.Drawing.Point(105, 206)
        Me.txtTHSensor_15.MaxLength = 16
        Me.txtTHSensor_15.Name = "txtTHSensor_15"
        Me.txtTHSensor_15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTHSensor_15.Size = New System.Drawing.Size(109, 20)
        Me.txtTHSensor_15.TabIndex = 110
        Me.txtTHSensor_15.Tag = "15"
        '
        'GroupBox18
        '
        Me.GroupBox18.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox18.Controls.Add(Me.Label5)
        Me.GroupBox18.Controls.Add(Me.Label6)
        Me.GroupBox18.Controls.Add(Me.Button17)
        Me.GroupBox18.Controls.Add(Me.Button18)
        Me.GroupBox18.Controls.Add(Me.Button19)
        Me.GroupBox18.Controls.Add(Me.Button20)
        Me.GroupBox18.Controls.Add(Me.Button21)
        Me.GroupBox18.Controls.Add(Me.Button22)
        Me.GroupBox18.Controls.Add(Me.Button23)
        Me.GroupBox18.Controls.Add(Me.Button24)
        Me.GroupBox18.Controls.Add(Me.TextBox14)
        Me.GroupBox18.Controls.Add(Me.TextBox13)
        Me.GroupBox18.Controls.Add(Me.chkTHSensor_23)
        Me.GroupBox18.Controls.Add(Me.TextBox12)
        Me.GroupBox18.Controls.Add(Me.chkTHSensor_22)
        Me.GroupBox18.Controls.Add(Me.TextBox11)
        Me.GroupBox18.Controls.Add(Me.chkTHSensor_21)
        Me.GroupBox18.Controls.Add(Me.TextBox10)
        Me.GroupBox18.Controls.Add(Me.chkTHSensor_20)
        Me.GroupBox18.Controls.Add(Me.TextBox9)
        Me.GroupBox18.Controls.Add(Me.chkTHSensor_19)
        Me.GroupBox18.Controls.Add(Me.TextBox8)
        Me.GroupBox18.Controls.Add(Me.chkTHSensor_18)
        Me.GroupBox18.Controls.Add(Me.TextBox7)
        Me.GroupBox18.Controls.Add(Me.chkTHSensor_17)
        Me.GroupBox18.Controls.Add(Me.chkTHSensor_16)
        Me.GroupBox18.Controls.Add(Me.txtTHSensor_16)
        Me.GroupBox18.Controls.Add(Me.txtTHSensor_17)
        Me.GroupBox18.Controls.Add(Me.txtTHSensor_18)
        Me.GroupBox18.Controls.Add(Me.txtTHSensor_19)
        Me.GroupBox18.Controls.Add(Me.txtTHSensor_20)
        Me.GroupBox18.Controls.Add(Me.txtTHSensor_21)
        Me.GroupBox18.Controls.Add(Me.txtTHSensor_22)
        Me.GroupBox18.Controls.Add(Me.txtTHSensor_23)
        Me.GroupBox18.Enabled = False
        Me.GroupBox18.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox18.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox18.Location = New System.Drawing.Point(567, 24)
        Me.GroupBox18.Name = "GroupBox18"
        Me.GroupBox18.Padding = New System.Windows.Forms.Padding(0)
        Me.GroupBox18.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GroupBox18.Size = New System.Drawing.Size(279, 234)
        Me.GroupBox18.TabIndex = 71
        Me.GroupBox18.TabStop = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(140, 14)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(34, 14)
        Me.Label5.TabIndex = 128
        Me.Label5.Text = "Name"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(26, 14)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(42, 14)
        Me.Label6.TabIndex = 127
        Me.Label6.Text = "Sensor"
        '
        'Button17
        '
        Me.Button17.Location = New System.Drawing.Point(221, 206)
        Me.Button17.Name = "Button17"
        Me.Button17.Size = New System.Drawing.Size(32, 20)
        Me.Button17.TabIndex = 126
        Me.Button17.Tag = "23"
        Me.Button17.Text = "Cal"
        Me.Button17.UseVisualStyleBackColor = True
        '
        'Button18
        '
        Me.Button18.Location = New System.Drawing.Point(221, 182)
        Me.Button18.Name = "Button18"
        Me.Button18.Size = New System.Drawing.Size(32, 20)
        Me.Button18.TabIndex = 125
        Me.Button18.Tag = "22"
        Me.Button18.Text = "Cal"
        Me.Button18.UseVisualStyleBackColor = True
        '
        'Button19
        '
        Me.Button19.Location = New System.Drawing.Point(221, 158)
        Me.Button19.Name = "Button19"
        Me.Button19.Size = New System.Drawing.Size(32, 20)
        Me.Button19.TabIndex = 124
        Me.Button19.Tag = "21"
        Me.Button19.Text = "Cal"
        Me.Button19.UseVisualStyleBackColor = True
        '
        'Button20
        '
        Me.Button20.Location = New System.Drawing.Point(221, 134)
        Me.Button20.Name = "Button20"
        Me.Button20.Size = New System.Drawing.Size(32, 20)
        Me.Button20.TabIndex = 123
        Me.Button20.Tag = "20"
        Me.Button20.Text = "Cal"
        Me.Button20.UseVisualStyleBackColor = True
        '
        'Button21
        '
        Me.Button21.Location = New System.Drawing.Point(221, 110)
        Me.Button21.Name = "Button21"
        Me.Button21.Size = New System.Drawing.Size(32, 20)
        Me.Button21.TabIndex = 122
        Me.Button21.Tag = "19"
        Me.Button21.Text = "Cal"
        Me.Button21.UseVisualStyleBackColor = True
        '
        'Button22
        '
        Me.Button22.Location = New System.Drawing.Point(221, 86)
        Me.Button22.Name = "Button22"
        Me.Button22.Size = New System.Drawing.Size(32, 20)
        Me.Button22.TabIndex = 121
        Me.Button22.Tag = "18"
        Me.Button22.Text = "Cal"
        Me.Button22.UseVisualStyleBackColor = True
        '
        'Button23
        '
        Me.Button23.Location = New System.Drawing.Point(221, 62)
        Me.Button23.Name = "Button23"
        Me.Button23.Size = New System.Drawing.Size(32, 20)
        Me.Button23.TabIndex = 120
        Me.Button23.Tag = "17"
        Me.Button23.Text = "Cal"
        Me.Button23.UseVisualStyleBackColor = True
        '
        'Button24
        '
        Me.Button24.Location = New System.Drawing.Point(221, 38)
        Me.Button24.Name = "Button24"
        Me.Button24.Size = New System.Drawing.Size(32, 20)
        Me.Button24.TabIndex = 119
        Me.Button24.Tag = "16"
        Me.Button24.Text = "Cal"
        Me.Button24.UseVisualStyleBackColor = True
        '
        'TextBox14
        '
        Me.TextBox14.AcceptsReturn = True
        Me.TextBox14.BackColor = System.Drawing.SystemColors.Window
        Me.TextBox14.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TextBox14.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox14.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TextBox14.Location = New System.Drawing.Point(-354, 16)
        Me.TextBox14.MaxLength = 16
        Me.TextBox14.Name = "TextBox14"
        Me.TextBox14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextBox14.Size = New System.Drawing.Size(109, 20)
        Me.TextBox14.TabIndex = 95
        Me.TextBox14.Tag = "0"
        '
        'TextBox13
        '
        Me.TextBox13.AcceptsReturn = True
        Me.TextBox13.BackColor = System.Drawing.SystemColors.Window
        Me.TextBox13.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TextBox13.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox13.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TextBox13.Location = New System.Drawing.Point(-355, 40)
        Me.TextBox13.MaxLength = 16
        Me.TextBox13.Name = "TextBox13"
        Me.TextBox13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextBox13.Size = New System.Drawing.Size(109, 20)
        Me.TextBox13.TabIndex = 96
        Me.TextBox13.Tag = "1"
        '
        'chkTHSensor_23
        '
        Me.chkTHSensor_23.BackColor = System.Drawing.SystemColors.Control
        Me.chkTHSensor_23.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkTHSensor_23.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTHSensor_23.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkTHSensor_23.Location = New System.Drawing.Point(11, 203)
        Me.chkTHSensor_23.Name = "chkTHSensor_23"
        Me.chkTHSensor_23.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkTHSensor_23.Size = New System.Drawing.Size(89, 21)
        Me.chkTHSensor_23.TabIndex = 111
        Me.chkTHSensor_23.Tag = "23"
        Me.chkTHSensor_23.Text = "Channel 24"
        Me.chkTHSensor_23.UseVisualStyleBackColor = False
        '
        'TextBox12
        '
        Me.TextBox12.AcceptsReturn = True
        Me.TextBox12.BackColor = System.Drawing.SystemColors.Window
        Me.TextBox12.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TextBox12.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox12.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TextBox12.Location = New System.Drawing.Point(-355, 64)
        Me.TextBox12.MaxLength = 16
        Me.TextBox12.Name = "TextBox12"
        Me.TextBox12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextBox12.Size = New System.Drawing.Size(109, 20)
        Me.TextBox12.TabIndex = 97
        Me.TextBox12.Tag = "2"
        '
        'chkTHSensor_22
        '
        Me.chkTHSensor_22.BackColor = System.Drawing.SystemColors.Control
        Me.chkTHSensor_22.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkTHSensor_22.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTHSensor_22.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkTHSensor_22.Location = New System.Drawing.Point(11, 179)
        Me.chkTHSensor_22.Name = "chkTHSensor_22"
        Me.chkTHSensor_22.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkTHSensor_22.Size = New System.Drawing.Size(89, 21)
        Me.chkTHSensor_22.TabIndex = 110
        Me.chkTHSensor_22.Tag = "22"
        Me.chkTHSensor_22.Text = "Channel 23"
        Me.chkTHSensor_22.UseVisualStyleBackColor = False
        '
        'TextBox11
        '
        Me.TextBox11.AcceptsReturn = True
        Me.TextBox11.BackColor = System.Drawing.SystemColors.Window
        Me.TextBox11.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TextBox11.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox11.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TextBox11.Location = New System.Drawing.Point(-355, 88)
        Me.TextBox11.MaxLength = 16
        Me.TextBox11.Name = "TextBox11"
        Me.TextBox11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextBox11.Size = New System.Drawing.Size(109, 20)
        Me.TextBox11.TabIndex = 98
        Me.TextBox11.Tag = "3"
        '
        'chkTHSensor_21
        '
        Me.chkTHSensor_21.BackColor = System.Drawing.SystemColors.Control
        Me.chkTHSensor_21.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkTHSensor_21.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTHSensor_21.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkTHSensor_21.Location = New System.Drawing.Point(11, 155)
        Me.chkTHSensor_21.Name = "chkTHSensor_21"
        Me.chkTHSensor_21.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkTHSensor_21.Size = New System.Drawing.Size(89, 21)
        Me.chkTHSensor_21.TabIndex = 109
        Me.chkTHSensor_21.Tag = "21"
        Me.chkTHSensor_21.Text = "Channel 22"
        Me.chkTHSensor_21.UseVisualStyleBackColor = False
        '
        'TextBox10
        '
        Me.TextBox10.AcceptsReturn = True
        Me.TextBox10.BackColor = System.Drawing.SystemColors.Window
        Me.TextBox10.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TextBox10.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox10.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TextBox10.Location = New System.Drawing.Point(-355, 112)
        Me.TextBox10.MaxLength = 16
        Me.TextBox10.Name = "TextBox10"
        Me.TextBox10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextBox10.Size = New System.Drawing.Size(109, 20)
        Me.TextBox10.TabIndex = 99
        Me.TextBox10.Tag = "4"
        '
        'chkTHSensor_20
        '
        Me.chkTHSensor_20.BackColor = System.Drawing.SystemColors.Control
        Me.chkTHSensor_20.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkTHSensor_20.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTHSensor_20.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkTHSensor_20.Location = New System.Drawing.Point(11, 131)
        Me.chkTHSensor_20.Name = "chkTHSensor_20"
        Me.chkTHSensor_20.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkTHSensor_20.Size = New System.Drawing.Size(89, 21)
        Me.chkTHSensor_20.TabIndex = 108
        Me.chkTHSensor_20.Tag = "20"
        Me.chkTHSensor_20.Text = "Channel 21"
        Me.chkTHSensor_20.UseVisualStyleBackColor = False
        '
        'TextBox9
        '
        Me.TextBox9.AcceptsReturn = True
        Me.TextBox9.BackColor = System.Drawing.SystemColors.Window
        Me.TextBox9.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TextBox9.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox9.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TextBox9.Location = New System.Drawing.Point(-355, 136)
        Me.TextBox9.MaxLength = 16
        Me.TextBox9.Name = "TextBox9"
        Me.TextBox9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextBox9.Size = New System.Drawing.Size(109, 20)
        Me.TextBox9.TabIndex = 100
        Me.TextBox9.Tag = "5"
        '
        'chkTHSensor_19
        '
        Me.chkTHSensor_19.BackColor = System.Drawing.SystemColors.Control
        Me.chkTHSensor_19.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkTHSensor_19.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTHSensor_19.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkTHSensor_19.Location = New System.Drawing.Point(11, 107)
        Me.chkTHSensor_19.Name = "chkTHSensor_19"
        Me.chkTHSensor_19.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkTHSensor_19.Size = New System.Drawing.Size(89, 21)
        Me.chkTHSensor_19.TabIndex = 107
        Me.chkTHSensor_19.Tag = "19"
        Me.chkTHSensor_19.Text = "Channel 20"
        Me.chkTHSensor_19.UseVisualStyleBackColor = False
        '
        'TextBox8
        '
        Me.TextBox8.AcceptsReturn = True
        Me.TextBox8.BackColor = System.Drawing.SystemColors.Window
        Me.TextBox8.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TextBox8.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox8.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TextBox8.Location = New System.Drawing.Point(-355, 160)
        Me.TextBox8.MaxLength = 16
        Me.TextBox8.Name = "TextBox8"
        Me.TextBox8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextBox8.Size = New System.Drawing.Size(109, 20)
        Me.TextBox8.TabIndex = 101
        Me.TextBox8.Tag = "6"
        '
        'chkTHSensor_18
        '
        Me.chkTHSensor_18.BackColor = System.Drawing.SystemColors.Control
        Me.chkTHSensor_18.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkTHSensor_18.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTHSensor_18.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkTHSensor_18.Location = New System.Drawing.Point(11, 83)
        Me.chkTHSensor_18.Name = "chkTHSensor_18"
        Me.chkTHSensor_18.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkTHSensor_18.Size = New System.Drawing.Size(89, 21)
        Me.chkTHSensor_18.TabIndex = 106
        Me.chkTHSensor_18.Tag = "18"
        Me.chkTHSensor_18.Text = "Channel 19"
        Me.chkTHSensor_18.UseVisualStyleBackColor = False
        '
        'TextBox7
        '
        Me.TextBox7.AcceptsReturn = True
        Me.TextBox7.BackColor = System.Drawing.SystemColors.Window
        Me.TextBox7.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TextBox7.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox7.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TextBox7.Location = New System.Drawing.Point(-355, 184)
        Me.TextBox7.MaxLength = 16
        Me.TextBox7.Name = "TextBox7"
        Me.TextBox7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextBox7.Size = New System.Drawing.Size(109, 20)
        Me.TextBox7.TabIndex = 102
        Me.TextBox7.Tag = "7"
        '
        'chkTHSensor_17
        '
        Me.chkTHSensor_17.BackColor = System.Drawing.SystemColors.Control
        Me.chkTHSensor_17.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkTHSensor_17.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTHSensor_17.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkTHSensor_17.Location = New System.Drawing.Point(11, 59)
        Me.chkTHSensor_17.Name = "chkTHSensor_17"
        Me.chkTHSensor_17.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkTHSensor_17.Size = New System.Drawing.Size(89, 21)
        Me.chkTHSensor_17.TabIndex = 105
        Me.chkTHSensor_17.Tag = "17"
        Me.chkTHSensor_17.Text = "Channel 18"
        Me.chkTHSensor_17.UseVisualStyleBackColor = False
        '
        'chkTHSensor_16
        '
        Me.chkTHSensor_16.BackColor = System.Drawing.SystemColors.Control
        Me.chkTHSensor_16.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkTHSensor_16.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTHSensor_16.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkTHSensor_16.Location = New System.Drawing.Point(10, 34)
        Me.chkTHSensor_16.Name = "chkTHSensor_16"
        Me.chkTHSensor_16.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkTHSensor_16.Size = New System.Drawing.Size(89, 21)
        Me.chkTHSensor_16.TabIndex = 104
        Me.chkTHSensor_16.Tag = "16"
        Me.chkTHSensor_16.Text = "Channel 17"
        Me.chkTHSensor_16.UseVisualStyleBackColor = False
        '
        'txtTHSensor_16
        '
        Me.txtTHSensor_16.AcceptsReturn = True
        Me.txtTHSensor_16.BackColor = System.Drawing.SystemColors.Window
        Me.txtTHSensor_16.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtTHSensor_16.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTHSensor_16.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTHSensor_16.Location = New System.Drawing.Point(106, 38)
        Me.txtTHSensor_16.MaxLength = 16
        Me.txtTHSensor_16.Name = "txtTHSensor_16"
        Me.txtTHSensor_16.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTHSensor_16.Size = New System.Drawing.Size(109, 20)
        Me.txtTHSensor_16.TabIndex = 111
        Me.txtTHSensor_16.Tag = "16"
        '
        'txtTHSensor_17
        '
        Me.txtTHSensor_17.AcceptsReturn = True
        Me.txtTHSensor_17.BackColor = System.Drawing.SystemColors.Window
        Me.txtTHSensor_17.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtTHSensor_17.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTHSensor_17.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTHSensor_17.Location = New System.Drawing.Point(106, 62)
        Me.txtTHSensor_17.MaxLength = 16
        Me.txtTHSensor_17.Name = "txtTHSensor_17"
        Me.txtTHSensor_17.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTHSensor_17.Size = New System.Drawing.Size(109, 20)
        Me.txtTHSensor_17.TabIndex = 112
        Me.txtTHSensor_17.Tag = "17"
        '
        'txtTHSensor_18
        '
        Me.txtTHSensor_18.AcceptsReturn = True
        Me.txtTHSensor_18.BackColor = System.Drawing.SystemColors.Window
        Me.txtTHSensor_18.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtTHSensor_18.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTHSensor_18.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTHSensor_18.Location = New System.Drawing.Point(106, 86)
        Me.txtTHSensor_18.MaxLength = 16
        Me.txtTHSensor_18.Name = "txtTHSensor_18"
        Me.txtTHSensor_18.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTHSensor_18.Size = New System.Drawing.Size(109, 20)
        Me.txtTHSensor_18.TabIndex = 113
        Me.txtTHSensor_18.Tag = "18"
        '
        'txtTHSensor_19
        '
        Me.txtTHSensor_19.AcceptsReturn = True
        Me.txtTHSensor_19.BackColor = System.Drawing.SystemColors.Window
        Me.txtTHSensor_19.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtTHSensor_19.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTHSensor_19.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTHSensor_19.Location = New System.Drawing.Point(106, 110)
        Me.txtTHSensor_19.MaxLength = 16
        Me.txtTHSensor_19.Name = "txtTHSensor_19"
        Me.txtTHSensor_19.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTHSensor_19.Size = New System.Drawing.Size(109, 20)
        Me.txtTHSensor_19.TabIndex = 114
        Me.txtTHSensor_19.Tag = "19"
        '
        'txtTHSensor_20
        '
        Me.txtTHSensor_20.AcceptsReturn = True
        Me.txtTHSensor_20.BackColor = System.Drawing.SystemColors.Window
        Me.txtTHSensor_20.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtTHSensor_20.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTHSensor_20.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTHSensor_20.Location = New System.Drawing.Point(106, 134)
        Me.txtTHSensor_20.MaxLength = 16
        Me.txtTHSensor_20.Name = "txtTHSensor_20"
        Me.txtTHSensor_20.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTHSensor_20.Size = New System.Drawing.Size(109, 20)
        Me.txtTHSensor_20.TabIndex = 115
        Me.txtTHSensor_20.Tag = "20"
        '
        'txtTHSensor_21
        '
        Me.txtTHSensor_21.AcceptsReturn = True
        Me.txtTHSensor_21.BackColor = System.Drawing.SystemColors.Window
        Me.txtTHSensor_21.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtTHSensor_21.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTHSensor_21.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTHSensor_21.Location = New System.Drawing.Point(106, 158)
        Me.txtTHSensor_21.MaxLength = 16
        Me.txtTHSensor_21.Name = "txtTHSensor_21"
        Me.txtTHSensor_21.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTHSensor_21.Size = New System.Drawing.Size(109, 20)
        Me.txtTHSensor_21.TabIndex = 116
        Me.txtTHSensor_21.Tag = "21"
        '
        'txtTHSensor_22
        '
        Me.txtTHSensor_22.AcceptsReturn = True
        Me.txtTHSensor_22.BackColor = System.Drawing.SystemColors.Window
        Me.txtTHSensor_22.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtTHSensor_22.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTHSensor_22.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTHSensor_22.Location = New System.Drawing.Point(106, 182)
        Me.txtTHSensor_22.MaxLength = 16
        Me.txtTHSensor_22.Name = "txtTHSensor_22"
        Me.txtTHSensor_22.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTHSensor_22.Size = New System.Drawing.Size(109, 20)
        Me.txtTHSensor_22.TabIndex = 117
        Me.txtTHSensor_22.Tag = "22"
        '
        'txtTHSensor_23
        '
        Me.txtTHSensor_23.AcceptsReturn = True
        Me.txtTHSensor_23.BackColor = System.Drawing.SystemColors.Window
        Me.txtTHSensor_23.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtTHSensor_23.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTHSensor_23.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTHSensor_23.Location = New System.Drawing.Point(106, 206)
        Me.txtTHSensor_23.MaxLength = 16
        Me.txtTHSensor_23.Name = "txtTHSensor_23"
        Me.txtTHSensor_23.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTHSensor_23.Size = New System.Drawing.Size(109, 20)
        Me.txtTHSensor_23.TabIndex = 118
        Me.txtTHSensor_23.Tag = "23"
        '
        'GroupBox19
        '
        Me.GroupBox19.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox19.Controls.Add(Me.Button8)
        Me.GroupBox19.Controls.Add(Me.Button7)
        Me.GroupBox19.Controls.Add(Me.Button6)
        Me.GroupBox19.Controls.Add(Me.Button5)
        Me.GroupBox19.Controls.Add(Me.Button4)
        Me.GroupBox19.Controls.Add(Me.Button3)
        Me.GroupBox19.Controls.Add(Me.Button2)
        Me.GroupBox19.Controls.Add(Me.Button1)
        Me.GroupBox19.Controls.Add(Me.Label2)
        Me.GroupBox19.Controls.Add(Me.Label1)
        Me.GroupBox19.Controls.Add(Me.txtTHSensor_0)
        Me.GroupBox19.Controls.Add(Me.txtTHSensor_1)
        Me.GroupBox19.Controls.Add(Me.txtTHSensor_2)
        Me.GroupBox19.Controls.Add(Me.txtTHSensor_3)
        Me.GroupBox19.Controls.Add(Me.txtTHSensor_4)
        Me.GroupBox19.Controls.Add(Me.txtTHSensor_5)
        Me.GroupBox19.Controls.Add(Me.txtTHSensor_6)
        Me.GroupBox19.Controls.Add(Me.txtTHSensor_7)
        Me.GroupBox19.Controls.Add(Me.TableLayoutPanel1)
        Me.GroupBox19.Controls.Add(Me.chkTHSensor_7)
        Me.GroupBox19.Controls.Add(Me.chkTHSensor_6)
        Me.GroupBox19.Controls.Add(Me.chkTHSensor_5)
        Me.GroupBox19.Controls.Add(Me.chkTHSensor_4)
        Me.GroupBox19.Controls.Add(Me.chkTHSensor_3)
        Me.GroupBox19.Controls.Add(Me.chkTHSensor_2)
        Me.GroupBox19.Controls.Add(Me.chkTHSensor_1)
        Me.GroupBox19.Controls.Add(Me.chkTHSensor_0)
        Me.GroupBox19.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox19.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox19.Location = New System.Drawing.Point(10, 24)
        Me.GroupBox19.Name = "GroupBox19"
        Me.GroupBox19.Padding = New System.Windows.Forms.Padding(0)
        Me.GroupBox19.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GroupBox19.Size = New System.Drawing.Size(276, 234)
        Me.GroupBox19.TabIndex = 70
        Me.GroupBox19.TabStop = False
        '
        'Button8
        '
        Me.Button8.Location = New System.Drawing.Point(217, 206)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(32, 20)
        Me.Button8.TabIndex = 112
        Me.Button8.Tag = "7"
        Me.Button8.Text = "Cal"
        Me.Button8.UseVisualStyleBackColor = True
        '
        'Button7
        '
        Me.Button7.Location = New System.Drawing.Point(217, 182)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(32, 20)
        Me.Button7.TabIndex = 111
        Me.Button7.Tag = "6"
        Me.Button7.Text = "Cal"
        Me.Button7.UseVisualStyleBackColor = True
        '
        'Button6
        '
        Me.Button6.Location = New System.Drawing.Point(217, 158)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(32, 20)
        Me.Button6.TabIndex = 110
        Me.Button6.Tag = "5"
        Me.Button6.Text = "Cal"
        Me.Button6.UseVisualStyleBackColor = True
        '
        'Button5
        '
        Me.Button5.Location = New System.Drawing.Point(217, 134)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(32, 20)
        Me.Button5.TabIndex = 109
        Me.Button5.Tag = "4"
        Me.Button5.Text = "Cal"
        Me.Button5.UseVisualStyleBackColor = True
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(217, 110)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(32, 20)
        Me.Button4.TabIndex = 108
        Me.Button4.Tag = "3"
        Me.Button4.Text = "Cal"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(217, 86)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(32, 20)
        Me.Button3.TabIndex = 107
        Me.Button3.Tag = "2"
        Me.Button3.Text = "Cal"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(217, 62)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(32, 20)
        Me.Button2.TabIndex = 106
        Me.Button2.Tag = "1"
        Me.Button2.Text = "Cal"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(217, 38)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(32, 20)
        Me.Button1.TabIndex = 105
        Me.Button1.Tag = "0"
        Me.Button1.Text = "Cal"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(134, 14)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(34, 14)
        Me.Label2.TabIndex = 104
        Me.Label2.Text = "Name"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(20, 14)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(42, 14)
        Me.Label1.TabIndex = 103
        Me.Label1.Text = "Sensor"
        '
        'txtTHSensor_0
        '
        Me.txtTHSensor_0.AcceptsReturn = True
        Me.txtTHSensor_0.BackColor = System.Drawing.SystemColors.Window
        Me.txtTHSensor_0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtTHSensor_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTHSensor_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTHSensor_0.Location = New System.Drawing.Point(102, 38)
        Me.txtTHSensor_0.MaxLength = 0
        Me.txtTHSensor_0.Name = "txtTHSensor_0"
        Me.txtTHSensor_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTHSensor_0.Size = New System.Drawing.Size(109, 20)
        Me.txtTHSensor_0.TabIndex = 95
        Me.txtTHSensor_0.Tag = "0"
        '
        'txtTHSensor_1
        '
        Me.txtTHSensor_1.AcceptsReturn = True
        Me.txtTHSensor_1.BackColor = System.Drawing.SystemColors.Window
        Me.txtTHSensor_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtTHSensor_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTHSensor_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTHSensor_1.Location = New System.Drawing.Point(101, 62)
        Me.txtTHSensor_1.MaxLength = 0
        Me.txtTHSensor_1.Name = "txtTHSensor_1"
        Me.txtTHSensor_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTHSensor_1.Size = New System.Drawing.Size(109, 20)
        Me.txtTHSensor_1.TabIndex = 96
        Me.txtTHSensor_1.Tag = "1"
        '
        'txtTHSensor_2
        '
        Me.txtTHSensor_2.AcceptsReturn = True
        Me.txtTHSensor_2.BackColor = System.Drawing.SystemColors.Window
        Me.txtTHSensor_2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtTHSensor_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTHSensor_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTHSensor_2.Location = New System.Drawing.Point(101, 86)
        Me.txtTHSensor_2.MaxLength = 0
        Me.txtTHSensor_2.Name = "txtTHSensor_2"
        Me.txtTHSensor_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTHSensor_2.Size = New System.Drawing.Size(109, 20)
        Me.txtTHSensor_2.TabIndex = 97
        Me.txtTHSensor_2.Tag = "2"
        '
        'txtTHSensor_3
        '
        Me.txtTHSensor_3.AcceptsReturn = True
        Me.txtTHSensor_3.BackColor = System.Drawing.SystemColors.Window
        Me.txtTHSensor_3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtTHSensor_3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTHSensor_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTHSensor_3.Location = New System.Drawing.Point(101, 110)
        Me.txtTHSensor_3.MaxLength = 0
        Me.txtTHSensor_3.Name = "txtTHSensor_3"
        Me.txtTHSensor_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTHSensor_3.Size = New System.Drawing.Size(109, 20)
        Me.txtTHSensor_3.TabIndex = 98
        Me.txtTHSensor_3.Tag = "3"
        '
        'txtTHSensor_4
        '
        Me.txtTHSensor_4.AcceptsReturn = True
        Me.txtTHSensor_4.BackColor = System.Drawing.SystemColors.Window
        Me.txtTHSensor_4.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtTHSensor_4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTHSensor_4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTHSensor_4.Location = New System.Drawing.Point(101, 134)
        Me.txtTHSensor_4.MaxLength = 0
        Me.txtTHSensor_4.Name = "txtTHSensor_4"
        Me.txtTHSensor_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTHSensor_4.Size = New System.Drawing.Size(109, 20)
        Me.txtTHSensor_4.TabIndex = 99
        Me.txtTHSensor_4.Tag = "4"
        '
        'txtTHSensor_5
        '
        Me.txtTHSensor_5.AcceptsReturn = True
        Me.txtTHSensor_5.BackColor = System.Drawing.SystemColors.Window
        Me.txtTHSensor_5.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtTHSensor_5.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTHSensor_5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTHSensor_5.Location = New System.Drawing.Point(101, 158)
        Me.txtTHSensor_5.MaxLength = 0
        Me.txtTHSensor_5.Name = "txtTHSensor_5"
        Me.txtTHSensor_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTHSensor_5.Size = New System.Drawing.Size(109, 20)
        Me.txtTHSensor_5.TabIndex = 100
        Me.txtTHSensor_5.Tag = "5"
        '
        'txtTHSensor_6
        '
        Me.txtTHSensor_6.AcceptsReturn = True
        Me.txtTHSensor_6.BackColor = System.Drawing.SystemColors.Window
        Me.txtTHSensor_6.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtTHSensor_6.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTHSensor_6.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTHSensor_6.Location = New System.Drawing.Point(101, 182)
        Me.txtTHSensor_6.MaxLength = 0
        Me.txtTHSensor_6.Name = "txtTHSensor_6"
        Me.txtTHSensor_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTHSensor_6.Size = New System.Drawing.Size(109, 20)
        Me.txtTHSensor_6.TabIndex = 101
        Me.txtTHSensor_6.Tag = "6"
        '
        'txtTHSensor_7
        '
        Me.txtTHSensor_7.AcceptsReturn = True
        Me.txtTHSensor_7.BackColor = System.Drawing.SystemColors.Window
        Me.txtTHSensor_7.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtTHSensor_7.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTHSensor_7.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTHSensor_7.Location = New System.Drawing.Point(101, 206)
        Me.txtTHSensor_7.MaxLength = 0
        Me.txtTHSensor_7.Name = "txtTHSensor_7"
        Me.txtTHSensor_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTHSensor_7.Size = New System.Drawing.Size(109, 20)
        Me.txtTHSensor_7.TabIndex = 102
        Me.txtTHSensor_7.Tag = "7"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 7
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 14.28571!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 14.28571!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 14.28571!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 14.28571!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 14.28571!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 14.28571!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 14.28571!))
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(288, 6)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 10
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 7.539683!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 7.539683!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 7.539683!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 7.539683!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 7.539683!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 7.539683!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 7.539683!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 7.539683!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(681, 214)
        Me.TableLayoutPanel1.TabIndex = 42
        '
        'chkTHSensor_7
        '
        Me.chkTHSensor_7.BackColor = System.Drawing.SystemColors.Control
        Me.chkTHSensor_7.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkTHSensor_7.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTHSensor_7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkTHSensor_7.Location = New System.Drawing.Point(12, 203)
        Me.chkTHSensor_7.Name = "chkTHSensor_7"
        Me.chkTHSensor_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkTHSensor_7.Size = New System.Drawing.Size(83, 21)
        Me.chkTHSensor_7.TabIndex = 79
        Me.chkTHSensor_7.Tag = "7"
        Me.chkTHSensor_7.Text = "Channel 8"
        Me.chkTHSensor_7.UseVisualStyleBackColor = False
        '
        'chkTHSensor_6
        '
        Me.chkTHSensor_6.BackColor = System.Drawing.SystemColors.Control
        Me.chkTHSensor_6.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkTHSensor_6.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTHSensor_6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkTHSensor_6.Location = New System.Drawing.Point(12, 179)
        Me.chkTHSensor_6.Name = "chkTHSensor_6"
        Me.chkTHSensor_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkTHSensor_6.Size = New System.Drawing.Size(83, 21)
        Me.chkTHSensor_6.TabIndex = 78
        Me.chkTHSensor_6.Tag = "6"
        Me.chkTHSensor_6.Text = "Channel 7"
        Me.chkTHSensor_6.UseVisualStyleBackColor = False
        '
        'chkTHSensor_5
        '
        Me.chkTHSensor_5.BackColor = System.Drawing.SystemColors.Control
        Me.chkTHSensor_5.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkTHSensor_5.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTHSensor_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkTHSensor_5.Location = New System.Drawing.Point(12, 155)
        Me.chkTHSensor_5.Name = "chkTHSensor_5"
        Me.chkTHSensor_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkTHSensor_5.Size = New System.Drawing.Size(83, 21)
        Me.chkTHSensor_5.TabIndex = 77
        Me.chkTHSensor_5.Tag = "5"
        Me.chkTHSensor_5.Text = "Channel 6"
        Me.chkTHSensor_5.UseVisualStyleBackColor = False
        '
        'chkTHSensor_4
        '
        Me.chkTHSensor_4.BackColor = System.Drawing.SystemColors.Control
        Me.chkTHSensor_4.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkTHSensor_4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTHSensor_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkTHSensor_4.Location = New System.Drawing.Point(12, 131)
        Me.chkTHSensor_4.Name = "chkTHSensor_4"
        Me.chkTHSensor_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkTHSensor_4.Size = New System.Drawing.Size(83, 21)
        Me.chkTHSensor_4.TabIndex = 76
        Me.chkTHSensor_4.Tag = "4"
        Me.chkTHSensor_4.Text = "Channel 5"
        Me.chkTHSensor_4.UseVisualStyleBackColor = False
        '
        'chkTHSensor_3
        '
        Me.chkTHSensor_3.BackColor = System.Drawing.SystemColors.Control
        Me.chkTHSensor_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkTHSensor_3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTHSensor_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkTHSensor_3.Location = New System.Drawing.Point(12, 107)
        Me.chkTHSensor_3.Name = "chkTHSensor_3"
        Me.chkTHSensor_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkTHSensor_3.Size = New System.Drawing.Size(83, 21)
        Me.chkTHSensor_3.TabIndex = 75
        Me.chkTHSensor_3.Tag = "3"
        Me.chkTHSensor_3.Text = "Channel 4"
        Me.chkTHSensor_3.UseVisualStyleBackColor = False
        '
        'chkTHSensor_2
        '
        Me.chkTHSensor_2.BackColor = System.Drawing.SystemColors.Control
        Me.chkTHSensor_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkTHSensor_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTHSensor_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkTHSensor_2.Location = New System.Drawing.Point(12, 83)
        Me.chkTHSensor_2.Name = "chkTHSensor_2"
        Me.chkTHSensor_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkTHSensor_2.Size = New System.Drawing.Size(83, 21)
        Me.chkTHSensor_2.TabIndex = 74
        Me.chkTHSensor_2.Tag = "2"
        Me.chkTHSensor_2.Text = "Channel 3"
        Me.chkTHSensor_2.UseVisualStyleBackColor = False
        '
        'chkTHSensor_1
        '
        Me.chkTHSensor_1.BackColor = System.Drawing.SystemColors.Control
        Me.chkTHSensor_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkTHSensor_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTHSensor_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkTHSensor_1.Location = New System.Drawing.Point(12, 59)
        Me.chkTHSensor_1.Name = "chkTHSensor_1"
        Me.chkTHSensor_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkTHSensor_1.Size = New System.Drawing.Size(83, 21)
        Me.chkTHSensor_1.TabIndex = 73
        Me.chkTHSensor_1.Tag = "1"
        Me.chkTHSensor_1.Text = "Channel 2"
        Me.chkTHSensor_1.UseVisualStyleBackColor = False
        '
        'chkTHSensor_0
        '
        Me.chkTHSensor_0.BackColor = System.Drawing.SystemColors.Control
        Me.chkTHSensor_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkTHSensor_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTHSensor_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkTHSensor_0.Location = New System.Drawing.Point(12, 34)
        Me.chkTHSensor_0.Name = "chkTHSensor_0"
        Me.chkTHSensor_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkTHSensor_0.Size = New System.Drawing.Size(83, 21)
        Me.chkTHSensor_0.TabIndex = 72
        Me.chkTHSensor_0.Tag = "0"
        Me.chkTHSensor_0.Text = "Channel 1"
        Me.chkTHSensor_0.UseVisualStyleBackColor = False
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ExitToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(852, 24)
        Me.MenuStrip1.TabIndex = 73
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(37, 20)
        Me.ExitToolStripMenuItem.Text = "Exit"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(42, 267)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(94, 13)
        Me.Label7.TabIndex = 74
        Me.Label7.Text = "Temperature Units"
        '
        'RadioButton1
        '
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.Location = New System.Drawing.Point(147, 268)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(69, 17)
        Me.RadioButton1.TabIndex = 75
        Me.RadioButton1.TabStop = True
        Me.RadioButton1.Text = "Farenheit"
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'RadioButton2
        '
        Me.RadioButton2.AutoSize = True
        Me.RadioButton2.Location = New System.Drawing.Point(147, 291)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(58, 17)
        Me.RadioButton2.TabIndex = 76
        Me.RadioButton2.TabStop = True
        Me.RadioButton2.Text = "Celsius"
        Me.RadioButton2.UseVisualStyleBackColor = True
        '
        'Label53
        '
        Me.Label53.AutoSize = True
        Me.Label53.Location = New System.Drawing.Point(433, 291)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(31, 13)
        Me.Label53.TabIndex = 79
        Me.Label53.Text = "mins."
        '
        'Label54
        '
        Me.Label54.AutoSize = True
        Me.Label54.Location = New System.Drawing.Point(345, 268)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(121, 13)
        Me.Label54.TabIndex = 78
        Me.Label54.Text = "Sensor Reading Interval"
        '
        'cmbTempMonPeriod
        '
        Me.cmbTempMonPeriod.FormattingEnabled = True
        Me.cmbTempMonPeriod.Items.AddRange(New Object() {"0.5", "1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "15", "20", "25", "30"})
        Me.cmbTempMonPeriod.Location = New System.Drawing.Point(373, 287)
        Me.cmbTempMonPeriod.Name = "cmbTempMonPeriod"
        Me.cmbTempMonPeriod.Size = New System.Drawing.Size(59, 21)
        Me.cmbTempMonPeriod.TabIndex = 77
        '
        'frmTHSensors
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(852, 326)
        Me.ControlBox = False
        Me.Controls.Add(Me.Label53)
        Me.Controls.Add(Me.Label54)
        Me.Controls.Add(Me.cmbTempMonPeriod)
        Me.Controls.Add(Me.RadioButton2)
        Me.Controls.Add(Me.RadioButton1)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.GroupBox9)
        Me.Controls.Add(Me.GroupBox18)
        Me.Controls.Add(Me.GroupBox19)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "frmTHSensors"
        Me.Text = "LifeTest Temperature/Humidity Sensor Setup"
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox9.PerformLayout()
        Me.GroupBox18.ResumeLayout(False)
        Me.GroupBox18.PerformLayout()
        Me.GroupBox19.ResumeLayout(False)
        Me.GroupBox19.PerformLayout()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
