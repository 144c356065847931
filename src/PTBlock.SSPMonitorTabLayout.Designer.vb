Partial Class PTBlock
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart3()
		Me._TimeUnits_8.Location = New System.Drawing.Point(139, 50)
		Me._TimeUnits_8.Name = "_TimeUnits_8"
		Me._TimeUnits_8.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._TimeUnits_8.Size = New System.Drawing.Size(42, 17)
		Me._TimeUnits_8.TabIndex = 158
		Me._TimeUnits_8.Text = "mins."
		Me.DontSmoothLastMins.AcceptsReturn = True
		Me.DontSmoothLastMins.BackColor = System.Drawing.SystemColors.Window
		Me.DontSmoothLastMins.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.DontSmoothLastMins.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.DontSmoothLastMins.ForeColor = System.Drawing.SystemColors.WindowText
		Me.DontSmoothLastMins.Location = New System.Drawing.Point(89, 48)
		Me.DontSmoothLastMins.MaxLength = 0
		Me.DontSmoothLastMins.Name = "DontSmoothLastMins"
		Me.DontSmoothLastMins.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.DontSmoothLastMins.Size = New System.Drawing.Size(47, 20)
		Me.DontSmoothLastMins.TabIndex = 137
		Me._Label3_9.BackColor = System.Drawing.SystemColors.ScrollBar
		Me._Label3_9.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label3_9.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Label3_9.ForeColor = System.Drawing.SystemColors.ControlText
		Me._Label3_9.Location = New System.Drawing.Point(48, 26)
		Me._Label3_9.Name = "_Label3_9"
		Me._Label3_9.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Label3_9.Size = New System.Drawing.Size(37, 19)
		Me._Label3_9.TabIndex = 154
		Me._Label3_9.Text = "First"
		Me._Label3_9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		Me._TimeUnits_4.BackColor = System.Drawing.SystemColors.ScrollBar
		Me._TimeUnits_4.Cursor = System.Windows.Forms.Cursors.Default
		Me._TimeUnits_4.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._TimeUnits_4.ForeColor = System.Drawing.SystemColors.ControlText
		Me._TimeUnits_4.Location = New System.Drawing.Point(139, 27)
		Me._TimeUnits_4.Name = "_TimeUnits_4"
		Me._TimeUnits_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._TimeUnits_4.Size = New System.Drawing.Size(42, 17)
		Me._TimeUnits_4.TabIndex = 155
		Me._TimeUnits_4.Text = "mins."
		Me.SmoothAfterMins.AcceptsReturn = True
		Me.SmoothAfterMins.BackColor = System.Drawing.SystemColors.Window
		Me.SmoothAfterMins.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.SmoothAfterMins.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.SmoothAfterMins.ForeColor = System.Drawing.SystemColors.WindowText
		Me.SmoothAfterMins.Location = New System.Drawing.Point(89, 25)
		Me.SmoothAfterMins.MaxLength = 0
		Me.SmoothAfterMins.Name = "SmoothAfterMins"
		Me.SmoothAfterMins.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.SmoothAfterMins.Size = New System.Drawing.Size(47, 20)
		Me.SmoothAfterMins.TabIndex = 136
		Me.GroupBox16.BackColor = System.Drawing.SystemColors.ScrollBar
		Me.GroupBox16.Controls.Add(Me.optDataReduceRms)
		Me.GroupBox16.Controls.Add(Me.optDataReducePeak)
		Me.GroupBox16.Location = New System.Drawing.Point(87, 76)
		Me.GroupBox16.Name = "GroupBox16"
		Me.GroupBox16.Size = New System.Drawing.Size(204, 74)
		Me.GroupBox16.TabIndex = 155
		Me.GroupBox16.TabStop = False
		Me.GroupBox16.Text = "Reduce Data Window to"
		Me.optDataReduceRms.AutoSize = True
		Me.optDataReduceRms.BackColor = System.Drawing.SystemColors.ScrollBar
		Me.optDataReduceRms.Location = New System.Drawing.Point(37, 47)
		Me.optDataReduceRms.Name = "optDataReduceRms"
		Me.optDataReduceRms.Size = New System.Drawing.Size(76, 18)
		Me.optDataReduceRms.TabIndex = 156
		Me.optDataReduceRms.TabStop = True
		Me.optDataReduceRms.Text = "Rms Value"
		Me.optDataReduceRms.UseVisualStyleBackColor = False
		Me.optDataReducePeak.AutoSize = True
		Me.optDataReducePeak.BackColor = System.Drawing.SystemColors.ScrollBar
		Me.optDataReducePeak.Location = New System.Drawing.Point(37, 23)
		Me.optDataReducePeak.Name = "optDataReducePeak"
		Me.optDataReducePeak.Size = New System.Drawing.Size(78, 18)
		Me.optDataReducePeak.TabIndex = 155
		Me.optDataReducePeak.TabStop = True
		Me.optDataReducePeak.Text = "Peak Value"
		Me.optDataReducePeak.UseVisualStyleBackColor = False
		Me._Label3_8.BackColor = System.Drawing.SystemColors.ScrollBar
		Me._Label3_8.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label3_8.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Label3_8.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label3.SetIndex(Me._Label3_8, CType(8, Short))
		Me._Label3_8.Location = New System.Drawing.Point(388, 33)
		Me._Label3_8.Name = "_Label3_8"
		Me._Label3_8.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Label3_8.Size = New System.Drawing.Size(39, 17)
		Me._Label3_8.TabIndex = 137
		Me._Label3_8.Text = "Time Window"
		Me._TimeUnits_3.BackColor = System.Drawing.SystemColors.ScrollBar
		Me._TimeUnits_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._TimeUnits_3.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._TimeUnits_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.TimeUnits.SetIndex(Me._TimeUnits_3, CType(3, Short))
		Me._TimeUnits_3.Location = New System.Drawing.Point(486, 33)
		Me._TimeUnits_3.Name = "_TimeUnits_3"
		Me._TimeUnits_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._TimeUnits_3.Size = New System.Drawing.Size(51, 17)
		Me._TimeUnits_3.TabIndex = 151
		Me._TimeUnits_3.Text = "mins."
		Me.SmoothEveryMins.AcceptsReturn = True
		Me.SmoothEveryMins.BackColor = System.Drawing.SystemColors.Window
		Me.SmoothEveryMins.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.SmoothEveryMins.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.SmoothEveryMins.ForeColor = System.Drawing.SystemColors.WindowText
		Me.SmoothEveryMins.Location = New System.Drawing.Point(432, 30)
		Me.SmoothEveryMins.MaxLength = 0
		Me.SmoothEveryMins.Name = "SmoothEveryMins"
		Me.SmoothEveryMins.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.SmoothEveryMins.Size = New System.Drawing.Size(42, 20)
		Me.SmoothEveryMins.TabIndex = 135
		Me.chkDataSmooth.BackColor = System.Drawing.SystemColors.ScrollBar
		Me.chkDataSmooth.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkDataSmooth.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkDataSmooth.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkDataSmooth.Location = New System.Drawing.Point(56, 30)
		Me.chkDataSmooth.Name = "chkDataSmooth"
		Me.chkDataSmooth.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkDataSmooth.Size = New System.Drawing.Size(180, 22)
		Me.chkDataSmooth.TabIndex = 138
		Me.chkDataSmooth.Text = "Enable Data Reduction"
		Me.chkDataSmooth.UseVisualStyleBackColor = False
		Me.ImpMon.BackColor = System.Drawing.SystemColors.ScrollBar
		Me.ImpMon.Controls.Add(Me.chkUsePilotTone)
		Me.ImpMon.Controls.Add(Me.grpPilotSetup)
		Me.ImpMon.Location = New System.Drawing.Point(4, 18)
		Me.ImpMon.Name = "ImpMon"
		Me.ImpMon.Size = New System.Drawing.Size(676, 223)
		Me.ImpMon.TabIndex = 13
		Me.ImpMon.Text = "ImpMon"
		Me.ImpMon.UseVisualStyleBackColor = True
		Me.chkUsePilotTone.AutoSize = True
		Me.chkUsePilotTone.Location = New System.Drawing.Point(17, 19)
		Me.chkUsePilotTone.Name = "chkUsePilotTone"
		Me.chkUsePilotTone.Size = New System.Drawing.Size(201, 18)
		Me.chkUsePilotTone.TabIndex = 0
		Me.chkUsePilotTone.Text = "Measure Impedance Using Pilot Tone"
		Me.chkUsePilotTone.UseVisualStyleBackColor = True
		Me.grpPilotSetup.Controls.Add(Me.txtRefImpAvgs)
		Me.grpPilotSetup.Controls.Add(Me.Label71)
		Me.grpPilotSetup.Controls.Add(Me.txtPilotFreq)
		Me.grpPilotSetup.Controls.Add(Me.txtPilotVoltage)
		Me.grpPilotSetup.Controls.Add(Me.txtPilotPeriod)
		Me.grpPilotSetup.Controls.Add(Me.Label75)
		Me.grpPilotSetup.Controls.Add(Me.Label74)
		Me.grpPilotSetup.Controls.Add(Me.Label72)
		Me.grpPilotSetup.Controls.Add(Me.Label73)
		Me.grpPilotSetup.Controls.Add(Me._TimeUnits_12)
		Me.grpPilotSetup.Controls.Add(Me.Label70)
		Me.grpPilotSetup.Location = New System.Drawing.Point(0, 3)
		Me.grpPilotSetup.Name = "grpPilotSetup"
		Me.grpPilotSetup.Size = New System.Drawing.Size(680, 224)
		Me.grpPilotSetup.TabIndex = 1
		Me.grpPilotSetup.TabStop = False
		Me.txtRefImpAvgs.Location = New System.Drawing.Point(388, 85)
		Me.txtRefImpAvgs.Name = "txtRefImpAvgs"
		Me.txtRefImpAvgs.Size = New System.Drawing.Size(46, 20)
		Me.txtRefImpAvgs.TabIndex = 10
		Me.Label71.AutoSize = True
		Me.Label71.Location = New System.Drawing.Point(327, 92)
		Me.Label71.Name = "Label71"
		Me.Label71.Size = New System.Drawing.Size(55, 14)
		Me.Label71.TabIndex = 9
		Me.Label71.Text = "Averages"
		Me.txtPilotFreq.Location = New System.Drawing.Point(171, 114)
		Me.txtPilotFreq.Name = "txtPilotFreq"
		Me.txtPilotFreq.Size = New System.Drawing.Size(46, 20)
		Me.txtPilotFreq.TabIndex = 8
		Me.txtPilotVoltage.Location = New System.Drawing.Point(171, 89)
		Me.txtPilotVoltage.Name = "txtPilotVoltage"
		Me.txtPilotVoltage.Size = New System.Drawing.Size(46, 20)
		Me.txtPilotVoltage.TabIndex = 7
		Me.txtPilotPeriod.Location = New System.Drawing.Point(171, 63)
		Me.txtPilotPeriod.Name = "txtPilotPeriod"
		Me.txtPilotPeriod.Size = New System.Drawing.Size(46, 20)
		Me.txtPilotPeriod.TabIndex = 6
		Me.Label75.AutoSize = True
		Me.Label75.Location = New System.Drawing.Point(219, 117)
		Me.Label75.Name = "Label75"
		Me.Label75.Size = New System.Drawing.Size(20, 14)
		Me.Label75.TabIndex = 5
		Me.Label75.Text = "Hz"
		Me.Label74.AutoSize = True
		Me.Label74.Location = New System.Drawing.Point(56, 117)
		Me.Label74.Name = "Label74"
		Me.Label74.Size = New System.Drawing.Size(107, 14)
		Me.Label74.TabIndex = 4
		Me.Label74.Text = "Pilot Tone Frequency"
		Me.Label72.AutoSize = True
		Me.Label72.Location = New System.Drawing.Point(219, 91)
		Me.Label72.Name = "Label72"
		Me.Label72.Size = New System.Drawing.Size(36, 14)
		Me.Label72.TabIndex = 3
		Me.Label72.Text = "Vrms."
		Me.Label73.AutoSize = True
		Me.Label73.Location = New System.Drawing.Point(72, 92)
		Me.Label73.Name = "Label73"
		Me.Label73.Size = New System.Drawing.Size(91, 14)
		Me.Label73.TabIndex = 2
		Me.Label73.Text = "Pilot Tone Voltage"
		Me._TimeUnits_12.AutoSize = True
		Me._TimeUnits_12.Location = New System.Drawing.Point(219, 66)
		Me._TimeUnits_12.Name = "_TimeUnits_12"
		Me._TimeUnits_12.Size = New System.Drawing.Size(32, 14)
		Me._TimeUnits_12.TabIndex = 1
		Me._TimeUnits_12.Text = "mins."
		Me.Label70.AutoSize = True
		Me.Label70.Location = New System.Drawing.Point(83, 67)
		Me.Label70.Name = "Label70"
		Me.Label70.Size = New System.Drawing.Size(80, 14)
		Me.Label70.TabIndex = 0
		Me.Label70.Text = "Measure Every"
		Me.SSPMon.BackColor = System.Drawing.SystemColors.ScrollBar
		Me.SSPMon.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.SSPMon.Controls.Add(Me.GroupBox8)
		Me.SSPMon.Location = New System.Drawing.Point(4, 18)
		Me.SSPMon.Name = "SSPMon"
		Me.SSPMon.Size = New System.Drawing.Size(676, 223)
		Me.SSPMon.TabIndex = 5
		Me.SSPMon.Text = "SSP Mon."
		Me.SSPMon.UseVisualStyleBackColor = True
		Me.GroupBox8.BackColor = System.Drawing.SystemColors.ScrollBar
		Me.GroupBox8.Controls.Add(Me.GroupBox23)
		Me.GroupBox8.Controls.Add(Me.GroupBox22)
		Me.GroupBox8.Controls.Add(Me.btnSSPMon)
		Me.GroupBox8.Controls.Add(Me.cmbMTRecLength)
		Me.GroupBox8.Controls.Add(Me.cmbMTSpacing)
		Me.GroupBox8.Controls.Add(Me.chkSSPMon)
		Me.GroupBox8.Controls.Add(Me.Label32)
		Me.GroupBox8.Controls.Add(Me.GroupBox3)
		Me.GroupBox8.Location = New System.Drawing.Point(1, -1)
		Me.GroupBox8.Name = "GroupBox8"
		Me.GroupBox8.Size = New System.Drawing.Size(677, 226)
		Me.GroupBox8.TabIndex = 153
		Me.GroupBox8.TabStop = False
		Me.GroupBox8.Text = "SSP Monitor Setup"
		Me.GroupBox23.Controls.Add(Me.RadReOnly)
		Me.GroupBox23.Controls.Add(Me.GroupBox9)
		Me.GroupBox23.Controls.Add(Me.RadNotFullSSPModel)
		Me.GroupBox23.Controls.Add(Me.GroupBox2)
		Me.GroupBox23.Controls.Add(Me.RadFullSSPModel)
		Me.GroupBox23.Location = New System.Drawing.Point(446, 28)
		Me.GroupBox23.Name = "GroupBox23"
		Me.GroupBox23.Size = New System.Drawing.Size(148, 74)
		Me.GroupBox23.TabIndex = 163
		Me.GroupBox23.TabStop = False
		Me.GroupBox23.Text = "Model"
		Me.RadReOnly.AutoSize = True
		Me.RadReOnly.BackColor = System.Drawing.SystemColors.ScrollBar
		Me.RadReOnly.Location = New System.Drawing.Point(74, 16)
		Me.RadReOnly.Name = "RadReOnly"
		Me.RadReOnly.Size = New System.Drawing.Size(65, 18)
		Me.RadReOnly.TabIndex = 161
		Me.RadReOnly.TabStop = True
		Me.RadReOnly.Text = "Resistor"
		Me.RadReOnly.UseVisualStyleBackColor = False
		Me.GroupBox9.Controls.Add(Me.Label54)
		Me.GroupBox9.Controls.Add(Me.Label53)
		Me.GroupBox9.Controls.Add(Me.TextBox7)
		Me.GroupBox9.Controls.Add(Me.TextBox6)
		Me.GroupBox9.Controls.Add(Me.Label33)
		Me.GroupBox9.Controls.Add(Me.chkMeasVCTemp)
		Me.GroupBox9.Location = New System.Drawing.Point(145, 10)
		Me.GroupBox9.Name = "GroupBox9"
		Me.GroupBox9.Size = New System.Drawing.Size(203, 130)
		Me.GroupBox9.TabIndex = 161
		Me.GroupBox9.TabStop = False
		Me.GroupBox9.Visible = False
		Me.Label54.AutoSize = True
		Me.Label54.Location = New System.Drawing.Point(105, 56)
		Me.Label54.Name = "Label54"
		Me.Label54.Size = New System.Drawing.Size(58, 14)
		Me.Label54.TabIndex = 5
		Me.Label54.Text = "Temp Coef"
		Me.Label53.AutoSize = True
		Me.Label53.Location = New System.Drawing.Point(20, 56)
		Me.Label53.Name = "Label53"
		Me.Label53.Size = New System.Drawing.Size(58, 14)
		Me.Label53.TabIndex = 4
		Me.Label53.Text = "Start Temp"
		Me.TextBox7.Location = New System.Drawing.Point(110, 75)
		Me.TextBox7.Name = "TextBox7"
		Me.TextBox7.Size = New System.Drawing.Size(39, 20)
		Me.TextBox7.TabIndex = 3
		Me.TextBox6.Location = New System.Drawing.Point(23, 72)
		Me.TextBox6.Name = "TextBox6"
		Me.TextBox6.Size = New System.Drawing.Size(39, 20)
		Me.TextBox6.TabIndex = 2
		Me.Label33.AutoSize = True
		Me.Label33.Location = New System.Drawing.Point(20, 44)
		Me.Label33.Name = "Label33"
		Me.Label33.Size = New System.Drawing.Size(0, 14)
		Me.Label33.TabIndex = 1
		Me.chkMeasVCTemp.AutoSize = True
		Me.chkMeasVCTemp.Location = New System.Drawing.Point(16, 16)
		Me.chkMeasVCTemp.Name = "chkMeasVCTemp"
		Me.chkMeasVCTemp.Size = New System.Drawing.Size(112, 18)
		Me.chkMeasVCTemp.TabIndex = 0
		Me.chkMeasVCTemp.Text = "Estimate VC Temp"
		Me.chkMeasVCTemp.UseVisualStyleBackColor = True
		Me.RadNotFullSSPModel.BackColor = System.Drawing.SystemColors.ScrollBar
		Me.RadNotFullSSPModel.Location = New System.Drawing.Point(9, 36)
		Me.RadNotFullSSPModel.Name = "RadNotFullSSPModel"
		Me.RadNotFullSSPModel.Size = New System.Drawing.Size(101, 33)
		Me.RadNotFullSSPModel.TabIndex = 160
		Me.RadNotFullSSPModel.TabStop = True
		Me.RadNotFullSSPModel.Text = "Re, fs, ZL, Zmin,Zmax only"
		Me.RadNotFullSSPModel.UseVisualStyleBackColor = False
		Me.GroupBox2.BackColor = System.Drawing.SystemColors.Control
		Me.GroupBox2.Controls.Add(Me.Button2)
		Me.GroupBox2.Controls.Add(Me.txtZMin)
		Me.GroupBox2.Controls.Add(Me.txtZMinFreq)
		Me.GroupBox2.Controls.Add(Me.Label21)
		Me.GroupBox2.Controls.Add(Me.Label22)
		Me.GroupBox2.Controls.Add(Me.Label24)
		Me.GroupBox2.Controls.Add(Me.cmbWireType)
		Me.GroupBox2.Controls.Add(Me.Label20)
		Me.GroupBox2.Controls.Add(Me.chkTempMon)
		Me.GroupBox2.Controls.Add(Me.txtAmbientTemp)
		Me.GroupBox2.Controls.Add(Me.txtAlpha)
		Me.GroupBox2.Controls.Add(Me.Label2)
		Me.GroupBox2.Controls.Add(Me.Label17)
		Me.GroupBox2.Controls.Add(Me.Label18)
		Me.GroupBox2.Controls.Add(Me.Label19)
		Me.GroupBox2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.GroupBox2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.GroupBox2.Location = New System.Drawing.Point(127, 10)
		Me.GroupBox2.Name = "GroupBox2"
		Me.GroupBox2.Padding = New System.Windows.Forms.Padding(0)
		Me.GroupBox2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.GroupBox2.Size = New System.Drawing.Size(600, 170)
		Me.GroupBox2.TabIndex = 157
		Me.GroupBox2.TabStop = False
		Me.GroupBox2.Text = "Temperature Monitor Setup"
		Me.GroupBox2.Visible = False
		Me.Button2.Location = New System.Drawing.Point(67, 96)
		Me.Button2.Name = "Button2"
		Me.Button2.Size = New System.Drawing.Size(63, 20)
		Me.Button2.TabIndex = 160
		Me.Button2.Text = "Z Min"
		Me.Button2.UseVisualStyleBackColor = True
		Me.txtZMin.AcceptsReturn = True
		Me.txtZMin.BackColor = System.Drawing.SystemColors.Window
		Me.txtZMin.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtZMin.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtZMin.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtZMin.Location = New System.Drawing.Point(136, 95)
		Me.txtZMin.MaxLength = 0
		Me.txtZMin.Name = "txtZMin"
		Me.txtZMin.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtZMin.Size = New System.Drawing.Size(45, 20)
		Me.txtZMin.TabIndex = 155
		Me.txtZMinFreq.AcceptsReturn = True
		Me.txtZMinFreq.BackColor = System.Drawing.SystemColors.Window
		Me.txtZMinFreq.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtZMinFreq.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtZMinFreq.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtZMinFreq.Location = New System.Drawing.Point(136, 119)
		Me.txtZMinFreq.MaxLength = 0
		Me.txtZMinFreq.Name = "txtZMinFreq"
		Me.txtZMinFreq.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtZMinFreq.Size = New System.Drawing.Size(44, 20)
		Me.txtZMinFreq.TabIndex = 154
		Me.Label21.AutoSize = True
		Me.Label21.BackColor = System.Drawing.SystemColors.Control
		Me.Label21.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label21.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label21.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label21.Location = New System.Drawing.Point(183, 123)
		Me.Label21.Name = "Label21"
		Me.Label21.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label21.Size = New System.Drawing.Size(20, 14)
		Me.Label21.TabIndex = 159
		Me.Label21.Text = "Hz"
		Me.Label22.AutoSize = True
		Me.Label22.BackColor = System.Drawing.SystemColors.Control
		Me.Label22.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label22.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label22.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label22.Location = New System.Drawing.Point(183, 99)
		Me.Label22.Name = "Label22"
		Me.Label22.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label22.Size = New System.Drawing.Size(87, 14)
		Me.Label22.TabIndex = 158
		Me.Label22.Text = "@ Ambient Temp"
		Me.Label24.BackColor = System.Drawing.SystemColors.Control
		Me.Label24.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label24.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label24.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label24.Location = New System.Drawing.Point(71, 120)
		Me.Label24.Name = "Label24"
		Me.Label24.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label24.Size = New System.Drawing.Size(59, 17)
		Me.Label24.TabIndex = 156
		Me.Label24.Text = "Z Min Freq"
		Me.cmbWireType.FormattingEnabled = True
		Me.cmbWireType.Items.AddRange(New Object(){"Aluminum", "Copper", "Other"})
		Me.cmbWireType.Location = New System.Drawing.Point(198, 26)
		Me.cmbWireType.Name = "cmbWireType"
		Me.cmbWireType.Size = New System.Drawing.Size(75, 22)
		Me.cmbWireType.TabIndex = 153
		Me.Label20.AutoSize = True
		Me.Label20.BackColor = System.Drawing.SystemColors.Control
		Me.Label20.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label20.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label20.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label20.Location = New System.Drawing.Point(136, 31)
		Me.Label20.Name = "Label20"
		Me.Label20.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label20.Size = New System.Drawing.Size(55, 14)
		Me.Label20.TabIndex = 152
		Me.Label20.Text = "Wire Type"
		Me.chkTempMon.BackColor = System.Drawing.SystemColors.Control
		Me.chkTempMon.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkTempMon.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkTempMon.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkTempMon.Location = New System.Drawing.Point(11, 26)
		Me.chkTempMon.Name = "chkTempMon"
		Me.chkTempMon.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkTempMon.Size = New System.Drawing.Size(81, 25)
		Me.chkTempMon.TabIndex = 133
		Me.chkTempMon.Text = "Temp Mon"
		Me.chkTempMon.UseVisualStyleBackColor = False
		Me.txtAmbientTemp.AcceptsReturn = True
		Me.txtAmbientTemp.BackColor = System.Drawing.SystemColors.Window
		Me.txtAmbientTemp.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtAmbientTemp.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtAmbientTemp.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtAmbientTemp.Location = New System.Drawing.Point(136, 51)
		Me.txtAmbientTemp.MaxLength = 0
		Me.txtAmbientTemp.Name = "txtAmbientTemp"
		Me.txtAmbientTemp.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtAmbientTemp.Size = New System.Drawing.Size(45, 20)
		Me.txtAmbientTemp.TabIndex = 130
		Me.txtAlpha.AcceptsReturn = True
		Me.txtAlpha.BackColor = System.Drawing.SystemColors.Window
		Me.txtAlpha.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtAlpha.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtAlpha.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtAlpha.Location = New System.Drawing.Point(136, 75)
		Me.txtAlpha.MaxLength = 0
		Me.txtAlpha.Name = "txtAlpha"
		Me.txtAlpha.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtAlpha.Size = New System.Drawing.Size(44, 20)
		Me.txtAlpha.TabIndex = 129
		Me.Label2.AutoSize = True
		Me.Label2.BackColor = System.Drawing.SystemColors.Control
		Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label2.Location = New System.Drawing.Point(183, 79)
		Me.Label2.Name = "Label2"
		Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label2.Size = New System.Drawing.Size(77, 14)
		Me.Label2.TabIndex = 150
		Me.Label2.Text = "/ deg C @ 20C"
		Me.Label17.AutoSize = True
		Me.Label17.BackColor = System.Drawing.SystemColors.Control
		Me.Label17.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label17.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label17.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label17.Location = New System.Drawing.Point(183, 55)
		Me.Label17.Name = "Label17"
		Me.Label17.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label17.Size = New System.Drawing.Size(35, 14)
		Me.Label17.TabIndex = 149
		Me.Label17.Text = "deg C"
		Me.Label18.BackColor = System.Drawing.SystemColors.Control
		Me.Label18.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label18.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label18.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label18.Location = New System.Drawing.Point(54, 55)
		Me.Label18.Name = "Label18"
		Me.Label18.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label18.Size = New System.Drawing.Size(76, 17)
		Me.Label18.TabIndex = 132
		Me.Label18.Text = "Ambient Temp"
		Me.Label19.BackColor = System.Drawing.SystemColors.Control
		Me.Label19.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label19.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label19.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label19.Location = New System.Drawing.Point(71, 78)
		Me.Label19.Name = "Label19"
		Me.Label19.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label19.Size = New System.Drawing.Size(59, 17)
		Me.Label19.TabIndex = 131
		Me.Label19.Text = "Wire alpha"
		Me.RadFullSSPModel.AutoSize = True
		Me.RadFullSSPModel.BackColor = System.Drawing.SystemColors.ScrollBar
		Me.RadFullSSPModel.Location = New System.Drawing.Point(9, 16)
		Me.RadFullSSPModel.Name = "RadFullSSPModel"
		Me.RadFullSSPModel.Size = New System.Drawing.Size(41, 18)
		Me.RadFullSSPModel.TabIndex = 158
		Me.RadFullSSPModel.TabStop = True
		Me.RadFullSSPModel.Text = "Full"
		Me.RadFullSSPModel.UseVisualStyleBackColor = False
		Me.GroupBox22.Controls.Add(Me.Label60)
		Me.GroupBox22.Controls.Add(Me.txtSSPSpacingMultiplier)
		Me.GroupBox22.Controls.Add(Me.Label59)
		Me.GroupBox22.Controls.Add(Me.txtSSPRateUntil)
		Me.GroupBox22.Controls.Add(Me.Label58)
		Me.GroupBox22.Controls.Add(Me.Label56)
		Me.GroupBox22.Controls.Add(Me.txtSSPPeriodFinal)
		Me.GroupBox22.Controls.Add(Me.Label34)
		Me.GroupBox22.Controls.Add(Me.txtSSPPeriod)
		Me.GroupBox22.Location = New System.Drawing.Point(154, 27)
		Me.GroupBox22.Name = "GroupBox22"
		Me.GroupBox22.Size = New System.Drawing.Size(286, 75)
		Me.GroupBox22.TabIndex = 162
		Me.GroupBox22.TabStop = False
		Me.GroupBox22.Text = "Measurement Spacing (mins)"
		Me.Label60.AutoSize = True
		Me.Label60.Location = New System.Drawing.Point(111, 51)
		Me.Label60.Name = "Label60"
		Me.Label60.Size = New System.Drawing.Size(90, 14)
		Me.Label60.TabIndex = 165
		Me.Label60.Text = "Spacing Multiplier"
		Me.txtSSPSpacingMultiplier.Location = New System.Drawing.Point(203, 47)
		Me.txtSSPSpacingMultiplier.Name = "txtSSPSpacingMultiplier"
		Me.txtSSPSpacingMultiplier.Size = New System.Drawing.Size(45, 20)
		Me.txtSSPSpacingMultiplier.TabIndex = 164
		Me.Label59.AutoSize = True
		Me.Label59.Location = New System.Drawing.Point(249, 24)
		Me.Label59.Name = "Label59"
		Me.Label59.Size = New System.Drawing.Size(29, 14)
		Me.Label59.TabIndex = 163
		Me.Label59.Text = "mins"
		Me.txtSSPRateUntil.Location = New System.Drawing.Point(203, 20)
		Me.txtSSPRateUntil.Name = "txtSSPRateUntil"
		Me.txtSSPRateUntil.Size = New System.Drawing.Size(45, 20)
		Me.txtSSPRateUntil.TabIndex = 162
		Me.Label58.AutoSize = True
		Me.Label58.Location = New System.Drawing.Point(174, 23)
		Me.Label58.Name = "Label58"
		Me.Label58.Size = New System.Drawing.Size(30, 14)
		Me.Label58.TabIndex = 161
		Me.Label58.Text = "after"
		Me.Label56.AutoSize = True
		Me.Label56.Location = New System.Drawing.Point(95, 22)
		Me.Label56.Name = "Label56"
		Me.Label56.Size = New System.Drawing.Size(29, 14)
		Me.Label56.TabIndex = 159
		Me.Label56.Text = "Final"
		Me.txtSSPPeriodFinal.Location = New System.Drawing.Point(127, 19)
		Me.txtSSPPeriodFinal.Name = "txtSSPPeriodFinal"
		Me.txtSSPPeriodFinal.Size = New System.Drawing.Size(45, 20)
		Me.txtSSPPeriodFinal.TabIndex = 158
		Me.Label34.AutoSize = True
		Me.Label34.Location = New System.Drawing.Point(9, 22)
		Me.Label34.Name = "Label34"
		Me.Label34.Size = New System.Drawing.Size(30, 14)
		Me.Label34.TabIndex = 157
		Me.Label34.Text = "Initial"
		Me.txtSSPPeriod.Location = New System.Drawing.Point(44, 19)
		Me.txtSSPPeriod.Name = "txtSSPPeriod"
		Me.txtSSPPeriod.Size = New System.Drawing.Size(45, 20)
		Me.txtSSPPeriod.TabIndex = 156
		Me.btnSSPMon.BackColor = System.Drawing.SystemColors.ScrollBar
		Me.btnSSPMon.Location = New System.Drawing.Point(62, 60)
		Me.btnSSPMon.Name = "btnSSPMon"
		Me.btnSSPMon.Size = New System.Drawing.Size(81, 36)
		Me.btnSSPMon.TabIndex = 160
		Me.btnSSPMon.Text = "Open SSP Monitor"
		Me.btnSSPMon.UseVisualStyleBackColor = False
		Me.cmbMTRecLength.FormattingEnabled = True
		Me.cmbMTRecLength.Location = New System.Drawing.Point(639, 17)
		Me.cmbMTRecLength.Name = "cmbMTRecLength"
		Me.cmbMTRecLength.Size = New System.Drawing.Size(62, 22)
		Me.cmbMTRecLength.TabIndex = 86
		Me.cmbMTRecLength.Visible = False
		Me.cmbMTSpacing.FormattingEnabled = True
		Me.cmbMTSpacing.Items.AddRange(New Object(){"Third", "Sixth"})
		Me.cmbMTSpacing.Location = New System.Drawing.Point(621, 108)
		Me.cmbMTSpacing.Name = "cmbMTSpacing"
		Me.cmbMTSpacing.Size = New System.Drawing.Size(53, 22)
		Me.cmbMTSpacing.TabIndex = 70
		Me.cmbMTSpacing.Visible = False
		Me.chkSSPMon.BackColor = System.Drawing.SystemColors.ScrollBar
		Me.chkSSPMon.Location = New System.Drawing.Point(48, 32)
		Me.chkSSPMon.Name = "chkSSPMon"
		Me.chkSSPMon.Size = New System.Drawing.Size(114, 35)
		Me.chkSSPMon.TabIndex = 79
		Me.chkSSPMon.Text = "Enable SSP Mon"
		Me.chkSSPMon.UseVisualStyleBackColor = False
		Me.Label32.AutoSize = True
		Me.Label32.Location = New System.Drawing.Point(560, 108)
		Me.Label32.Name = "Label32"
		Me.Label32.Size = New System.Drawing.Size(69, 14)
		Me.Label32.TabIndex = 69
		Me.Label32.Text = "Oct. Spacing"
		Me.Label32.Visible = False
		Me.GroupBox3.BackColor = System.Drawing.SystemColors.ScrollBar
		Me.GroupBox3.Controls.Add(Me.GroupBox26)
		Me.GroupBox3.Controls.Add(Me.GroupBox25)
		Me.GroupBox3.Controls.Add(Me.TextBox5)
		Me.GroupBox3.Controls.Add(Me.Label41)
		Me.GroupBox3.Controls.Add(Me.Label40)
		Me.GroupBox3.Controls.Add(Me.ComboBox1)
		Me.GroupBox3.Controls.Add(Me.Label39)
		Me.GroupBox3.Controls.Add(Me.TextBox4)
		Me.GroupBox3.Controls.Add(Me.Label38)
		Me.GroupBox3.Controls.Add(Me.txtMTVoltage)
		Me.GroupBox3.Controls.Add(Me.Label37)
		Me.GroupBox3.Controls.Add(Me.Label27)
		Me.GroupBox3.Controls.Add(Me.Label29)
		Me.GroupBox3.Controls.Add(Me.Label36)
		Me.GroupBox3.Controls.Add(Me.TextBox3)
		Me.GroupBox3.Location = New System.Drawing.Point(56, 108)
		Me.GroupBox3.Name = "GroupBox3"
		Me.GroupBox3.Size = New System.Drawing.Size(544, 99)
		Me.GroupBox3.TabIndex = 56
		Me.GroupBox3.TabStop = False
		Me.GroupBox3.Text = "Test Signal Setup"
		Me.GroupBox26.Controls.Add(Me.Label69)
		Me.GroupBox26.Controls.Add(Me.Label68)
		Me.GroupBox26.Controls.Add(Me.txtSSPNomF0)
		Me.GroupBox26.Controls.Add(Me.btnUpdateSSPFreqRange)
		Me.GroupBox26.Controls.Add(Me.GroupBox24)
		Me.GroupBox26.Controls.Add(Me.GroupBox19)
		Me.GroupBox26.Location = New System.Drawing.Point(135, 11)
		Me.GroupBox26.Name = "GroupBox26"
		Me.GroupBox26.Size = New System.Drawing.Size(396, 82)
		Me.GroupBox26.TabIndex = 163
		Me.GroupBox26.TabStop = False
		Me.GroupBox26.Text = "Frequency Ranges"
		Me.Label69.AutoSize = True
		Me.Label69.BackColor = System.Drawing.SystemColors.ScrollBar
		Me.Label69.Location = New System.Drawing.Point(371, 46)
		Me.Label69.Name = "Label69"
		Me.Label69.Size = New System.Drawing.Size(20, 14)
		Me.Label69.TabIndex = 169
		Me.Label69.Text = "Hz"
		Me.Label68.AutoSize = True
		Me.Label68.BackColor = System.Drawing.SystemColors.ScrollBar
		Me.Label68.Location = New System.Drawing.Point(334, 24)
		Me.Label68.Name = "Label68"
		Me.Label68.Size = New System.Drawing.Size(46, 14)
		Me.Label68.TabIndex = 168
		Me.Label68.Text = "Nom. F0"
		Me.txtSSPNomF0.Location = New System.Drawing.Point(334, 43)
		Me.txtSSPNomF0.Name = "txtSSPNomF0"
		Me.txtSSPNomF0.Size = New System.Drawing.Size(34, 20)
		Me.txtSSPNomF0.TabIndex = 167
		Me.btnUpdateSSPFreqRange.Location = New System.Drawing.Point(257, 17)
		Me.btnUpdateSSPFreqRange.Name = "btnUpdateSSPFreqRange"
		Me.btnUpdateSSPFreqRange.Size = New System.Drawing.Size(67, 53)
		Me.btnUpdateSSPFreqRange.TabIndex = 158
		Me.btnUpdateSSPFreqRange.Text = "Update Freq Range"
		Me.btnUpdateSSPFreqRange.UseVisualStyleBackColor = True
		Me.GroupBox24.Controls.Add(Me.Label61)
		Me.GroupBox24.Controls.Add(Me.Label62)
		Me.GroupBox24.Controls.Add(Me.txtMTHiResFreqHigh)
		Me.GroupBox24.Controls.Add(Me.Label63)
		Me.GroupBox24.Controls.Add(Me.Label64)
		Me.GroupBox24.Controls.Add(Me.txtMTHiResFreqLow)
		Me.GroupBox24.Location = New System.Drawing.Point(137, 16)
		Me.GroupBox24.Name = "GroupBox24"
		Me.GroupBox24.Size = New System.Drawing.Size(112, 63)
		Me.GroupBox24.TabIndex = 160
		Me.GroupBox24.TabStop = False
		Me.GroupBox24.Text = "High Res."
		Me.Label61.AutoSize = True
		Me.Label61.BackColor = System.Drawing.SystemColors.ScrollBar
		Me.Label61.Location = New System.Drawing.Point(6, 46)
		Me.Label61.Name = "Label61"
		Me.Label61.Size = New System.Drawing.Size(37, 14)
		Me.Label61.TabIndex = 63
		Me.Label61.Text = "F High"
		Me.Label62.AutoSize = True
		Me.Label62.BackColor = System.Drawing.SystemColors.ScrollBar
		Me.Label62.Location = New System.Drawing.Point(87, 43)
		Me.Label62.Name = "Label62"
		Me.Label62.Size = New System.Drawing.Size(20, 14)
		Me.Label62.TabIndex = 62
		Me.Label62.Text = "Hz"
		Me.txtMTHiResFreqHigh.Location = New System.Drawing.Point(44, 38)
		Me.txtMTHiResFreqHigh.Name = "txtMTHiResFreqHigh"
		Me.txtMTHiResFreqHigh.Size = New System.Drawing.Size(40, 20)
		Me.txtMTHiResFreqHigh.TabIndex = 157
		Me.Label63.AutoSize = True
		Me.Label63.BackColor = System.Drawing.SystemColors.ScrollBar
		Me.Label63.Location = New System.Drawing.Point(5, 19)
		Me.Label63.Name = "Label63"
		Me.Label63.Size = New System.Drawing.Size(38, 14)
		Me.Label63.TabIndex = 60
		Me.Label63.Text = "F Low"
		Me.Label64.AutoSize = True
		Me.Label64.BackColor = System.Drawing.SystemColors.ScrollBar
		Me.Label64.Location = New System.Drawing.Point(87, 20)
		Me.Label64.Name = "Label64"
		Me.Label64.Size = New System.Drawing.Size(20, 14)
		Me.Label64.TabIndex = 59
		Me.Label64.Text = "Hz"
		Me.txtMTHiResFreqLow.Location = New System.Drawing.Point(44, 16)
		Me.txtMTHiResFreqLow.Name = "txtMTHiResFreqLow"
		Me.txtMTHiResFreqLow.Size = New System.Drawing.Size(40, 20)
		Me.txtMTHiResFreqLow.TabIndex = 156
		Me.GroupBox19.Controls.Add(Me.Label25)
		Me.GroupBox19.Controls.Add(Me.Label31)
		Me.GroupBox19.Controls.Add(Me.txtMTFreqHigh)
		Me.GroupBox19.Controls.Add(Me.Label28)
		Me.GroupBox19.Controls.Add(Me.Label30)
		Me.GroupBox19.Controls.Add(Me.txtMTFreqLow)
		Me.GroupBox19.Location = New System.Drawing.Point(15, 16)
		Me.GroupBox19.Name = "GroupBox19"
		Me.GroupBox19.Size = New System.Drawing.Size(117, 63)
		Me.GroupBox19.TabIndex = 159
		Me.GroupBox19.TabStop = False
		Me.GroupBox19.Text = "Overall"
		Me.Label25.AutoSize = True
		Me.Label25.BackColor = System.Drawing.SystemColors.ScrollBar
		Me.Label25.Location = New System.Drawing.Point(7, 42)
		Me.Label25.Name = "Label25"
		Me.Label25.Size = New System.Drawing.Size(37, 14)
		Me.Label25.TabIndex = 63
		Me.Label25.Text = "F High"
		Me.Label31.AutoSize = True
		Me.Label31.BackColor = System.Drawing.SystemColors.ScrollBar
		Me.Label31.Location = New System.Drawing.Point(83, 43)
		Me.Label31.Name = "Label31"
		Me.Label31.Size = New System.Drawing.Size(20, 14)
		Me.Label31.TabIndex = 62
		Me.Label31.Text = "Hz"
		Me.txtMTFreqHigh.Location = New System.Drawing.Point(47, 39)
		Me.txtMTFreqHigh.Name = "txtMTFreqHigh"
		Me.txtMTFreqHigh.Size = New System.Drawing.Size(35, 20)
		Me.txtMTFreqHigh.TabIndex = 157
		Me.Label28.AutoSize = True
		Me.Label28.BackColor = System.Drawing.SystemColors.ScrollBar
		Me.Label28.Location = New System.Drawing.Point(6, 20)
		Me.Label28.Name = "Label28"
		Me.Label28.Size = New System.Drawing.Size(38, 14)
		Me.Label28.TabIndex = 60
		Me.Label28.Text = "F Low"
		Me.Label30.AutoSize = True
		Me.Label30.BackColor = System.Drawing.SystemColors.ScrollBar
		Me.Label30.Location = New System.Drawing.Point(84, 20)
		Me.Label30.Name = "Label30"
		Me.Label30.Size = New System.Drawing.Size(20, 14)
		Me.Label30.TabIndex = 59
		Me.Label30.Text = "Hz"
		Me.txtMTFreqLow.Location = New System.Drawing.Point(47, 17)
		Me.txtMTFreqLow.Name = "txtMTFreqLow"
		Me.txtMTFreqLow.Size = New System.Drawing.Size(35, 20)
		Me.txtMTFreqLow.TabIndex = 156
		Me.GroupBox25.Controls.Add(Me.RBMTSigColPink)
		Me.GroupBox25.Controls.Add(Me.RBMTSigColWhite)
		Me.GroupBox25.Location = New System.Drawing.Point(8, 46)
		Me.GroupBox25.Name = "GroupBox25"
		Me.GroupBox25.Size = New System.Drawing.Size(122, 38)
		Me.GroupBox25.TabIndex = 162
		Me.GroupBox25.TabStop = False
		Me.GroupBox25.Text = "Signal Color"
		Me.RBMTSigColPink.AutoSize = True
		Me.RBMTSigColPink.Location = New System.Drawing.Point(68, 15)
		Me.RBMTSigColPink.Name = "RBMTSigColPink"
		Me.RBMTSigColPink.Size = New System.Drawing.Size(44, 18)
		Me.RBMTSigColPink.TabIndex = 162
		Me.RBMTSigColPink.TabStop = True
		Me.RBMTSigColPink.Text = "Pink"
		Me.RBMTSigColPink.UseVisualStyleBackColor = True
		Me.RBMTSigColWhite.AutoSize = True
		Me.RBMTSigColWhite.Location = New System.Drawing.Point(10, 16)
		Me.RBMTSigColWhite.Name = "RBMTSigColWhite"
		Me.RBMTSigColWhite.Size = New System.Drawing.Size(52, 18)
		Me.RBMTSigColWhite.TabIndex = 161
		Me.RBMTSigColWhite.TabStop = True
		Me.RBMTSigColWhite.Text = "White"
		Me.RBMTSigColWhite.UseVisualStyleBackColor = True
		Me.TextBox5.Location = New System.Drawing.Point(-569, -434)
		Me.TextBox5.Name = "TextBox5"
		Me.TextBox5.Size = New System.Drawing.Size(33, 20)
		Me.TextBox5.TabIndex = 74
		Me.Label41.AutoSize = True
		Me.Label41.Location = New System.Drawing.Point(-614, -431)
		Me.Label41.Name = "Label41"
		Me.Label41.Size = New System.Drawing.Size(37, 14)
		Me.Label41.TabIndex = 73
		Me.Label41.Text = "Period"
		Me.Label40.AutoSize = True
		Me.Label40.Location = New System.Drawing.Point(-533, -432)
		Me.Label40.Name = "Label40"
		Me.Label40.Size = New System.Drawing.Size(39, 14)
		Me.Label40.TabIndex = 75
		Me.Label40.Text = "(secs)"
		Me.ComboBox1.FormattingEnabled = True
		Me.ComboBox1.Location = New System.Drawing.Point(-691, -436)
		Me.ComboBox1.Name = "ComboBox1"
		Me.ComboBox1.Size = New System.Drawing.Size(47, 22)
		Me.ComboBox1.TabIndex = 72
		Me.Label39.AutoSize = True
		Me.Label39.Location = New System.Drawing.Point(-762, -431)
		Me.Label39.Name = "Label39"
		Me.Label39.Size = New System.Drawing.Size(65, 14)
		Me.Label39.TabIndex = 71
		Me.Label39.Text = "Rec. Length"
		Me.TextBox4.Location = New System.Drawing.Point(-569, -473)
		Me.TextBox4.Name = "TextBox4"
		Me.TextBox4.Size = New System.Drawing.Size(33, 20)
		Me.TextBox4.TabIndex = 67
		Me.Label38.AutoSize = True
		Me.Label38.Location = New System.Drawing.Point(-616, -470)
		Me.Label38.Name = "Label38"
		Me.Label38.Size = New System.Drawing.Size(43, 14)
		Me.Label38.TabIndex = 66
		Me.Label38.Text = "Voltage"
		Me.txtMTVoltage.Location = New System.Drawing.Point(58, 22)
		Me.txtMTVoltage.Name = "txtMTVoltage"
		Me.txtMTVoltage.Size = New System.Drawing.Size(27, 20)
		Me.txtMTVoltage.TabIndex = 158
		Me.Label37.AutoSize = True
		Me.Label37.Location = New System.Drawing.Point(-535, -471)
		Me.Label37.Name = "Label37"
		Me.Label37.Size = New System.Drawing.Size(41, 14)
		Me.Label37.TabIndex = 68
		Me.Label37.Text = "(Vrms)"
		Me.Label27.AutoSize = True
		Me.Label27.BackColor = System.Drawing.SystemColors.ScrollBar
		Me.Label27.Location = New System.Drawing.Point(9, 25)
		Me.Label27.Name = "Label27"
		Me.Label27.Size = New System.Drawing.Size(43, 14)
	End Sub
#End Region 
End Class
