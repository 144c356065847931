Partial Class PTBlock
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart2()
        fpwr.Location = New System.Drawing.Point(201, 16)
        fpwr.MaxLength = 0
		fpwr.Name = "fpwr"
		fpwr.RightToLeft = System.Windows.Forms.RightToLeft.No
		fpwr.Size = New System.Drawing.Size(47, 20)
		fpwr.TabIndex = 115
		PStep.AcceptsReturn = True
		PStep.BackColor = System.Drawing.SystemColors.Window
		PStep.Cursor = System.Windows.Forms.Cursors.IBeam
		PStep.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		PStep.ForeColor = System.Drawing.SystemColors.WindowText
        PStep.Location = New System.Drawing.Point(201, 40)
        PStep.MaxLength = 0
		PStep.Name = "PStep"
		PStep.RightToLeft = System.Windows.Forms.RightToLeft.No
		PStep.Size = New System.Drawing.Size(47, 20)
		PStep.TabIndex = 116
		StepDur.AcceptsReturn = True
		StepDur.BackColor = System.Drawing.SystemColors.Window
		StepDur.Cursor = System.Windows.Forms.Cursors.IBeam
		StepDur.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		StepDur.ForeColor = System.Drawing.SystemColors.WindowText
        StepDur.Location = New System.Drawing.Point(201, 64)
        StepDur.MaxLength = 0
		StepDur.Name = "StepDur"
		StepDur.RightToLeft = System.Windows.Forms.RightToLeft.No
		StepDur.Size = New System.Drawing.Size(47, 20)
		StepDur.TabIndex = 117
        _TimeUnits_0.BackColor = System.Drawing.SystemColors.ScrollBar
        _TimeUnits_0.Cursor = System.Windows.Forms.Cursors.Default
        _TimeUnits_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        _TimeUnits_0.ForeColor = System.Drawing.SystemColors.ControlText
        TimeUnits.SetIndex(_TimeUnits_0, CType(0, Short))
        _TimeUnits_0.Location = New System.Drawing.Point(252, 65)
        _TimeUnits_0.Name = "_TimeUnits_0"
        _TimeUnits_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        _TimeUnits_0.Size = New System.Drawing.Size(38, 17)
        _TimeUnits_0.TabIndex = 148
        _TimeUnits_0.Text = "mins."
        _PowerUnits_1.BackColor = System.Drawing.SystemColors.ScrollBar
        _PowerUnits_1.Cursor = System.Windows.Forms.Cursors.Default
        _PowerUnits_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        _PowerUnits_1.ForeColor = System.Drawing.SystemColors.ControlText
        PowerUnits.SetIndex(_PowerUnits_1, CType(1, Short))
        _PowerUnits_1.Location = New System.Drawing.Point(252, 17)
        _PowerUnits_1.Name = "_PowerUnits_1"
        _PowerUnits_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        _PowerUnits_1.Size = New System.Drawing.Size(44, 17)
        _PowerUnits_1.TabIndex = 147
        _PowerUnits_1.Text = "Watts"
        _Label3_5.AutoSize = True
        _Label3_5.BackColor = System.Drawing.SystemColors.ScrollBar
        _Label3_5.Cursor = System.Windows.Forms.Cursors.Default
        _Label3_5.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        _Label3_5.ForeColor = System.Drawing.SystemColors.ControlText
        Label3.SetIndex(_Label3_5, CType(5, Short))
        _Label3_5.Location = New System.Drawing.Point(132, 20)
        _Label3_5.Name = "_Label3_5"
        _Label3_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        _Label3_5.Size = New System.Drawing.Size(64, 14)
        _Label3_5.TabIndex = 124
        _Label3_5.Text = "Final Power"
        _Label3_6.AutoSize = True
        _Label3_6.BackColor = System.Drawing.SystemColors.ScrollBar
        _Label3_6.Cursor = System.Windows.Forms.Cursors.Default
        _Label3_6.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        _Label3_6.ForeColor = System.Drawing.SystemColors.ControlText
        Label3.SetIndex(_Label3_6, CType(6, Short))
        _Label3_6.Location = New System.Drawing.Point(132, 44)
        _Label3_6.Name = "_Label3_6"
        _Label3_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        _Label3_6.Size = New System.Drawing.Size(64, 14)
        _Label3_6.TabIndex = 123
        _Label3_6.Text = "Power Step"
        _Label3_7.AutoSize = True
        _Label3_7.BackColor = System.Drawing.SystemColors.ScrollBar
        _Label3_7.Cursor = System.Windows.Forms.Cursors.Default
        _Label3_7.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        _Label3_7.ForeColor = System.Drawing.SystemColors.ControlText
        Label3.SetIndex(_Label3_7, CType(7, Short))
        _Label3_7.Location = New System.Drawing.Point(136, 68)
        _Label3_7.Name = "_Label3_7"
        _Label3_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        _Label3_7.Size = New System.Drawing.Size(60, 14)
        _Label3_7.TabIndex = 122
        _Label3_7.Text = "Step Every"
        _Label4_1.AutoSize = True
        _Label4_1.BackColor = System.Drawing.SystemColors.ScrollBar
        _Label4_1.Cursor = System.Windows.Forms.Cursors.Default
        _Label4_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        _Label4_1.ForeColor = System.Drawing.SystemColors.ControlText
        Label4.SetIndex(_Label4_1, CType(1, Short))
        _Label4_1.Location = New System.Drawing.Point(173, 44)
        _Label4_1.Name = "_Label4_1"
        _Label4_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        _Label4_1.Size = New System.Drawing.Size(35, 14)
        _Label4_1.TabIndex = 116
        _Label4_1.Text = "Ohms"
        _PowerUnits_0.AutoSize = True
        _PowerUnits_0.BackColor = System.Drawing.SystemColors.ScrollBar
        _PowerUnits_0.Cursor = System.Windows.Forms.Cursors.Default
        _PowerUnits_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        _PowerUnits_0.ForeColor = System.Drawing.SystemColors.ControlText
        PowerUnits.SetIndex(_PowerUnits_0, CType(0, Short))
        _PowerUnits_0.Location = New System.Drawing.Point(173, 81)
        _PowerUnits_0.Name = "_PowerUnits_0"
        _PowerUnits_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        _PowerUnits_0.Size = New System.Drawing.Size(35, 14)
        _PowerUnits_0.TabIndex = 146
        _PowerUnits_0.Text = "Watts"
        Timing.BackColor = System.Drawing.SystemColors.ScrollBar
        Timing.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Timing.Controls.Add(GroupBox11)
        Timing.Location = New System.Drawing.Point(4, 18)
		Timing.Name = "Timing"
        Timing.Size = New System.Drawing.Size(676, 223)
		Timing.TabIndex = 1
		Timing.Text = "Timing"
		Timing.UseVisualStyleBackColor = True
		GroupBox11.BackColor = System.Drawing.SystemColors.ScrollBar
		GroupBox11.Controls.Add(_Units_0)
		GroupBox11.Controls.Add(_Label3_2)
		GroupBox11.Controls.Add(_TimeUnits_5)
		GroupBox11.Controls.Add(TestTime)
		GroupBox11.Controls.Add(Frame6)
        GroupBox11.Location = New System.Drawing.Point(1, 0)
		GroupBox11.Name = "GroupBox11"
        GroupBox11.Size = New System.Drawing.Size(673, 221)
		GroupBox11.TabIndex = 154
		GroupBox11.TabStop = False
		GroupBox11.Text = "Test Timing Setup"
        _Units_0.BackColor = System.Drawing.SystemColors.Control
        _Units_0.Cursor = System.Windows.Forms.Cursors.Default
        _Units_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        _Units_0.ForeColor = System.Drawing.SystemColors.ControlText
        _Units_0.Location = New System.Drawing.Point(215, 93)
        _Units_0.Name = "_Units_0"
        _Units_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        _Units_0.Size = New System.Drawing.Size(76, 25)
        _Units_0.TabIndex = 146
        _Units_0.Text = "minutes"
        _Units_0.UseVisualStyleBackColor = False
        _Label3_2.BackColor = System.Drawing.SystemColors.ScrollBar
        _Label3_2.Cursor = System.Windows.Forms.Cursors.Default
        _Label3_2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        _Label3_2.ForeColor = System.Drawing.SystemColors.ControlText
        Label3.SetIndex(_Label3_2, CType(2, Short))
        _Label3_2.Location = New System.Drawing.Point(57, 97)
        _Label3_2.Name = "_Label3_2"
        _Label3_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        _Label3_2.Size = New System.Drawing.Size(95, 19)
        _Label3_2.TabIndex = 127
        _Label3_2.Text = "Test Duration"
        _Label3_2.TextAlign = System.Drawing.ContentAlignment.TopRight
        _TimeUnits_5.BackColor = System.Drawing.SystemColors.ScrollBar
        _TimeUnits_5.Cursor = System.Windows.Forms.Cursors.Default
        _TimeUnits_5.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        _TimeUnits_5.ForeColor = System.Drawing.SystemColors.ControlText
        TimeUnits.SetIndex(_TimeUnits_5, CType(5, Short))
        _TimeUnits_5.Location = New System.Drawing.Point(213, 97)
        _TimeUnits_5.Name = "_TimeUnits_5"
        _TimeUnits_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        _TimeUnits_5.Size = New System.Drawing.Size(38, 17)
        _TimeUnits_5.TabIndex = 153
        _TimeUnits_5.Text = "mins."
		TestTime.AcceptsReturn = True
		TestTime.BackColor = System.Drawing.SystemColors.Window
		TestTime.Cursor = System.Windows.Forms.Cursors.IBeam
		TestTime.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		TestTime.ForeColor = System.Drawing.SystemColors.WindowText
        TestTime.Location = New System.Drawing.Point(156, 95)
        TestTime.MaxLength = 0
		TestTime.Name = "TestTime"
		TestTime.RightToLeft = System.Windows.Forms.RightToLeft.No
		TestTime.Size = New System.Drawing.Size(56, 20)
		TestTime.TabIndex = 126
        Frame6.BackColor = System.Drawing.SystemColors.ScrollBar
        Frame6.Controls.Add(chkDutyCycling)
        Frame6.Controls.Add(DutyOn)
        Frame6.Controls.Add(DutyOff)
        Frame6.Controls.Add(_TimeUnits_2)
        Frame6.Controls.Add(_TimeUnits_1)
        Frame6.Controls.Add(_Label3_3)
        Frame6.Controls.Add(_Label3_4)
        Frame6.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Frame6.ForeColor = System.Drawing.SystemColors.ControlText
        Frame6.Location = New System.Drawing.Point(323, 60)
        Frame6.Name = "Frame6"
        Frame6.Padding = New System.Windows.Forms.Padding(0)
        Frame6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Frame6.Size = New System.Drawing.Size(253, 81)
        Frame6.TabIndex = 128
        Frame6.TabStop = False
        Frame6.Text = "Duty Cycling"
		chkDutyCycling.BackColor = System.Drawing.SystemColors.ScrollBar
		chkDutyCycling.Cursor = System.Windows.Forms.Cursors.Default
		chkDutyCycling.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		chkDutyCycling.ForeColor = System.Drawing.SystemColors.ControlText
		chkDutyCycling.Location = New System.Drawing.Point(12, 40)
		chkDutyCycling.Name = "chkDutyCycling"
		chkDutyCycling.RightToLeft = System.Windows.Forms.RightToLeft.No
		chkDutyCycling.Size = New System.Drawing.Size(81, 25)
		chkDutyCycling.TabIndex = 133
		chkDutyCycling.Text = "Duty Cycling"
		chkDutyCycling.UseVisualStyleBackColor = False
		DutyOn.AcceptsReturn = True
		DutyOn.BackColor = System.Drawing.SystemColors.Window
		DutyOn.Cursor = System.Windows.Forms.Cursors.IBeam
		DutyOn.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		DutyOn.ForeColor = System.Drawing.SystemColors.WindowText
        DutyOn.Location = New System.Drawing.Point(151, 28)
        DutyOn.MaxLength = 0
		DutyOn.Name = "DutyOn"
		DutyOn.RightToLeft = System.Windows.Forms.RightToLeft.No
		DutyOn.Size = New System.Drawing.Size(49, 20)
		DutyOn.TabIndex = 127
		DutyOff.AcceptsReturn = True
		DutyOff.BackColor = System.Drawing.SystemColors.Window
		DutyOff.Cursor = System.Windows.Forms.Cursors.IBeam
		DutyOff.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		DutyOff.ForeColor = System.Drawing.SystemColors.WindowText
        DutyOff.Location = New System.Drawing.Point(151, 52)
        DutyOff.MaxLength = 0
		DutyOff.Name = "DutyOff"
		DutyOff.RightToLeft = System.Windows.Forms.RightToLeft.No
		DutyOff.Size = New System.Drawing.Size(49, 20)
		DutyOff.TabIndex = 128
        _TimeUnits_2.BackColor = System.Drawing.SystemColors.ScrollBar
        _TimeUnits_2.Cursor = System.Windows.Forms.Cursors.Default
        _TimeUnits_2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        _TimeUnits_2.ForeColor = System.Drawing.SystemColors.ControlText
        TimeUnits.SetIndex(_TimeUnits_2, CType(2, Short))
        _TimeUnits_2.Location = New System.Drawing.Point(204, 56)
        _TimeUnits_2.Name = "_TimeUnits_2"
        _TimeUnits_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        _TimeUnits_2.Size = New System.Drawing.Size(38, 17)
        _TimeUnits_2.TabIndex = 150
        _TimeUnits_2.Text = "mins."
        _TimeUnits_1.BackColor = System.Drawing.SystemColors.ScrollBar
        _TimeUnits_1.Cursor = System.Windows.Forms.Cursors.Default
        _TimeUnits_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        _TimeUnits_1.ForeColor = System.Drawing.SystemColors.ControlText
        TimeUnits.SetIndex(_TimeUnits_1, CType(1, Short))
        _TimeUnits_1.Location = New System.Drawing.Point(204, 32)
        _TimeUnits_1.Name = "_TimeUnits_1"
        _TimeUnits_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        _TimeUnits_1.Size = New System.Drawing.Size(38, 17)
        _TimeUnits_1.TabIndex = 149
        _TimeUnits_1.Text = "mins."
        _Label3_3.BackColor = System.Drawing.SystemColors.ScrollBar
        _Label3_3.Cursor = System.Windows.Forms.Cursors.Default
        _Label3_3.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        _Label3_3.ForeColor = System.Drawing.SystemColors.ControlText
        Label3.SetIndex(_Label3_3, CType(3, Short))
        _Label3_3.Location = New System.Drawing.Point(102, 32)
        _Label3_3.Name = "_Label3_3"
        _Label3_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        _Label3_3.Size = New System.Drawing.Size(49, 17)
        _Label3_3.TabIndex = 132
        _Label3_3.Text = "Time On"
        _Label3_4.BackColor = System.Drawing.SystemColors.ScrollBar
        _Label3_4.Cursor = System.Windows.Forms.Cursors.Default
        _Label3_4.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        _Label3_4.ForeColor = System.Drawing.SystemColors.ControlText
        Label3.SetIndex(_Label3_4, CType(4, Short))
        _Label3_4.Location = New System.Drawing.Point(102, 52)
        _Label3_4.Name = "_Label3_4"
        _Label3_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        _Label3_4.Size = New System.Drawing.Size(49, 17)
        _Label3_4.TabIndex = 131
        _Label3_4.Text = "Time Off"
        CurrentLimits.BackColor = System.Drawing.SystemColors.ScrollBar
		CurrentLimits.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		CurrentLimits.Controls.Add(_Frame1_1)
        CurrentLimits.Location = New System.Drawing.Point(4, 18)
		CurrentLimits.Name = "CurrentLimits"
        CurrentLimits.Size = New System.Drawing.Size(676, 223)
		CurrentLimits.TabIndex = 8
		CurrentLimits.Text = "Current Limits"
		CurrentLimits.UseVisualStyleBackColor = True
        _Frame1_1.BackColor = System.Drawing.SystemColors.ScrollBar
        _Frame1_1.Controls.Add(GroupBox5)
        _Frame1_1.Controls.Add(GroupBox4)
        _Frame1_1.Controls.Add(GroupBox1)
        _Frame1_1.Controls.Add(chkCurrentMonitor)
        _Frame1_1.Controls.Add(_Impp_0)
        _Frame1_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        _Frame1_1.ForeColor = System.Drawing.SystemColors.ControlText
        _Frame1_1.Location = New System.Drawing.Point(1, 1)
        _Frame1_1.Name = "_Frame1_1"
        _Frame1_1.Padding = New System.Windows.Forms.Padding(0)
        _Frame1_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        _Frame1_1.Size = New System.Drawing.Size(677, 224)
        _Frame1_1.TabIndex = 114
        _Frame1_1.TabStop = False
        _Frame1_1.Text = "Current Monitor"
		GroupBox5.BackColor = System.Drawing.SystemColors.ScrollBar
		GroupBox5.Controls.Add(GroupBox21)
		GroupBox5.Controls.Add(_txtCurrentLimit_0)
		GroupBox5.Controls.Add(Label7)
        GroupBox5.Location = New System.Drawing.Point(270, 44)
		GroupBox5.Name = "GroupBox5"
        GroupBox5.Size = New System.Drawing.Size(292, 128)
		GroupBox5.TabIndex = 41
		GroupBox5.TabStop = False
		GroupBox5.Text = "Lower Current Limit (Open Circuit Test)"
        GroupBox21.Controls.Add(chkMinAmpsReading)
        GroupBox21.Controls.Add(Label55)
        GroupBox21.Controls.Add(txtMinAmps)
        GroupBox21.Controls.Add(Label57)
        GroupBox21.Controls.Add(txtMinAmpsPeriod)
        GroupBox21.Location = New System.Drawing.Point(24, 45)
        GroupBox21.Name = "GroupBox21"
        GroupBox21.Size = New System.Drawing.Size(259, 76)
        GroupBox21.TabIndex = 162
        GroupBox21.TabStop = False
        chkMinAmpsReading.BackColor = System.Drawing.SystemColors.ScrollBar
        chkMinAmpsReading.Cursor = System.Windows.Forms.Cursors.Default
        chkMinAmpsReading.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        chkMinAmpsReading.ForeColor = System.Drawing.SystemColors.ControlText
        chkMinAmpsReading.Location = New System.Drawing.Point(17, 13)
        chkMinAmpsReading.Name = "chkMinAmpsReading"
        chkMinAmpsReading.RightToLeft = System.Windows.Forms.RightToLeft.No
        chkMinAmpsReading.Size = New System.Drawing.Size(224, 30)
        chkMinAmpsReading.TabIndex = 155
        chkMinAmpsReading.Text = "Require minimum max current reading of "
        chkMinAmpsReading.UseVisualStyleBackColor = False
        Label55.AutoSize = True
        Label55.BackColor = System.Drawing.SystemColors.ScrollBar
        Label55.Cursor = System.Windows.Forms.Cursors.Default
        Label55.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label55.ForeColor = System.Drawing.SystemColors.ControlText
        Label55.Location = New System.Drawing.Point(74, 49)
        Label55.Name = "Label55"
        Label55.RightToLeft = System.Windows.Forms.RightToLeft.No
        Label55.Size = New System.Drawing.Size(69, 14)
        Label55.TabIndex = 159
        Label55.Text = "Amps every "
        txtMinAmps.Location = New System.Drawing.Point(21, 46)
        txtMinAmps.Name = "txtMinAmps"
        txtMinAmps.Size = New System.Drawing.Size(47, 20)
        txtMinAmps.TabIndex = 35
        Label57.BackColor = System.Drawing.SystemColors.ScrollBar
        Label57.Cursor = System.Windows.Forms.Cursors.Default
        Label57.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label57.ForeColor = System.Drawing.SystemColors.ControlText
        Label57.Location = New System.Drawing.Point(199, 50)
        Label57.Name = "Label57"
        Label57.RightToLeft = System.Windows.Forms.RightToLeft.No
        Label57.Size = New System.Drawing.Size(36, 19)
        Label57.TabIndex = 157
        Label57.Text = "mins."
        txtMinAmpsPeriod.Location = New System.Drawing.Point(146, 47)
        txtMinAmpsPeriod.Name = "txtMinAmpsPeriod"
        txtMinAmpsPeriod.Size = New System.Drawing.Size(47, 20)
        txtMinAmpsPeriod.TabIndex = 34
        _txtCurrentLimit_0.AcceptsReturn = True
        _txtCurrentLimit_0.BackColor = System.Drawing.SystemColors.Window
        _txtCurrentLimit_0.Cursor = System.Windows.Forms.Cursors.IBeam
        _txtCurrentLimit_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        _txtCurrentLimit_0.ForeColor = System.Drawing.SystemColors.WindowText
        _txtCurrentLimit_0.Location = New System.Drawing.Point(29, 23)
        _txtCurrentLimit_0.MaxLength = 0
        _txtCurrentLimit_0.Name = "_txtCurrentLimit_0"
        _txtCurrentLimit_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        _txtCurrentLimit_0.Size = New System.Drawing.Size(53, 20)
        _txtCurrentLimit_0.TabIndex = 36
        Label7.BackColor = System.Drawing.SystemColors.ScrollBar
        Label7.Cursor = System.Windows.Forms.Cursors.Default
        Label7.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Label7.Location = New System.Drawing.Point(86, 26)
        Label7.Name = "Label7"
        Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Label7.Size = New System.Drawing.Size(55, 19)
        Label7.TabIndex = 34
        Label7.Text = "Amps "
		GroupBox4.BackColor = System.Drawing.SystemColors.ScrollBar
		GroupBox4.Controls.Add(_txtCurrentLimit_1)
		GroupBox4.Controls.Add(_Label4_7)
		GroupBox4.Controls.Add(GroupBox18)
        GroupBox4.Location = New System.Drawing.Point(8, 45)
		GroupBox4.Name = "GroupBox4"
        GroupBox4.Size = New System.Drawing.Size(257, 128)
		GroupBox4.TabIndex = 40
		GroupBox4.TabStop = False
		GroupBox4.Text = "Upper Current Limit (Short Circuit Test)"
		_txtCurrentLimit_1.AcceptsReturn = True
		_txtCurrentLimit_1.BackColor = System.Drawing.SystemColors.Window
		_txtCurrentLimit_1.Cursor = System.Windows.Forms.Cursors.IBeam
		_txtCurrentLimit_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		_txtCurrentLimit_1.ForeColor = System.Drawing.SystemColors.WindowText
        _txtCurrentLimit_1.Location = New System.Drawing.Point(16, 20)
        _txtCurrentLimit_1.MaxLength = 0
		_txtCurrentLimit_1.Name = "_txtCurrentLimit_1"
		_txtCurrentLimit_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		_txtCurrentLimit_1.Size = New System.Drawing.Size(48, 20)
		_txtCurrentLimit_1.TabIndex = 33
		_Label4_7.BackColor = System.Drawing.SystemColors.ScrollBar
		_Label4_7.Cursor = System.Windows.Forms.Cursors.Default
		_Label4_7.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		_Label4_7.ForeColor = System.Drawing.SystemColors.ControlText
		_Label4_7.Location = New System.Drawing.Point(70, 23)
		_Label4_7.Name = "_Label4_7"
		_Label4_7.RightToLeft = System.Windows.Forms.RightToLeft.No
		_Label4_7.Size = New System.Drawing.Size(40, 19)
		_Label4_7.TabIndex = 34
		_Label4_7.Text = "Amps "
		GroupBox18.Controls.Add(chkAutoAdjCurrent)
		GroupBox18.Controls.Add(Label45)
		GroupBox18.Controls.Add(Label46)
		GroupBox18.Controls.Add(txtAdjustPeakPercent)
		GroupBox18.Controls.Add(_TimeUnits_6)
		GroupBox18.Controls.Add(txtILimitAdjMins)
        GroupBox18.Location = New System.Drawing.Point(13, 37)
		GroupBox18.Name = "GroupBox18"
        GroupBox18.Size = New System.Drawing.Size(232, 76)
		GroupBox18.TabIndex = 161
		GroupBox18.TabStop = False
		chkAutoAdjCurrent.AutoSize = True
		chkAutoAdjCurrent.BackColor = System.Drawing.SystemColors.ScrollBar
		chkAutoAdjCurrent.Cursor = System.Windows.Forms.Cursors.Default
		chkAutoAdjCurrent.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		chkAutoAdjCurrent.ForeColor = System.Drawing.SystemColors.ControlText
		chkAutoAdjCurrent.Location = New System.Drawing.Point(10, 19)
		chkAutoAdjCurrent.Name = "chkAutoAdjCurrent"
		chkAutoAdjCurrent.RightToLeft = System.Windows.Forms.RightToLeft.No
		chkAutoAdjCurrent.Size = New System.Drawing.Size(139, 18)
		chkAutoAdjCurrent.TabIndex = 155
		chkAutoAdjCurrent.Text = "Adjust Upper Limit after"
		chkAutoAdjCurrent.UseVisualStyleBackColor = False
		Label45.BackColor = System.Drawing.SystemColors.ScrollBar
		Label45.Cursor = System.Windows.Forms.Cursors.Default
		Label45.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Label45.ForeColor = System.Drawing.SystemColors.ControlText
		Label45.Location = New System.Drawing.Point(94, 49)
		Label45.Name = "Label45"
		Label45.RightToLeft = System.Windows.Forms.RightToLeft.No
		Label45.Size = New System.Drawing.Size(99, 18)
		Label45.TabIndex = 159
		Label45.Text = "% over peak"
		Label46.BackColor = System.Drawing.SystemColors.ScrollBar
		Label46.Cursor = System.Windows.Forms.Cursors.Default
		Label46.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Label46.ForeColor = System.Drawing.SystemColors.ControlText
		Label46.Location = New System.Drawing.Point(20, 47)
		Label46.Name = "Label46"
		Label46.RightToLeft = System.Windows.Forms.RightToLeft.No
		Label46.Size = New System.Drawing.Size(23, 18)
		Label46.TabIndex = 160
		Label46.Text = "to"
		txtAdjustPeakPercent.Location = New System.Drawing.Point(42, 46)
		txtAdjustPeakPercent.Name = "txtAdjustPeakPercent"
		txtAdjustPeakPercent.Size = New System.Drawing.Size(44, 20)
		txtAdjustPeakPercent.TabIndex = 35
		_TimeUnits_6.BackColor = System.Drawing.SystemColors.ScrollBar
		_TimeUnits_6.Cursor = System.Windows.Forms.Cursors.Default
		_TimeUnits_6.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		_TimeUnits_6.ForeColor = System.Drawing.SystemColors.ControlText
		_TimeUnits_6.Location = New System.Drawing.Point(197, 20)
		_TimeUnits_6.Name = "_TimeUnits_6"
		_TimeUnits_6.RightToLeft = System.Windows.Forms.RightToLeft.No
		_TimeUnits_6.Size = New System.Drawing.Size(30, 19)
		_TimeUnits_6.TabIndex = 157
		_TimeUnits_6.Text = "mins."
		txtILimitAdjMins.Location = New System.Drawing.Point(156, 15)
		txtILimitAdjMins.Name = "txtILimitAdjMins"
		txtILimitAdjMins.Size = New System.Drawing.Size(40, 20)
		txtILimitAdjMins.TabIndex = 34
        GroupBox1.BackColor = System.Drawing.SystemColors.ScrollBar
        GroupBox1.Controls.Add(chkFullSSPModel)
        GroupBox1.Controls.Add(TextBox1)
        GroupBox1.Controls.Add(TextBox2)
        GroupBox1.Controls.Add(_txtFreqLimit_0)
        GroupBox1.Controls.Add(_txtFreqLimit_1)
        GroupBox1.Controls.Add(Label10)
        GroupBox1.Controls.Add(Label11)
        GroupBox1.Controls.Add(Label12)
        GroupBox1.Controls.Add(Label13)
        GroupBox1.Controls.Add(Label14)
        GroupBox1.Controls.Add(Label15)
        GroupBox1.Controls.Add(Label16)
        GroupBox1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        GroupBox1.ForeColor = System.Drawing.SystemColors.ControlText
        GroupBox1.Location = New System.Drawing.Point(558, 17)
        GroupBox1.Name = "GroupBox1"
        GroupBox1.Padding = New System.Windows.Forms.Padding(0)
        GroupBox1.RightToLeft = System.Windows.Forms.RightToLeft.No
        GroupBox1.Size = New System.Drawing.Size(346, 59)
        GroupBox1.TabIndex = 41
        GroupBox1.TabStop = False
        GroupBox1.Text = "Resonance Monitor"
        GroupBox1.Visible = False
        chkFullSSPModel.BackColor = System.Drawing.SystemColors.Control
        chkFullSSPModel.Cursor = System.Windows.Forms.Cursors.Default
        chkFullSSPModel.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        chkFullSSPModel.ForeColor = System.Drawing.SystemColors.ControlText
        chkFullSSPModel.Location = New System.Drawing.Point(34, 33)
        chkFullSSPModel.Name = "chkFullSSPModel"
        chkFullSSPModel.RightToLeft = System.Windows.Forms.RightToLeft.No
        chkFullSSPModel.Size = New System.Drawing.Size(61, 19)
        chkFullSSPModel.TabIndex = 38
        chkFullSSPModel.Text = "Monitor Current "
        chkFullSSPModel.UseVisualStyleBackColor = False
        TextBox1.AcceptsReturn = True
        TextBox1.BackColor = System.Drawing.SystemColors.Window
        TextBox1.Cursor = System.Windows.Forms.Cursors.IBeam
        TextBox1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        TextBox1.ForeColor = System.Drawing.SystemColors.WindowText
        TextBox1.Location = New System.Drawing.Point(-40, 64)
        TextBox1.MaxLength = 0
        TextBox1.Name = "TextBox1"
        TextBox1.RightToLeft = System.Windows.Forms.RightToLeft.No
        TextBox1.Size = New System.Drawing.Size(41, 20)
        TextBox1.TabIndex = 30
        TextBox1.Visible = False
        TextBox2.AcceptsReturn = True
        TextBox2.BackColor = System.Drawing.SystemColors.Window
        TextBox2.Cursor = System.Windows.Forms.Cursors.IBeam
        TextBox2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        TextBox2.ForeColor = System.Drawing.SystemColors.WindowText
        TextBox2.Location = New System.Drawing.Point(24, 80)
        TextBox2.MaxLength = 0
        TextBox2.Name = "TextBox2"
        TextBox2.RightToLeft = System.Windows.Forms.RightToLeft.No
        TextBox2.Size = New System.Drawing.Size(41, 20)
        TextBox2.TabIndex = 29
        TextBox2.Visible = False
        _txtFreqLimit_0.AcceptsReturn = True
        _txtFreqLimit_0.BackColor = System.Drawing.SystemColors.Window
        _txtFreqLimit_0.Cursor = System.Windows.Forms.Cursors.IBeam
        _txtFreqLimit_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        _txtFreqLimit_0.ForeColor = System.Drawing.SystemColors.WindowText
        _txtFreqLimit_0.Location = New System.Drawing.Point(100, 33)
        _txtFreqLimit_0.MaxLength = 0
        _txtFreqLimit_0.Name = "_txtFreqLimit_0"
        _txtFreqLimit_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        _txtFreqLimit_0.Size = New System.Drawing.Size(52, 20)
        _txtFreqLimit_0.TabIndex = 28
        _txtFreqLimit_1.AcceptsReturn = True
        _txtFreqLimit_1.BackColor = System.Drawing.SystemColors.Window
        _txtFreqLimit_1.Cursor = System.Windows.Forms.Cursors.IBeam
        _txtFreqLimit_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        _txtFreqLimit_1.ForeColor = System.Drawing.SystemColors.WindowText
        _txtFreqLimit_1.Location = New System.Drawing.Point(215, 32)
        _txtFreqLimit_1.MaxLength = 0
        _txtFreqLimit_1.Name = "_txtFreqLimit_1"
        _txtFreqLimit_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        _txtFreqLimit_1.Size = New System.Drawing.Size(52, 20)
        _txtFreqLimit_1.TabIndex = 27
        Label10.BackColor = System.Drawing.SystemColors.Control
        Label10.Cursor = System.Windows.Forms.Cursors.Default
        Label10.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label10.ForeColor = System.Drawing.SystemColors.ControlText
        Label10.Location = New System.Drawing.Point(8, 68)
        Label10.Name = "Label10"
        Label10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Label10.Size = New System.Drawing.Size(17, 17)
        Label10.TabIndex = 37
        Label10.Text = "to"
        Label10.Visible = False
        Label11.BackColor = System.Drawing.SystemColors.Control
        Label11.Cursor = System.Windows.Forms.Cursors.Default
        Label11.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label11.ForeColor = System.Drawing.SystemColors.ControlText
        Label11.Location = New System.Drawing.Point(72, 68)
        Label11.Name = "Label11"
        Label11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Label11.Size = New System.Drawing.Size(17, 17)
        Label11.TabIndex = 36
        Label11.Text = "Hz"
        Label11.Visible = False
        Label12.BackColor = System.Drawing.SystemColors.Control
        Label12.Cursor = System.Windows.Forms.Cursors.Default
        Label12.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label12.ForeColor = System.Drawing.SystemColors.ControlText
        Label12.Location = New System.Drawing.Point(88, 76)
        Label12.Name = "Label12"
        Label12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Label12.Size = New System.Drawing.Size(105, 17)
        Label12.TabIndex = 35
        Label12.Text = "Average Over Range"
        Label12.Visible = False
        Label13.BackColor = System.Drawing.SystemColors.Control
        Label13.Cursor = System.Windows.Forms.Cursors.Default
        Label13.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label13.ForeColor = System.Drawing.SystemColors.ControlText
        Label13.Location = New System.Drawing.Point(213, 16)
        Label13.Name = "Label13"
        Label13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Label13.Size = New System.Drawing.Size(76, 19)
        Label13.TabIndex = 34
        Label13.Text = "Upper Freq"
        Label14.BackColor = System.Drawing.SystemColors.Control
        Label14.Cursor = System.Windows.Forms.Cursors.Default
        Label14.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label14.ForeColor = System.Drawing.SystemColors.ControlText
        Label14.Location = New System.Drawing.Point(100, 17)
        Label14.Name = "Label14"
        Label14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Label14.Size = New System.Drawing.Size(65, 18)
        Label14.TabIndex = 33
        Label14.Text = "Lower Freq"
        Label15.BackColor = System.Drawing.SystemColors.Control
        Label15.Cursor = System.Windows.Forms.Cursors.Default
        Label15.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label15.ForeColor = System.Drawing.SystemColors.ControlText
        Label15.Location = New System.Drawing.Point(270, 36)
        Label15.Name = "Label15"
        Label15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Label15.Size = New System.Drawing.Size(55, 19)
        Label15.TabIndex = 32
        Label15.Text = "Hz"
        Label16.BackColor = System.Drawing.SystemColors.Control
        Label16.Cursor = System.Windows.Forms.Cursors.Default
        Label16.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label16.ForeColor = System.Drawing.SystemColors.ControlText
        Label16.Location = New System.Drawing.Point(154, 37)
        Label16.Name = "Label16"
        Label16.RightToLeft = System.Windows.Forms.RightToLeft.No
        Label16.Size = New System.Drawing.Size(55, 19)
        Label16.TabIndex = 31
        Label16.Text = "Hz"
		chkCurrentMonitor.BackColor = System.Drawing.SystemColors.ScrollBar
		chkCurrentMonitor.Cursor = System.Windows.Forms.Cursors.Default
		chkCurrentMonitor.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		chkCurrentMonitor.ForeColor = System.Drawing.SystemColors.ControlText
		chkCurrentMonitor.Location = New System.Drawing.Point(44, 20)
		chkCurrentMonitor.Name = "chkCurrentMonitor"
		chkCurrentMonitor.RightToLeft = System.Windows.Forms.RightToLeft.No
		chkCurrentMonitor.Size = New System.Drawing.Size(184, 19)
		chkCurrentMonitor.TabIndex = 38
		chkCurrentMonitor.Text = "Enable Current Monitor Current "
		chkCurrentMonitor.UseVisualStyleBackColor = False
		_Impp_0.AcceptsReturn = True
		_Impp_0.BackColor = System.Drawing.SystemColors.Window
		_Impp_0.Cursor = System.Windows.Forms.Cursors.IBeam
		_Impp_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		_Impp_0.ForeColor = System.Drawing.SystemColors.WindowText
		Impp.SetIndex(_Impp_0, CType(0, Short))
        _Impp_0.Location = New System.Drawing.Point(-40, 64)
        _Impp_0.MaxLength = 0
		_Impp_0.Name = "_Impp_0"
		_Impp_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		_Impp_0.Size = New System.Drawing.Size(41, 20)
		_Impp_0.TabIndex = 30
		_Impp_0.Visible = False
		VoltageMon.BackColor = System.Drawing.SystemColors.ScrollBar
		VoltageMon.Controls.Add(chkSaveVoltageData)
		VoltageMon.Controls.Add(GroupBox7)
		VoltageMon.Controls.Add(Label52)
		VoltageMon.Controls.Add(cmbVoltTC)
		VoltageMon.Controls.Add(Label51)
        VoltageMon.Location = New System.Drawing.Point(4, 18)
		VoltageMon.Name = "VoltageMon"
        VoltageMon.Size = New System.Drawing.Size(676, 223)
		VoltageMon.TabIndex = 11
		VoltageMon.Text = "Voltage Mon"
		chkSaveVoltageData.AutoSize = True
        chkSaveVoltageData.Location = New System.Drawing.Point(307, 20)
		chkSaveVoltageData.Name = "chkSaveVoltageData"
		chkSaveVoltageData.Size = New System.Drawing.Size(115, 18)
		chkSaveVoltageData.TabIndex = 9
		chkSaveVoltageData.Text = "Save Voltage Data"
		chkSaveVoltageData.UseVisualStyleBackColor = True
		GroupBox7.Controls.Add(chkShutDownMaxVC)
		GroupBox7.Controls.Add(Label50)
		GroupBox7.Controls.Add(Label48)
		GroupBox7.Controls.Add(txtMaxVC)
		GroupBox7.Controls.Add(chkVoltCorrection)
        GroupBox7.Location = New System.Drawing.Point(61, 51)
		GroupBox7.Name = "GroupBox7"
        GroupBox7.Size = New System.Drawing.Size(312, 118)
		GroupBox7.TabIndex = 8
		GroupBox7.TabStop = False
		chkShutDownMaxVC.AutoSize = True
		chkShutDownMaxVC.BackColor = System.Drawing.SystemColors.ScrollBar
		chkShutDownMaxVC.Location = New System.Drawing.Point(22, 93)
		chkShutDownMaxVC.Name = "chkShutDownMaxVC"
		chkShutDownMaxVC.Size = New System.Drawing.Size(282, 18)
		chkShutDownMaxVC.TabIndex = 7
		chkShutDownMaxVC.Text = "Shut Down Channel If Maximum Correction Exceeded"
		chkShutDownMaxVC.UseVisualStyleBackColor = False
		Label50.AutoSize = True
		Label50.BackColor = System.Drawing.SystemColors.ScrollBar
		Label50.Location = New System.Drawing.Point(213, 55)
		Label50.Name = "Label50"
		Label50.Size = New System.Drawing.Size(17, 14)
		Label50.TabIndex = 3
		Label50.Text = "%"
		Label48.AutoSize = True
		Label48.BackColor = System.Drawing.SystemColors.ScrollBar
		Label48.Location = New System.Drawing.Point(22, 57)
		Label48.Name = "Label48"
		Label48.Size = New System.Drawing.Size(143, 14)
		Label48.TabIndex = 2
		Label48.Text = "Maximum Voltage Correction"
		txtMaxVC.Location = New System.Drawing.Point(179, 51)
		txtMaxVC.Name = "txtMaxVC"
		txtMaxVC.Size = New System.Drawing.Size(28, 20)
		txtMaxVC.TabIndex = 1
		chkVoltCorrection.AutoSize = True
		chkVoltCorrection.BackColor = System.Drawing.SystemColors.ScrollBar
		chkVoltCorrection.Location = New System.Drawing.Point(22, 19)
		chkVoltCorrection.Name = "chkVoltCorrection"
		chkVoltCorrection.Size = New System.Drawing.Size(150, 18)
		chkVoltCorrection.TabIndex = 0
		chkVoltCorrection.Text = "Enable Voltage Correction"
		chkVoltCorrection.UseVisualStyleBackColor = False
		Label52.AutoSize = True
		Label52.BackColor = System.Drawing.SystemColors.ScrollBar
		Label52.Location = New System.Drawing.Point(236, 20)
		Label52.Name = "Label52"
		Label52.Size = New System.Drawing.Size(34, 14)
		Label52.TabIndex = 6
		Label52.Text = "secs."
		cmbVoltTC.FormattingEnabled = True
        cmbVoltTC.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "15", "20", "25", "30"})
		cmbVoltTC.Location = New System.Drawing.Point(171, 19)
		cmbVoltTC.Name = "cmbVoltTC"
		cmbVoltTC.Size = New System.Drawing.Size(59, 22)
		cmbVoltTC.TabIndex = 5
		Label51.AutoSize = True
		Label51.BackColor = System.Drawing.SystemColors.ScrollBar
		Label51.Location = New System.Drawing.Point(26, 20)
		Label51.Name = "Label51"
		Label51.Size = New System.Drawing.Size(123, 14)
		Label51.TabIndex = 4
		Label51.Text = "Voltmeter Time Constant"
		DataReduce.BackColor = System.Drawing.SystemColors.ScrollBar
		DataReduce.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		DataReduce.Controls.Add(GroupBox10)
        DataReduce.Location = New System.Drawing.Point(4, 18)
		DataReduce.Name = "DataReduce"
        DataReduce.Size = New System.Drawing.Size(676, 223)
		DataReduce.TabIndex = 2
		DataReduce.Text = "Data Reduction"
		DataReduce.UseVisualStyleBackColor = True
		GroupBox10.BackColor = System.Drawing.SystemColors.ScrollBar
        GroupBox10.Controls.Add(Label23)
		GroupBox10.Controls.Add(GroupBox17)
		GroupBox10.Controls.Add(GroupBox16)
		GroupBox10.Controls.Add(_Label3_8)
		GroupBox10.Controls.Add(_TimeUnits_3)
		GroupBox10.Controls.Add(SmoothEveryMins)
		GroupBox10.Controls.Add(chkDataSmooth)
		GroupBox10.Location = New System.Drawing.Point(-1, -2)
		GroupBox10.Name = "GroupBox10"
		GroupBox10.Size = New System.Drawing.Size(679, 234)
		GroupBox10.TabIndex = 153
		GroupBox10.TabStop = False
		GroupBox10.Text = "Data Smoothing/Reduction Setup"
        Label23.BackColor = System.Drawing.SystemColors.ScrollBar
        Label23.Cursor = System.Windows.Forms.Cursors.Default
        Label23.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label23.ForeColor = System.Drawing.SystemColors.ControlText
        Label23.Location = New System.Drawing.Point(57, 53)
        Label23.Name = "Label23"
        Label23.RightToLeft = System.Windows.Forms.RightToLeft.No
        Label23.Size = New System.Drawing.Size(498, 18)
        Label23.TabIndex = 157
        Label23.Text = "Note:  Data reduction applies only to current measurements (SSP measurements not " & _
            "reduced.)"
		GroupBox17.BackColor = System.Drawing.SystemColors.ScrollBar
        GroupBox17.Controls.Add(Label47)
        GroupBox17.Controls.Add(_TimeUnits_8)
		GroupBox17.Controls.Add(DontSmoothLastMins)
		GroupBox17.Controls.Add(_Label3_9)
		GroupBox17.Controls.Add(_TimeUnits_4)
		GroupBox17.Controls.Add(SmoothAfterMins)
		GroupBox17.Location = New System.Drawing.Point(306, 76)
		GroupBox17.Name = "GroupBox17"
		GroupBox17.Size = New System.Drawing.Size(231, 74)
		GroupBox17.TabIndex = 156
		GroupBox17.TabStop = False
		GroupBox17.Text = "Do Not Reduce"
        Label47.BackColor = System.Drawing.SystemColors.ScrollBar
        Label47.Cursor = System.Windows.Forms.Cursors.Default
        Label47.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label47.ForeColor = System.Drawing.SystemColors.ControlText
        Label47.Location = New System.Drawing.Point(49, 49)
        Label47.Name = "Label47"
        Label47.RightToLeft = System.Windows.Forms.RightToLeft.No
        Label47.Size = New System.Drawing.Size(36, 19)
        Label47.TabIndex = 157
        Label47.Text = "Last"
        Label47.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        _TimeUnits_8.BackColor = System.Drawing.SystemColors.ScrollBar
        _TimeUnits_8.Cursor = System.Windows.Forms.Cursors.Default
        _TimeUnits_8.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        _TimeUnits_8.ForeColor = System.Drawing.SystemColors.ControlText
	End Sub
#End Region 
End Class
