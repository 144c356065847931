Partial Class PTBlock
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart4()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PTBlock))
        Me.Label27.TabIndex = 66
        Me.Label27.Text = "Voltage"
        Me.Label29.AutoSize = True
        Me.Label29.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.Label29.Location = New System.Drawing.Point(88, 25)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(33, 14)
        Me.Label29.TabIndex = 68
        Me.Label29.Text = "Vrms"
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(-535, -503)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(28, 14)
        Me.Label36.TabIndex = 62
        Me.Label36.Text = "(Hz)"
        '
        'TextBox3
        '
        Me.TextBox3.Location = New System.Drawing.Point(-569, -507)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Size = New System.Drawing.Size(33, 20)
        Me.TextBox3.TabIndex = 61
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.TabPage1.Controls.Add(Me.chkUseFirstImpReadingForVCCalc)
        Me.TabPage1.Controls.Add(Me.Button5)
        Me.TabPage1.Controls.Add(Me.Button4)
        Me.TabPage1.Controls.Add(Me.Label82)
        Me.TabPage1.Controls.Add(Me.Label81)
        Me.TabPage1.Controls.Add(Me.TxtR0)
        Me.TabPage1.Controls.Add(Me.Label80)
        Me.TabPage1.Controls.Add(Me.txtT0)
        Me.TabPage1.Controls.Add(Me.Label79)
        Me.TabPage1.Controls.Add(Me.Label78)
        Me.TabPage1.Controls.Add(Me.txtTempCoef)
        Me.TabPage1.Controls.Add(Me.Label77)
        Me.TabPage1.Controls.Add(Me.ComboBox2)
        Me.TabPage1.Controls.Add(Me.chkCalcVCTemp)
        Me.TabPage1.Location = New System.Drawing.Point(4, 18)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(676, 223)
        Me.TabPage1.TabIndex = 14
        Me.TabPage1.Text = "VC Temp"
        '
        'chkUseFirstImpReadingForVCCalc
        '
        Me.chkUseFirstImpReadingForVCCalc.AutoSize = True
        Me.chkUseFirstImpReadingForVCCalc.Location = New System.Drawing.Point(335, 143)
        Me.chkUseFirstImpReadingForVCCalc.Name = "chkUseFirstImpReadingForVCCalc"
        Me.chkUseFirstImpReadingForVCCalc.Size = New System.Drawing.Size(144, 18)
        Me.chkUseFirstImpReadingForVCCalc.TabIndex = 162
        Me.chkUseFirstImpReadingForVCCalc.Text = "Use First Reading for R0"
        Me.chkUseFirstImpReadingForVCCalc.UseVisualStyleBackColor = True
        '
        'Button5
        '
        Me.Button5.Location = New System.Drawing.Point(296, 44)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(39, 24)
        Me.Button5.TabIndex = 161
        Me.Button5.Text = "?"
        Me.Button5.UseVisualStyleBackColor = True
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(454, 94)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(63, 20)
        Me.Button4.TabIndex = 160
        Me.Button4.Text = "Get"
        Me.Button4.UseVisualStyleBackColor = True
        Me.Button4.Visible = False
        '
        'Label82
        '
        Me.Label82.AutoSize = True
        Me.Label82.Location = New System.Drawing.Point(294, 144)
        Me.Label82.Name = "Label82"
        Me.Label82.Size = New System.Drawing.Size(35, 14)
        Me.Label82.TabIndex = 159
        Me.Label82.Text = "Ohms"
        '
        'Label81
        '
        Me.Label81.AutoSize = True
        Me.Label81.Location = New System.Drawing.Point(294, 108)
        Me.Label81.Name = "Label81"
        Me.Label81.Size = New System.Drawing.Size(36, 14)
        Me.Label81.TabIndex = 158
        Me.Label81.Text = "Deg C"
        '
        'TxtR0
        '
        Me.TxtR0.Location = New System.Drawing.Point(238, 141)
        Me.TxtR0.Name = "TxtR0"
        Me.TxtR0.Size = New System.Drawing.Size(46, 20)
        Me.TxtR0.TabIndex = 157
        '
        'Label80
        '
        Me.Label80.AutoSize = True
        Me.Label80.Location = New System.Drawing.Point(210, 144)
        Me.Label80.Name = "Label80"
        Me.Label80.Size = New System.Drawing.Size(20, 14)
        Me.Label80.TabIndex = 156
        Me.Label80.Text = "R0"
        '
        'txtT0
        '
        Me.txtT0.Location = New System.Drawing.Point(238, 105)
        Me.txtT0.Name = "txtT0"
        Me.txtT0.Size = New System.Drawing.Size(46, 20)
        Me.txtT0.TabIndex = 155
        '
        'Label79
        '
        Me.Label79.AutoSize = True
        Me.Label79.Location = New System.Drawing.Point(211, 108)
        Me.Label79.Name = "Label79"
        Me.Label79.Size = New System.Drawing.Size(19, 14)
        Me.Label79.TabIndex = 154
        Me.Label79.Text = "T0"
        '
        'Label78
        '
        Me.Label78.AutoSize = True
        Me.Label78.Location = New System.Drawing.Point(380, 77)
        Me.Label78.Name = "Label78"
        Me.Label78.Size = New System.Drawing.Size(23, 14)
        Me.Label78.TabIndex = 153
        Me.Label78.Text = "1/K"
        '
        'txtTempCoef
        '
        Me.txtTempCoef.Location = New System.Drawing.Point(330, 74)
        Me.txtTempCoef.Name = "txtTempCoef"
        Me.txtTempCoef.Size = New System.Drawing.Size(46, 20)
        Me.txtTempCoef.TabIndex = 152
        '
        'Label77
        '
        Me.Label77.AutoSize = True
        Me.Label77.Location = New System.Drawing.Point(140, 79)
        Me.Label77.Name = "Label77"
        Me.Label77.Size = New System.Drawing.Size(90, 14)
        Me.Label77.TabIndex = 151
        Me.Label77.Text = "Temp. Coefficient"
        '
        'ComboBox2
        '
        Me.ComboBox2.FormattingEnabled = True
        Me.ComboBox2.Items.AddRange(New Object() {"Cu/Al (0.0039)", "Other"})
        Me.ComboBox2.Location = New System.Drawing.Point(238, 73)
        Me.ComboBox2.Name = "ComboBox2"
        Me.ComboBox2.Size = New System.Drawing.Size(86, 22)
        Me.ComboBox2.TabIndex = 150
        '
        'chkCalcVCTemp
        '
        Me.chkCalcVCTemp.AutoSize = True
        Me.chkCalcVCTemp.Location = New System.Drawing.Point(142, 49)
        Me.chkCalcVCTemp.Name = "chkCalcVCTemp"
        Me.chkCalcVCTemp.Size = New System.Drawing.Size(148, 18)
        Me.chkCalcVCTemp.TabIndex = 149
        Me.chkCalcVCTemp.Text = "Calculate Voice Coil Temp"
        Me.chkCalcVCTemp.UseVisualStyleBackColor = True
        '
        'TempMon
        '
        Me.TempMon.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.TempMon.Controls.Add(Me.grdSensorData)
        Me.TempMon.Controls.Add(Me.chkTH23)
        Me.TempMon.Controls.Add(Me.chkTH22)
        Me.TempMon.Controls.Add(Me.chkTH21)
        Me.TempMon.Controls.Add(Me.chkTH20)
        Me.TempMon.Controls.Add(Me.chkTH19)
        Me.TempMon.Controls.Add(Me.chkTH18)
        Me.TempMon.Controls.Add(Me.chkTH17)
        Me.TempMon.Controls.Add(Me.chkTH16)
        Me.TempMon.Controls.Add(Me.chkTH15)
        Me.TempMon.Controls.Add(Me.chkTH14)
        Me.TempMon.Controls.Add(Me.chkTH13)
        Me.TempMon.Controls.Add(Me.chkTH12)
        Me.TempMon.Controls.Add(Me.chkTH11)
        Me.TempMon.Controls.Add(Me.chkTH10)
        Me.TempMon.Controls.Add(Me.chkTH9)
        Me.TempMon.Controls.Add(Me.chkTH8)
        Me.TempMon.Controls.Add(Me.chkTH7)
        Me.TempMon.Controls.Add(Me.chkTH6)
        Me.TempMon.Controls.Add(Me.chkTH5)
        Me.TempMon.Controls.Add(Me.chkTH4)
        Me.TempMon.Controls.Add(Me.chkTH3)
        Me.TempMon.Controls.Add(Me.chkTH2)
        Me.TempMon.Controls.Add(Me.chkTH1)
        Me.TempMon.Controls.Add(Me.chkTH0)
        Me.TempMon.Controls.Add(Me.Label44)
        Me.TempMon.Location = New System.Drawing.Point(4, 18)
        Me.TempMon.Name = "TempMon"
        Me.TempMon.Size = New System.Drawing.Size(676, 223)
        Me.TempMon.TabIndex = 10
        Me.TempMon.Text = "Temp Mon."
        '
        'grdSensorData
        '
        Me.grdSensorData.AllowUserToAddRows = False
        Me.grdSensorData.AllowUserToDeleteRows = False
        Me.grdSensorData.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdSensorData.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.grdSensorData.Location = New System.Drawing.Point(33, 44)
        Me.grdSensorData.Name = "grdSensorData"
        Me.grdSensorData.Size = New System.Drawing.Size(543, 144)
        Me.grdSensorData.TabIndex = 28
        '
        'chkTH23
        '
        Me.chkTH23.AutoSize = True
        Me.chkTH23.Location = New System.Drawing.Point(569, 170)
        Me.chkTH23.Name = "chkTH23"
        Me.chkTH23.Size = New System.Drawing.Size(87, 18)
        Me.chkTH23.TabIndex = 27
        Me.chkTH23.Tag = "23"
        Me.chkTH23.Text = "CheckBox17"
        Me.chkTH23.UseVisualStyleBackColor = True
        Me.chkTH23.Visible = False
        '
        'chkTH22
        '
        Me.chkTH22.AutoSize = True
        Me.chkTH22.Location = New System.Drawing.Point(569, 152)
        Me.chkTH22.Name = "chkTH22"
        Me.chkTH22.Size = New System.Drawing.Size(87, 18)
        Me.chkTH22.TabIndex = 26
        Me.chkTH22.Tag = "22"
        Me.chkTH22.Text = "CheckBox16"
        Me.chkTH22.UseVisualStyleBackColor = True
        Me.chkTH22.Visible = False
        '
        'chkTH21
        '
        Me.chkTH21.AutoSize = True
        Me.chkTH21.Location = New System.Drawing.Point(569, 134)
        Me.chkTH21.Name = "chkTH21"
        Me.chkTH21.Size = New System.Drawing.Size(87, 18)
        Me.chkTH21.TabIndex = 25
        Me.chkTH21.Tag = "21"
        Me.chkTH21.Text = "CheckBox15"
        Me.chkTH21.UseVisualStyleBackColor = True
        Me.chkTH21.Visible = False
        '
        'chkTH20
        '
        Me.chkTH20.AutoSize = True
        Me.chkTH20.Location = New System.Drawing.Point(569, 116)
        Me.chkTH20.Name = "chkTH20"
        Me.chkTH20.Size = New System.Drawing.Size(87, 18)
        Me.chkTH20.TabIndex = 24
        Me.chkTH20.Tag = "20"
        Me.chkTH20.Text = "CheckBox14"
        Me.chkTH20.UseVisualStyleBackColor = True
        Me.chkTH20.Visible = False
        '
        'chkTH19
        '
        Me.chkTH19.AutoSize = True
        Me.chkTH19.Location = New System.Drawing.Point(569, 98)
        Me.chkTH19.Name = "chkTH19"
        Me.chkTH19.Size = New System.Drawing.Size(87, 18)
        Me.chkTH19.TabIndex = 23
        Me.chkTH19.Tag = "19"
        Me.chkTH19.Text = "CheckBox13"
        Me.chkTH19.UseVisualStyleBackColor = True
        Me.chkTH19.Visible = False
        '
        'chkTH18
        '
        Me.chkTH18.AutoSize = True
        Me.chkTH18.Location = New System.Drawing.Point(569, 80)
        Me.chkTH18.Name = "chkTH18"
        Me.chkTH18.Size = New System.Drawing.Size(87, 18)
        Me.chkTH18.TabIndex = 22
        Me.chkTH18.Tag = "18"
        Me.chkTH18.Text = "CheckBox12"
        Me.chkTH18.UseVisualStyleBackColor = True
        Me.chkTH18.Visible = False
        '
        'chkTH17
        '
        Me.chkTH17.AutoSize = True
        Me.chkTH17.Location = New System.Drawing.Point(569, 62)
        Me.chkTH17.Name = "chkTH17"
        Me.chkTH17.Size = New System.Drawing.Size(86, 18)
        Me.chkTH17.TabIndex = 21
        Me.chkTH17.Tag = "17"
        Me.chkTH17.Text = "CheckBox11"
        Me.chkTH17.UseVisualStyleBackColor = True
        Me.chkTH17.Visible = False
        '
        'chkTH16
        '
        Me.chkTH16.AutoSize = True
        Me.chkTH16.Location = New System.Drawing.Point(569, 44)
        Me.chkTH16.Name = "chkTH16"
        Me.chkTH16.Size = New System.Drawing.Size(87, 18)
        Me.chkTH16.TabIndex = 20
        Me.chkTH16.Tag = "16"
        Me.chkTH16.Text = "CheckBox10"
        Me.chkTH16.UseVisualStyleBackColor = True
        Me.chkTH16.Visible = False
        '
        'chkTH15
        '
        Me.chkTH15.AutoSize = True
        Me.chkTH15.Location = New System.Drawing.Point(538, 169)
        Me.chkTH15.Name = "chkTH15"
        Me.chkTH15.Size = New System.Drawing.Size(87, 18)
        Me.chkTH15.TabIndex = 19
        Me.chkTH15.Tag = "15"
        Me.chkTH15.Text = "CheckBox17"
        Me.chkTH15.UseVisualStyleBackColor = True
        Me.chkTH15.Visible = False
        '
        'chkTH14
        '
        Me.chkTH14.AutoSize = True
        Me.chkTH14.Location = New System.Drawing.Point(538, 151)
        Me.chkTH14.Name = "chkTH14"
        Me.chkTH14.Size = New System.Drawing.Size(87, 18)
        Me.chkTH14.TabIndex = 18
        Me.chkTH14.Tag = "14"
        Me.chkTH14.Text = "CheckBox16"
        Me.chkTH14.UseVisualStyleBackColor = True
        Me.chkTH14.Visible = False
        '
        'chkTH13
        '
        Me.chkTH13.AutoSize = True
        Me.chkTH13.Location = New System.Drawing.Point(538, 133)
        Me.chkTH13.Name = "chkTH13"
        Me.chkTH13.Size = New System.Drawing.Size(87, 18)
        Me.chkTH13.TabIndex = 17
        Me.chkTH13.Tag = "13"
        Me.chkTH13.Text = "CheckBox15"
        Me.chkTH13.UseVisualStyleBackColor = True
        Me.chkTH13.Visible = False
        '
        'chkTH12
        '
        Me.chkTH12.AutoSize = True
        Me.chkTH12.Location = New System.Drawing.Point(538, 115)
        Me.chkTH12.Name = "chkTH12"
        Me.chkTH12.Size = New System.Drawing.Size(87, 18)
        Me.chkTH12.TabIndex = 16
        Me.chkTH12.Tag = "12"
        Me.chkTH12.Text = "CheckBox14"
        Me.chkTH12.UseVisualStyleBackColor = True
        Me.chkTH12.Visible = False
        '
        'chkTH11
        '
        Me.chkTH11.AutoSize = True
        Me.chkTH11.Location = New System.Drawing.Point(538, 97)
        Me.chkTH11.Name = "chkTH11"
        Me.chkTH11.Size = New System.Drawing.Size(87, 18)
        Me.chkTH11.TabIndex = 15
        Me.chkTH11.Tag = "11"
        Me.chkTH11.Text = "CheckBox13"
        Me.chkTH11.UseVisualStyleBackColor = True
        Me.chkTH11.Visible = False
        '
        'chkTH10
        '
        Me.chkTH10.AutoSize = True
        Me.chkTH10.Location = New System.Drawing.Point(538, 79)
        Me.chkTH10.Name = "chkTH10"
        Me.chkTH10.Size = New System.Drawing.Size(87, 18)
        Me.chkTH10.TabIndex = 14
        Me.chkTH10.Tag = "10"
        Me.chkTH10.Text = "CheckBox12"
        Me.chkTH10.UseVisualStyleBackColor = True
        Me.chkTH10.Visible = False
        '
        'chkTH9
        '
        Me.chkTH9.AutoSize = True
        Me.chkTH9.Location = New System.Drawing.Point(538, 61)
        Me.chkTH9.Name = "chkTH9"
        Me.chkTH9.Size = New System.Drawing.Size(86, 18)
        Me.chkTH9.TabIndex = 13
        Me.chkTH9.Tag = "9"
        Me.chkTH9.Text = "CheckBox11"
        Me.chkTH9.UseVisualStyleBackColor = True
        Me.chkTH9.Visible = False
        '
        'chkTH8
        '
        Me.chkTH8.AutoSize = True
        Me.chkTH8.Location = New System.Drawing.Point(538, 43)
        Me.chkTH8.Name = "chkTH8"
        Me.chkTH8.Size = New System.Drawing.Size(87, 18)
        Me.chkTH8.TabIndex = 12
        Me.chkTH8.Tag = "8"
        Me.chkTH8.Text = "CheckBox10"
        Me.chkTH8.UseVisualStyleBackColor = True
        Me.chkTH8.Visible = False
        '
        'chkTH7
        '
        Me.chkTH7.AutoSize = True
        Me.chkTH7.Location = New System.Drawing.Point(520, 170)
        Me.chkTH7.Name = "chkTH7"
        Me.chkTH7.Size = New System.Drawing.Size(87, 18)
        Me.chkTH7.TabIndex = 8
        Me.chkTH7.Tag = "7"
        Me.chkTH7.Text = "CheckBox17"
        Me.chkTH7.UseVisualStyleBackColor = True
        Me.chkTH7.Visible = False
        '
        'chkTH6
        '
        Me.chkTH6.AutoSize = True
        Me.chkTH6.Location = New System.Drawing.Point(520, 152)
        Me.chkTH6.Name = "chkTH6"
        Me.chkTH6.Size = New System.Drawing.Size(87, 18)
        Me.chkTH6.TabIndex = 7
        Me.chkTH6.Tag = "6"
        Me.chkTH6.Text = "CheckBox16"
        Me.chkTH6.UseVisualStyleBackColor = True
        Me.chkTH6.Visible = False
        '
        'chkTH5
        '
        Me.chkTH5.AutoSize = True
        Me.chkTH5.Location = New System.Drawing.Point(520, 134)
        Me.chkTH5.Name = "chkTH5"
        Me.chkTH5.Size = New System.Drawing.Size(87, 18)
        Me.chkTH5.TabIndex = 6
        Me.chkTH5.Tag = "5"
        Me.chkTH5.Text = "CheckBox15"
        Me.chkTH5.UseVisualStyleBackColor = True
        Me.chkTH5.Visible = False
        '
        'chkTH4
        '
        Me.chkTH4.AutoSize = True
        Me.chkTH4.Location = New System.Drawing.Point(520, 116)
        Me.chkTH4.Name = "chkTH4"
        Me.chkTH4.Size = New System.Drawing.Size(87, 18)
        Me.chkTH4.TabIndex = 5
        Me.chkTH4.Tag = "4"
        Me.chkTH4.Text = "CheckBox14"
        Me.chkTH4.UseVisualStyleBackColor = True
        Me.chkTH4.Visible = False
        '
        'chkTH3
        '
        Me.chkTH3.AutoSize = True
        Me.chkTH3.Location = New System.Drawing.Point(520, 98)
        Me.chkTH3.Name = "chkTH3"
        Me.chkTH3.Size = New System.Drawing.Size(87, 18)
        Me.chkTH3.TabIndex = 4
        Me.chkTH3.Tag = "3"
        Me.chkTH3.Text = "CheckBox13"
        Me.chkTH3.UseVisualStyleBackColor = True
        Me.chkTH3.Visible = False
        '
        'chkTH2
        '
        Me.chkTH2.AutoSize = True
        Me.chkTH2.Location = New System.Drawing.Point(520, 80)
        Me.chkTH2.Name = "chkTH2"
        Me.chkTH2.Size = New System.Drawing.Size(87, 18)
        Me.chkTH2.TabIndex = 3
        Me.chkTH2.Tag = "2"
        Me.chkTH2.Text = "CheckBox12"
        Me.chkTH2.UseVisualStyleBackColor = True
        Me.chkTH2.Visible = False
        '
        'chkTH1
        '
        Me.chkTH1.AutoSize = True
        Me.chkTH1.Location = New System.Drawing.Point(520, 62)
        Me.chkTH1.Name = "chkTH1"
        Me.chkTH1.Size = New System.Drawing.Size(86, 18)
        Me.chkTH1.TabIndex = 2
        Me.chkTH1.Tag = "1"
        Me.chkTH1.Text = "CheckBox11"
        Me.chkTH1.UseVisualStyleBackColor = True
        Me.chkTH1.Visible = False
        '
        'chkTH0
        '
        Me.chkTH0.AutoSize = True
        Me.chkTH0.Location = New System.Drawing.Point(520, 44)
        Me.chkTH0.Name = "chkTH0"
        Me.chkTH0.Size = New System.Drawing.Size(87, 18)
        Me.chkTH0.TabIndex = 1
        Me.chkTH0.Tag = "0"
        Me.chkTH0.Text = "CheckBox10"
        Me.chkTH0.UseVisualStyleBackColor = True
        Me.chkTH0.Visible = False
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.Location = New System.Drawing.Point(38, 27)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(277, 14)
        Me.Label44.TabIndex = 0
        Me.Label44.Tag = "100"
        Me.Label44.Text = "Click on the cell in the grid to tie sensor data to DUT data"
        '
        'ProjInfo
        '
        Me.ProjInfo.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.ProjInfo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.ProjInfo.Controls.Add(Me.GroupBox6)
        Me.ProjInfo.Location = New System.Drawing.Point(4, 18)
        Me.ProjInfo.Name = "ProjInfo"
        Me.ProjInfo.Size = New System.Drawing.Size(676, 223)
        Me.ProjInfo.TabIndex = 7
        Me.ProjInfo.Text = "Project Info"
        Me.ProjInfo.UseVisualStyleBackColor = True
        '
        'GroupBox6
        '
        Me.GroupBox6.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.GroupBox6.Controls.Add(Me.CustName)
        Me.GroupBox6.Controls.Add(Me._Label8_2)
        Me.GroupBox6.Controls.Add(Me.StartDate)
        Me.GroupBox6.Controls.Add(Me.EngName)
        Me.GroupBox6.Controls.Add(Me.PN)
        Me.GroupBox6.Controls.Add(Me.Project)
        Me.GroupBox6.Controls.Add(Me.Spec)
        Me.GroupBox6.Controls.Add(Me._Label8_7)
        Me.GroupBox6.Controls.Add(Me._Label8_6)
        Me.GroupBox6.Controls.Add(Me._Label8_5)
        Me.GroupBox6.Controls.Add(Me._Label8_4)
        Me.GroupBox6.Controls.Add(Me._Label8_3)
        Me.GroupBox6.Location = New System.Drawing.Point(-2, 0)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(680, 225)
        Me.GroupBox6.TabIndex = 43
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Project Info"
        '
        'CustName
        '
        Me.CustName.AcceptsReturn = True
        Me.CustName.BackColor = System.Drawing.SystemColors.Window
        Me.CustName.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.CustName.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CustName.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CustName.Location = New System.Drawing.Point(188, 107)
        Me.CustName.MaxLength = 200
        Me.CustName.Name = "CustName"
        Me.CustName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CustName.Size = New System.Drawing.Size(247, 20)
        Me.CustName.TabIndex = 37
        '
        '_Label8_2
        '
        Me._Label8_2.AutoSize = True
        Me._Label8_2.BackColor = System.Drawing.SystemColors.ScrollBar
        Me._Label8_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label8_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label8_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label8_2.Location = New System.Drawing.Point(71, 113)
        Me._Label8_2.Name = "_Label8_2"
        Me._Label8_2.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me._Label8_2.Size = New System.Drawing.Size(83, 14)
        Me._Label8_2.TabIndex = 41
        Me._Label8_2.Text = "Customer Name"
        '
        'StartDate
        '
        Me.StartDate.AcceptsReturn = True
        Me.StartDate.BackColor = System.Drawing.SystemColors.Window
        Me.StartDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.StartDate.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.StartDate.Enabled = False
        Me.StartDate.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StartDate.ForeColor = System.Drawing.SystemColors.WindowText
        Me.StartDate.Location = New System.Drawing.Point(516, 66)
        Me.StartDate.MaxLength = 0
        Me.StartDate.Name = "StartDate"
        Me.StartDate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartDate.Size = New System.Drawing.Size(89, 20)
        Me.StartDate.TabIndex = 37
        Me.StartDate.TabStop = False
        '
        'EngName
        '
        Me.EngName.AcceptsReturn = True
        Me.EngName.BackColor = System.Drawing.SystemColors.Window
        Me.EngName.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.EngName.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.EngName.ForeColor = System.Drawing.SystemColors.WindowText
        Me.EngName.Location = New System.Drawing.Point(188, 85)
        Me.EngName.MaxLength = 200
        Me.EngName.Name = "EngName"
        Me.EngName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.EngName.Size = New System.Drawing.Size(247, 20)
        Me.EngName.TabIndex = 36
        '
        'PN
        '
        Me.PN.AcceptsReturn = True
        Me.PN.BackColor = System.Drawing.SystemColors.Window
        Me.PN.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.PN.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PN.ForeColor = System.Drawing.SystemColors.WindowText
        Me.PN.Location = New System.Drawing.Point(188, 62)
        Me.PN.MaxLength = 200
        Me.PN.Name = "PN"
        Me.PN.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PN.Size = New System.Drawing.Size(247, 20)
        Me.PN.TabIndex = 35
        '
        'Project
        '
        Me.Project.AcceptsReturn = True
        Me.Project.BackColor = System.Drawing.SystemColors.Window
        Me.Project.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Project.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Project.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Project.Location = New System.Drawing.Point(188, 151)
        Me.Project.MaxLength = 200
        Me.Project.Name = "Project"
        Me.Project.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Project.Size = New System.Drawing.Size(247, 20)
        Me.Project.TabIndex = 39
        '
        'Spec
        '
        Me.Spec.AcceptsReturn = True
        Me.Spec.BackColor = System.Drawing.SystemColors.Window
        Me.Spec.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Spec.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Spec.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Spec.Location = New System.Drawing.Point(188, 129)
        Me.Spec.MaxLength = 200
        Me.Spec.Name = "Spec"
        Me.Spec.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Spec.Size = New System.Drawing.Size(247, 20)
        Me.Spec.TabIndex = 38
        '
        '_Label8_7
        '
        Me._Label8_7.AutoSize = True
        Me._Label8_7.BackColor = System.Drawing.SystemColors.ScrollBar
        Me._Label8_7.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label8_7.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label8_7.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label8_7.Location = New System.Drawing.Point(93, 68)
        Me._Label8_7.Name = "_Label8_7"
        Me._Label8_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label8_7.Size = New System.Drawing.Size(66, 14)
        Me._Label8_7.TabIndex = 31
        Me._Label8_7.Text = "Part Number"
        '
        '_Label8_6
        '
        Me._Label8_6.AutoSize = True
        Me._Label8_6.BackColor = System.Drawing.SystemColors.ScrollBar
        Me._Label8_6.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label8_6.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label8_6.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label8_6.Location = New System.Drawing.Point(455, 68)
        Me._Label8_6.Name = "_Label8_6"
        Me._Label8_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label8_6.Size = New System.Drawing.Size(55, 14)
        Me._Label8_6.TabIndex = 30
        Me._Label8_6.Text = "Start Date"
        '
        '_Label8_5
        '
        Me._Label8_5.AutoSize = True
        Me._Label8_5.BackColor = System.Drawing.SystemColors.ScrollBar
        Me._Label8_5.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label8_5.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label8_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label8_5.Location = New System.Drawing.Point(128, 157)
        Me._Label8_5.Name = "_Label8_5"
        Me._Label8_5.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me._Label8_5.Size = New System.Drawing.Size(40, 14)
        Me._Label8_5.TabIndex = 29
        Me._Label8_5.Text = "Project"
        '
        '_Label8_4
        '
        Me._Label8_4.AutoSize = True
        Me._Label8_4.BackColor = System.Drawing.SystemColors.ScrollBar
        Me._Label8_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label8_4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label8_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label8_4.Location = New System.Drawing.Point(92, 135)
        Me._Label8_4.Name = "_Label8_4"
        Me._Label8_4.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me._Label8_4.Size = New System.Drawing.Size(69, 14)
        Me._Label8_4.TabIndex = 28
        Me._Label8_4.Text = "Specification"
        '
        '_Label8_3
        '
        Me._Label8_3.AutoSize = True
        Me._Label8_3.BackColor = System.Drawing.SystemColors.ScrollBar
        Me._Label8_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label8_3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label8_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label8_3.Location = New System.Drawing.Point(115, 91)
        Me._Label8_3.Name = "_Label8_3"
        Me._Label8_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label8_3.Size = New System.Drawing.Size(49, 14)
        Me._Label8_3.TabIndex = 27
        Me._Label8_3.Text = "Engineer"
        '
        'Reporting
        '
        Me.Reporting.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.Reporting.Controls.Add(Me.GroupBox13)
        Me.Reporting.Location = New System.Drawing.Point(4, 18)
        Me.Reporting.Name = "Reporting"
        Me.Reporting.Size = New System.Drawing.Size(676, 223)
        Me.Reporting.TabIndex = 9
        Me.Reporting.Text = "Reporting"
        Me.Reporting.UseVisualStyleBackColor = True
        '
        'GroupBox13
        '
        Me.GroupBox13.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.GroupBox13.Controls.Add(Me.GroupBox15)
        Me.GroupBox13.Controls.Add(Me.GroupBox14)
        Me.GroupBox13.Controls.Add(Me.DataGridView1)
        Me.GroupBox13.Location = New System.Drawing.Point(-1, 0)
        Me.GroupBox13.Name = "GroupBox13"
        Me.GroupBox13.Size = New System.Drawing.Size(681, 227)
        Me.GroupBox13.TabIndex = 61
        Me.GroupBox13.TabStop = False
        '
        'GroupBox15
        '
        Me.GroupBox15.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.GroupBox15.Controls.Add(Me._TimeUnits_11)
        Me.GroupBox15.Controls.Add(Me.txtRemoteReportPeriod)
        Me.GroupBox15.Controls.Add(Me.Label35)
        Me.GroupBox15.Controls.Add(Me.btnAddRemoteAddress)
        Me.GroupBox15.Location = New System.Drawing.Point(45, 121)
        Me.GroupBox15.Name = "GroupBox15"
        Me.GroupBox15.Size = New System.Drawing.Size(183, 69)
        Me.GroupBox15.TabIndex = 6
        Me.GroupBox15.TabStop = False
        Me.GroupBox15.Text = "Remote Address Setup"
        '
        '_TimeUnits_11
        '
        Me._TimeUnits_11.AutoSize = True
        Me._TimeUnits_11.BackColor = System.Drawing.SystemColors.ScrollBar
        Me._TimeUnits_11.Location = New System.Drawing.Point(141, 46)
        Me._TimeUnits_11.Name = "_TimeUnits_11"
        Me._TimeUnits_11.Size = New System.Drawing.Size(29, 14)
        Me._TimeUnits_11.TabIndex = 6
        Me._TimeUnits_11.Text = "mins"
        '
        'txtRemoteReportPeriod
        '
        Me.txtRemoteReportPeriod.Location = New System.Drawing.Point(100, 42)
        Me.txtRemoteReportPeriod.Name = "txtRemoteReportPeriod"
        Me.txtRemoteReportPeriod.Size = New System.Drawing.Size(38, 20)
        Me.txtRemoteReportPeriod.TabIndex = 5
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.Label35.Location = New System.Drawing.Point(6, 46)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(72, 14)
        Me.Label35.TabIndex = 4
        Me.Label35.Text = "Update Every"
        '
        'btnAddRemoteAddress
        '
        Me.btnAddRemoteAddress.Location = New System.Drawing.Point(9, 18)
        Me.btnAddRemoteAddress.Name = "btnAddRemoteAddress"
        Me.btnAddRemoteAddress.Size = New System.Drawing.Size(168, 24)
        Me.btnAddRemoteAddress.TabIndex = 3
        Me.btnAddRemoteAddress.Text = "Add Remote Address"
        Me.btnAddRemoteAddress.UseVisualStyleBackColor = True
        '
        'GroupBox14
        '
        Me.GroupBox14.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.GroupBox14.Controls.Add(Me._TimeUnits_10)
        Me.GroupBox14.Controls.Add(Me.txtEmailPeriod)
        Me.GroupBox14.Controls.Add(Me.Label49)
        Me.GroupBox14.Controls.Add(Me.chkEmailonFailure)
        Me.GroupBox14.Controls.Add(Me.btnAddEmail)
        Me.GroupBox14.Location = New System.Drawing.Point(45, 28)
        Me.GroupBox14.Name = "GroupBox14"
        Me.GroupBox14.Size = New System.Drawing.Size(183, 92)
        Me.GroupBox14.TabIndex = 5
        Me.GroupBox14.TabStop = False
        Me.GroupBox14.Text = "Email Setup"
        '
        '_TimeUnits_10
        '
        Me._TimeUnits_10.AutoSize = True
        Me._TimeUnits_10.BackColor = System.Drawing.SystemColors.ScrollBar
        Me._TimeUnits_10.Location = New System.Drawing.Point(140, 46)
        Me._TimeUnits_10.Name = "_TimeUnits_10"
        Me._TimeUnits_10.Size = New System.Drawing.Size(29, 14)
        Me._TimeUnits_10.TabIndex = 10
        Me._TimeUnits_10.Text = "mins"
        '
        'txtEmailPeriod
        '
        Me.txtEmailPeriod.Location = New System.Drawing.Point(99, 42)
        Me.txtEmailPeriod.Name = "txtEmailPeriod"
        Me.txtEmailPeriod.Size = New System.Drawing.Size(38, 20)
        Me.txtEmailPeriod.TabIndex = 9
        '
        'Label49
        '
        Me.Label49.AutoSize = True
        Me.Label49.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.Label49.Location = New System.Drawing.Point(8, 46)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(70, 14)
        Me.Label49.TabIndex = 8
        Me.Label49.Text = "Report Every"
        '
        'chkEmailonFailure
        '
        Me.chkEmailonFailure.AutoSize = True
        Me.chkEmailonFailure.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.chkEmailonFailure.Location = New System.Drawing.Point(16, 64)
        Me.chkEmailonFailure.Name = "chkEmailonFailure"
        Me.chkEmailonFailure.Size = New System.Drawing.Size(100, 18)
        Me.chkEmailonFailure.TabIndex = 7
        Me.chkEmailonFailure.Text = "Email on Failure"
        Me.chkEmailonFailure.UseVisualStyleBackColor = False
        '
        'btnAddEmail
        '
        Me.btnAddEmail.Location = New System.Drawing.Point(10, 18)
        Me.btnAddEmail.Name = "btnAddEmail"
        Me.btnAddEmail.Size = New System.Drawing.Size(168, 23)
        Me.btnAddEmail.TabIndex = 5
        Me.btnAddEmail.Text = "Add Email Address"
        Me.btnAddEmail.UseVisualStyleBackColor = True
        '
        'DataGridView1
        '
        Me.DataGridView1.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.ColumnHeader
        Me.DataGridView1.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.DisplayedHeaders
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ReportAddress})
        Me.DataGridView1.Location = New System.Drawing.Point(234, 39)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.RowTemplate.Height = 24
        Me.DataGridView1.Size = New System.Drawing.Size(364, 137)
        Me.DataGridView1.TabIndex = 0
        '
        'ReportAddress
        '
        Me.ReportAddress.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader
        Me.ReportAddress.HeaderText = resources.GetString("ReportAddress.HeaderText")
        Me.ReportAddress.MaxInputLength = 255
        Me.ReportAddress.Name = "ReportAddress"
        Me.ReportAddress.Width = 685
        '
        'SSP_2
        '
        Me.SSP_2.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.SSP_2.Controls.Add(Me.Label66)
        Me.SSP_2.Controls.Add(Me.Label67)
        Me.SSP_2.Controls.Add(Me.Label65)
        Me.SSP_2.Controls.Add(Me.txtMms)
        Me.SSP_2.Location = New System.Drawing.Point(4, 18)
        Me.SSP_2.Name = "SSP_2"
        Me.SSP_2.Padding = New System.Windows.Forms.Padding(3)
        Me.SSP_2.Size = New System.Drawing.Size(676, 223)
        Me.SSP_2.TabIndex = 12
        Me.SSP_2.Text = "SSP-2"
        '
        'Label66
        '
        Me.Label66.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label66.Location = New System.Drawing.Point(46, 86)
        Me.Label66.Name = "Label66"
        Me.Label66.Size = New System.Drawing.Size(331, 46)
        Me.Label66.TabIndex = 166
        Me.Label66.Text = "If a positive value is entered for mms (driver mass + air load), the BL product a" & _
            "nd Kms will be calculated."
        '
        'Label67
        '
        Me.Label67.AutoSize = True
        Me.Label67.Location = New System.Drawing.Point(129, 43)
        Me.Label67.Name = "Label67"
        Me.Label67.Size = New System.Drawing.Size(13, 14)
        Me.Label67.TabIndex = 165
        Me.Label67.Text = "g"
        '
        'Label65
        '
        Me.Label65.AutoSize = True
        Me.Label65.Location = New System.Drawing.Point(46, 43)
        Me.Label65.Name = "Label65"
        Me.Label65.Size = New System.Drawing.Size(29, 14)
        Me.Label65.TabIndex = 163
        Me.Label65.Text = "Mms"
        '
        'txtMms
        '
        Me.txtMms.Location = New System.Drawing.Point(78, 40)
        Me.txtMms.Name = "txtMms"
        Me.txtMms.Size = New System.Drawing.Size(45, 20)
        Me.txtMms.TabIndex = 162
        '
        '_Label6_0
        '
        Me._Label6_0.BackColor = System.Drawing.SystemColors.ScrollBar
        Me._Label6_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label6_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label6_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label6_0.Location = New System.Drawing.Point(38, 18)
        Me._Label6_0.Name = "_Label6_0"
        Me._Label6_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label6_0.Size = New System.Drawing.Size(75, 13)
        Me._Label6_0.TabIndex = 145
        Me._Label6_0.Text = "Time Units"
        Me._Label6_0.Visible = False
        '
        '_Label6_1
        '
        Me._Label6_1.BackColor = System.Drawing.SystemColors.ScrollBar
        Me._Label6_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label6_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label6_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label6_1.Location = New System.Drawing.Point(239, 18)
        Me._Label6_1.Name = "_Label6_1"
        Me._Label6_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label6_1.Size = New System.Drawing.Size(83, 17)
        Me._Label6_1.TabIndex = 147
        Me._Label6_1.Text = "Power Units"
        Me._Label6_1.Visible = False
        '
        'Frame2
        '
        Me.Frame2.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.Frame2.Controls.Add(Me.Button3)
        Me.Frame2.Controls.Add(Me._Command1_4)
        Me.Frame2.Controls.Add(Me._Command1_1)
        Me.Frame2.Controls.Add(Me._Command1_3)
        Me.Frame2.Controls.Add(Me._Command1_2)
        Me.Frame2.Controls.Add(Me.cmbBlockName)
        Me.Frame2.Controls.Add(Me.cmdDelBlock)
        Me.Frame2.Controls.Add(Me.cmdEditBlock)
        Me.Frame2.Controls.Add(Me.Label1)
        Me.Frame2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame2.Location = New System.Drawing.Point(12, 21)
        Me.Frame2.Name = "Frame2"
        Me.Frame2.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame2.Size = New System.Drawing.Size(693, 65)
        Me.Frame2.TabIndex = 0
        Me.Frame2.TabStop = False
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(480, 14)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(73, 22)
        Me.Button3.TabIndex = 44
        Me.Button3.Text = "Comments"
        Me.Button3.UseVisualStyleBackColor = True
        '
        '_Command1_4
        '
        Me._Command1_4.BackColor = System.Drawing.SystemColors.Control
        Me._Command1_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._Command1_4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Command1_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Command1.SetIndex(Me._Command1_4, CType(4, Short))
        Me._Command1_4.Location = New System.Drawing.Point(480, 38)
        Me._Command1_4.Name = "_Command1_4"
        Me._Command1_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Command1_4.Size = New System.Drawing.Size(73, 21)
        Me._Command1_4.TabIndex = 43
        Me._Command1_4.Text = "Load Setup"
        Me._Command1_4.UseVisualStyleBackColor = False
        '
        '_Command1_1
        '
        Me._Command1_1.BackColor = System.Drawing.SystemColors.Control
        Me._Command1_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._Command1_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Command1_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Command1.SetIndex(Me._Command1_1, CType(1, Short))
        Me._Command1_1.Location = New System.Drawing.Point(586, 24)
        Me._Command1_1.Name = "_Command1_1"
        Me._Command1_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Command1_1.Size = New System.Drawing.Size(73, 21)
        Me._Command1_1.TabIndex = 23
        Me._Command1_1.Text = "Pause"
        Me._Command1_1.UseVisualStyleBackColor = False
        Me._Command1_1.Visible = False
        '
        '_Command1_3
        '
        Me._Command1_3.BackColor = System.Drawing.SystemColors.Control
        Me._Command1_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._Command1_3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Command1_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Command1.SetIndex(Me._Command1_3, CType(3, Short))
        Me._Command1_3.Location = New System.Drawing.Point(400, 38)
        Me._Command1_3.Name = "_Command1_3"
        Me._Command1_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Command1_3.Size = New System.Drawing.Size(73, 21)
        Me._Command1_3.TabIndex = 6
        Me._Command1_3.Text = "Save Block"
        Me._Command1_3.UseVisualStyleBackColor = False
        '
        '_Command1_2
        '
        Me._Command1_2.BackColor = System.Drawing.SystemColors.Control
        Me._Command1_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._Command1_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Command1_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Command1.SetIndex(Me._Command1_2, CType(2, Short))
        Me._Command1_2.Location = New System.Drawing.Point(320, 14)
        Me._Command1_2.Name = "_Command1_2"
        Me._Command1_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Command1_2.Size = New System.Drawing.Size(73, 21)
        Me._Command1_2.TabIndex = 5
        Me._Command1_2.Text = "New"
        Me._Command1_2.UseVisualStyleBackColor = False
        '
        'cmbBlockName
        '
        Me.cmbBlockName.BackColor = System.Drawing.SystemColors.Window
        Me.cmbBlockName.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbBlockName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBlockName.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbBlockName.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbBlockName.Location = New System.Drawing.Point(120, 24)
        Me.cmbBlockName.Name = "cmbBlockName"
        Me.cmbBlockName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbBlockName.Size = New System.Drawing.Size(177, 22)
        Me.cmbBlockName.TabIndex = 3
        '
        'cmdDelBlock
        '
        Me.cmdDelBlock.BackColor = System.Drawing.SystemColors.Control
        Me.cmdDelBlock.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdDelBlock.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDelBlock.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdDelBlock.Location = New System.Drawing.Point(320, 38)
        Me.cmdDelBlock.Name = "cmdDelBlock"
        Me.cmdDelBlock.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdDelBlock.Size = New System.Drawing.Size(73, 21)
        Me.cmdDelBlock.TabIndex = 2
        Me.cmdDelBlock.Text = "Remove"
        Me.cmdDelBlock.UseVisualStyleBackColor = False
        '
        'cmdEditBlock
        '
        Me.cmdEditBlock.BackColor = System.Drawing.SystemColors.Control
        Me.cmdEditBlock.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdEditBlock.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdEditBlock.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdEditBlock.Location = New System.Drawing.Point(400, 14)
        Me.cmdEditBlock.Name = "cmdEditBlock"
        Me.cmdEditBlock.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdEditBlock.Size = New System.Drawing.Size(73, 21)
        Me.cmdEditBlock.TabIndex = 1
        Me.cmdEditBlock.Text = "Edit"
        Me.cmdEditBlock.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(48, 28)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(65, 21)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Block Name"
        '
        '_Frame1_0
        '
        Me._Frame1_0.BackColor = System.Drawing.SystemColors.Control
        Me._Frame1_0.Controls.Add(Me._Fsa_0)
        Me._Frame1_0.Controls.Add(Me._Fsa_1)
        Me._Frame1_0.Controls.Add(Me._Label4_3)
        Me._Frame1_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Frame1_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame1.SetIndex(Me._Frame1_0, CType(0, Short))
        Me._Frame1_0.Location = New System.Drawing.Point(17, 52)
        Me._Frame1_0.Name = "_Frame1_0"
        Me._Frame1_0.Padding = New System.Windows.Forms.Padding(0)
        Me._Frame1_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Frame1_0.Size = New System.Drawing.Size(140, 18)
        Me._Frame1_0.TabIndex = 39
        Me._Frame1_0.TabStop = False
        Me._Frame1_0.Text = "0"
        Me._Frame1_0.Visible = False
        '
        '_Fsa_0
        '
        Me._Fsa_0.AcceptsReturn = True
        Me._Fsa_0.BackColor = System.Drawing.SystemColors.Window
        Me._Fsa_0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._Fsa_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Fsa_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Fsa.SetIndex(Me._Fsa_0, CType(0, Short))
        Me._Fsa_0.Location = New System.Drawing.Point(24, 24)
        Me._Fsa_0.MaxLength = 0
        Me._Fsa_0.Name = "_Fsa_0"
        Me._Fsa_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Fsa_0.Size = New System.Drawing.Size(57, 20)
        Me._Fsa_0.TabIndex = 41
        '
        '_Fsa_1
        '
        Me._Fsa_1.AcceptsReturn = True
        Me._Fsa_1.BackColor = System.Drawing.SystemColors.Window
        Me._Fsa_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me._Fsa_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Fsa_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Fsa.SetIndex(Me._Fsa_1, CType(1, Short))
        Me._Fsa_1.Location = New System.Drawing.Point(128, 24)
        Me._Fsa_1.MaxLength = 0
        Me._Fsa_1.Name = "_Fsa_1"
    End Sub

End Class
