Partial Friend Class PTBlock
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart5()
		Me._Fsa_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Fsa_1.Size = New System.Drawing.Size(41, 20)
		Me._Fsa_1.TabIndex = 40
		Me._Fsa_1.Visible = False
		Me._Label4_3.BackColor = System.Drawing.SystemColors.Control
		Me._Label4_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label4_3.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Label4_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label4.SetIndex(Me._Label4_3, CType(3, Short))
		Me._Label4_3.Location = New System.Drawing.Point(88, 28)
		Me._Label4_3.Name = "_Label4_3"
		Me._Label4_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Label4_3.Size = New System.Drawing.Size(17, 17)
		Me._Label4_3.TabIndex = 42
		Me._Label4_3.Text = "Hz"
		Me.TabPage4.Location = New System.Drawing.Point(0, 0)
		Me.TabPage4.Name = "TabPage4"
		Me.TabPage4.Size = New System.Drawing.Size(200, 100)
		Me.TabPage4.TabIndex = 0
		Me.TabPage4.Text = "Project Info"
		Me.TabPage4.UseVisualStyleBackColor = True
		Me.GroupBox20.BackColor = System.Drawing.SystemColors.ScrollBar
		Me.GroupBox20.Controls.Add(Me.btnManualKill)
		Me.GroupBox20.Controls.Add(Me._Frame11_2)
		Me.GroupBox20.Controls.Add(Me._Frame11_1)
		Me.GroupBox20.Controls.Add(Me._Frame11_0)
		Me.GroupBox20.Location = New System.Drawing.Point(14, 91)
		Me.GroupBox20.Name = "GroupBox20"
		Me.GroupBox20.Size = New System.Drawing.Size(691, 274)
		Me.GroupBox20.TabIndex = 42
		Me.GroupBox20.TabStop = False
		Me.GroupBox20.Text = "Select DUT Channels for testing"
		Me.btnManualKill.Location = New System.Drawing.Point(238, 243)
		Me.btnManualKill.Name = "btnManualKill"
		Me.btnManualKill.Size = New System.Drawing.Size(181, 22)
		Me.btnManualKill.TabIndex = 70
		Me.btnManualKill.Text = "Stop Channel In Progress"
		Me.btnManualKill.UseVisualStyleBackColor = True
		Me._Frame11_2.BackColor = System.Drawing.SystemColors.ScrollBar
		Me._Frame11_2.Controls.Add(Me.btnSelClear9to16)
		Me._Frame11_2.Controls.Add(Me.PictureBox5)
		Me._Frame11_2.Controls.Add(Me.PictureBox6)
		Me._Frame11_2.Controls.Add(Me.PictureBox7)
		Me._Frame11_2.Controls.Add(Me.PictureBox8)
		Me._Frame11_2.Controls.Add(Me._Check1_15)
		Me._Frame11_2.Controls.Add(Me._Check1_14)
		Me._Frame11_2.Controls.Add(Me._Check1_13)
		Me._Frame11_2.Controls.Add(Me._Check1_12)
		Me._Frame11_2.Controls.Add(Me._Check1_11)
		Me._Frame11_2.Controls.Add(Me._Check1_10)
		Me._Frame11_2.Controls.Add(Me._Check1_9)
		Me._Frame11_2.Controls.Add(Me._Check1_8)
		Me._Frame11_2.Controls.Add(Me._SpkrID_8)
		Me._Frame11_2.Controls.Add(Me._SpkrID_9)
		Me._Frame11_2.Controls.Add(Me._SpkrID_10)
		Me._Frame11_2.Controls.Add(Me._SpkrID_11)
		Me._Frame11_2.Controls.Add(Me._SpkrID_12)
		Me._Frame11_2.Controls.Add(Me._SpkrID_13)
		Me._Frame11_2.Controls.Add(Me._SpkrID_14)
		Me._Frame11_2.Controls.Add(Me._SpkrID_15)
		Me._Frame11_2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Frame11_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me._Frame11_2.Location = New System.Drawing.Point(228, 11)
		Me._Frame11_2.Name = "_Frame11_2"
		Me._Frame11_2.Padding = New System.Windows.Forms.Padding(0)
		Me._Frame11_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Frame11_2.Size = New System.Drawing.Size(228, 221)
		Me._Frame11_2.TabIndex = 69
		Me._Frame11_2.TabStop = False
		Me.btnSelClear9to16.Font = New System.Drawing.Font("Arial", 6.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.btnSelClear9to16.Location = New System.Drawing.Point(35, 200)
		Me.btnSelClear9to16.Name = "btnSelClear9to16"
		Me.btnSelClear9to16.Size = New System.Drawing.Size(64, 17)
		Me.btnSelClear9to16.TabIndex = 111
		Me.btnSelClear9to16.Text = "Select All"
		Me.btnSelClear9to16.UseVisualStyleBackColor = True
		Me.PictureBox5.BackColor = System.Drawing.SystemColors.ScrollBar
		Me.PictureBox5.Location = New System.Drawing.Point(17, 173)
		Me.PictureBox5.Name = "PictureBox5"
		Me.PictureBox5.Size = New System.Drawing.Size(3, 11)
		Me.PictureBox5.TabIndex = 103
		Me.PictureBox5.TabStop = False
		Me.PictureBox6.BackColor = System.Drawing.SystemColors.ScrollBar
		Me.PictureBox6.Location = New System.Drawing.Point(17, 125)
		Me.PictureBox6.Name = "PictureBox6"
		Me.PictureBox6.Size = New System.Drawing.Size(3, 11)
		Me.PictureBox6.TabIndex = 102
		Me.PictureBox6.TabStop = False
		Me.PictureBox7.BackColor = System.Drawing.SystemColors.ScrollBar
		Me.PictureBox7.Location = New System.Drawing.Point(17, 76)
		Me.PictureBox7.Name = "PictureBox7"
		Me.PictureBox7.Size = New System.Drawing.Size(3, 13)
		Me.PictureBox7.TabIndex = 101
		Me.PictureBox7.TabStop = False
		Me.PictureBox8.BackColor = System.Drawing.SystemColors.ScrollBar
		Me.PictureBox8.Location = New System.Drawing.Point(17, 27)
		Me.PictureBox8.Name = "PictureBox8"
		Me.PictureBox8.Size = New System.Drawing.Size(3, 13)
		Me.PictureBox8.TabIndex = 100
		Me.PictureBox8.TabStop = False
		Me._Check1_15.BackColor = System.Drawing.SystemColors.ScrollBar
		Me._Check1_15.Cursor = System.Windows.Forms.Cursors.Default
		Me._Check1_15.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Check1_15.ForeColor = System.Drawing.SystemColors.ControlText
		Me._Check1_15.Location = New System.Drawing.Point(12, 181)
		Me._Check1_15.Name = "_Check1_15"
		Me._Check1_15.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Check1_15.Size = New System.Drawing.Size(87, 21)
		Me._Check1_15.TabIndex = 95
		Me._Check1_15.Text = "Channel 16"
		Me._Check1_15.UseVisualStyleBackColor = False
		Me._Check1_14.BackColor = System.Drawing.SystemColors.ScrollBar
		Me._Check1_14.Cursor = System.Windows.Forms.Cursors.Default
		Me._Check1_14.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Check1_14.ForeColor = System.Drawing.SystemColors.ControlText
		Me._Check1_14.Location = New System.Drawing.Point(12, 157)
		Me._Check1_14.Name = "_Check1_14"
		Me._Check1_14.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Check1_14.Size = New System.Drawing.Size(87, 21)
		Me._Check1_14.TabIndex = 94
		Me._Check1_14.Text = "Channel 15"
		Me._Check1_14.UseVisualStyleBackColor = False
		Me._Check1_13.BackColor = System.Drawing.SystemColors.ScrollBar
		Me._Check1_13.Cursor = System.Windows.Forms.Cursors.Default
		Me._Check1_13.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Check1_13.ForeColor = System.Drawing.SystemColors.ControlText
		Me._Check1_13.Location = New System.Drawing.Point(12, 133)
		Me._Check1_13.Name = "_Check1_13"
		Me._Check1_13.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Check1_13.Size = New System.Drawing.Size(87, 21)
		Me._Check1_13.TabIndex = 93
		Me._Check1_13.Text = "Channel 14"
		Me._Check1_13.UseVisualStyleBackColor = False
		Me._Check1_12.BackColor = System.Drawing.SystemColors.ScrollBar
		Me._Check1_12.Cursor = System.Windows.Forms.Cursors.Default
		Me._Check1_12.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Check1_12.ForeColor = System.Drawing.SystemColors.ControlText
		Me._Check1_12.Location = New System.Drawing.Point(12, 109)
		Me._Check1_12.Name = "_Check1_12"
		Me._Check1_12.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Check1_12.Size = New System.Drawing.Size(87, 21)
		Me._Check1_12.TabIndex = 92
		Me._Check1_12.Text = "Channel 13"
		Me._Check1_12.UseVisualStyleBackColor = False
		Me._Check1_11.BackColor = System.Drawing.SystemColors.ScrollBar
		Me._Check1_11.Cursor = System.Windows.Forms.Cursors.Default
		Me._Check1_11.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Check1_11.ForeColor = System.Drawing.SystemColors.ControlText
		Me._Check1_11.Location = New System.Drawing.Point(12, 85)
		Me._Check1_11.Name = "_Check1_11"
		Me._Check1_11.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Check1_11.Size = New System.Drawing.Size(87, 21)
		Me._Check1_11.TabIndex = 91
		Me._Check1_11.Text = "Channel 12"
		Me._Check1_11.UseVisualStyleBackColor = False
		Me._Check1_10.BackColor = System.Drawing.SystemColors.ScrollBar
		Me._Check1_10.Cursor = System.Windows.Forms.Cursors.Default
		Me._Check1_10.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Check1_10.ForeColor = System.Drawing.SystemColors.ControlText
		Me._Check1_10.Location = New System.Drawing.Point(12, 61)
		Me._Check1_10.Name = "_Check1_10"
		Me._Check1_10.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Check1_10.Size = New System.Drawing.Size(87, 21)
		Me._Check1_10.TabIndex = 90
		Me._Check1_10.Text = "Channel 11"
		Me._Check1_10.UseVisualStyleBackColor = False
		Me._Check1_9.BackColor = System.Drawing.SystemColors.ScrollBar
		Me._Check1_9.Cursor = System.Windows.Forms.Cursors.Default
		Me._Check1_9.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Check1_9.ForeColor = System.Drawing.SystemColors.ControlText
		Me._Check1_9.Location = New System.Drawing.Point(12, 37)
		Me._Check1_9.Name = "_Check1_9"
		Me._Check1_9.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Check1_9.Size = New System.Drawing.Size(87, 21)
		Me._Check1_9.TabIndex = 89
		Me._Check1_9.Text = "Channel 10"
		Me._Check1_9.UseVisualStyleBackColor = False
		Me._Check1_8.BackColor = System.Drawing.SystemColors.ScrollBar
		Me._Check1_8.Cursor = System.Windows.Forms.Cursors.Default
		Me._Check1_8.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Check1_8.ForeColor = System.Drawing.SystemColors.ControlText
		Me._Check1_8.Location = New System.Drawing.Point(12, 12)
		Me._Check1_8.Name = "_Check1_8"
		Me._Check1_8.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Check1_8.Size = New System.Drawing.Size(87, 21)
		Me._Check1_8.TabIndex = 88
		Me._Check1_8.Text = "Channel 9"
		Me._Check1_8.UseVisualStyleBackColor = False
		Me._SpkrID_8.AcceptsReturn = True
		Me._SpkrID_8.BackColor = System.Drawing.SystemColors.Window
		Me._SpkrID_8.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._SpkrID_8.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._SpkrID_8.ForeColor = System.Drawing.SystemColors.WindowText
		Me._SpkrID_8.Location = New System.Drawing.Point(105, 16)
		Me._SpkrID_8.MaxLength = 16
		Me._SpkrID_8.Name = "_SpkrID_8"
		Me._SpkrID_8.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._SpkrID_8.Size = New System.Drawing.Size(109, 20)
		Me._SpkrID_8.TabIndex = 103
		Me._SpkrID_9.AcceptsReturn = True
		Me._SpkrID_9.BackColor = System.Drawing.SystemColors.Window
		Me._SpkrID_9.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._SpkrID_9.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._SpkrID_9.ForeColor = System.Drawing.SystemColors.WindowText
		Me._SpkrID_9.Location = New System.Drawing.Point(105, 40)
		Me._SpkrID_9.MaxLength = 16
		Me._SpkrID_9.Name = "_SpkrID_9"
		Me._SpkrID_9.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._SpkrID_9.Size = New System.Drawing.Size(109, 20)
		Me._SpkrID_9.TabIndex = 104
		Me._SpkrID_10.AcceptsReturn = True
		Me._SpkrID_10.BackColor = System.Drawing.SystemColors.Window
		Me._SpkrID_10.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._SpkrID_10.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._SpkrID_10.ForeColor = System.Drawing.SystemColors.WindowText
		Me._SpkrID_10.Location = New System.Drawing.Point(105, 64)
		Me._SpkrID_10.MaxLength = 16
		Me._SpkrID_10.Name = "_SpkrID_10"
		Me._SpkrID_10.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._SpkrID_10.Size = New System.Drawing.Size(109, 20)
		Me._SpkrID_10.TabIndex = 105
		Me._SpkrID_11.AcceptsReturn = True
		Me._SpkrID_11.BackColor = System.Drawing.SystemColors.Window
		Me._SpkrID_11.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._SpkrID_11.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._SpkrID_11.ForeColor = System.Drawing.SystemColors.WindowText
		Me._SpkrID_11.Location = New System.Drawing.Point(105, 88)
		Me._SpkrID_11.MaxLength = 16
		Me._SpkrID_11.Name = "_SpkrID_11"
		Me._SpkrID_11.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._SpkrID_11.Size = New System.Drawing.Size(109, 20)
		Me._SpkrID_11.TabIndex = 106
		Me._SpkrID_12.AcceptsReturn = True
		Me._SpkrID_12.BackColor = System.Drawing.SystemColors.Window
		Me._SpkrID_12.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._SpkrID_12.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._SpkrID_12.ForeColor = System.Drawing.SystemColors.WindowText
		Me._SpkrID_12.Location = New System.Drawing.Point(105, 112)
		Me._SpkrID_12.MaxLength = 16
		Me._SpkrID_12.Name = "_SpkrID_12"
		Me._SpkrID_12.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._SpkrID_12.Size = New System.Drawing.Size(109, 20)
		Me._SpkrID_12.TabIndex = 106
		Me._SpkrID_13.AcceptsReturn = True
		Me._SpkrID_13.BackColor = System.Drawing.SystemColors.Window
		Me._SpkrID_13.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._SpkrID_13.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._SpkrID_13.ForeColor = System.Drawing.SystemColors.WindowText
		Me._SpkrID_13.Location = New System.Drawing.Point(105, 136)
		Me._SpkrID_13.MaxLength = 16
		Me._SpkrID_13.Name = "_SpkrID_13"
		Me._SpkrID_13.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._SpkrID_13.Size = New System.Drawing.Size(109, 20)
		Me._SpkrID_13.TabIndex = 108
		Me._SpkrID_14.AcceptsReturn = True
		Me._SpkrID_14.BackColor = System.Drawing.SystemColors.Window
		Me._SpkrID_14.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._SpkrID_14.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._SpkrID_14.ForeColor = System.Drawing.SystemColors.WindowText
		Me._SpkrID_14.Location = New System.Drawing.Point(105, 160)
		Me._SpkrID_14.MaxLength = 16
		Me._SpkrID_14.Name = "_SpkrID_14"
		Me._SpkrID_14.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._SpkrID_14.Size = New System.Drawing.Size(109, 20)
		Me._SpkrID_14.TabIndex = 109
		Me._SpkrID_15.AcceptsReturn = True
		Me._SpkrID_15.BackColor = System.Drawing.SystemColors.Window
		Me._SpkrID_15.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._SpkrID_15.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._SpkrID_15.ForeColor = System.Drawing.SystemColors.WindowText
		Me._SpkrID_15.Location = New System.Drawing.Point(105, 184)
		Me._SpkrID_15.MaxLength = 16
		Me._SpkrID_15.Name = "_SpkrID_15"
		Me._SpkrID_15.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._SpkrID_15.Size = New System.Drawing.Size(109, 20)
		Me._SpkrID_15.TabIndex = 110
		Me._Frame11_1.BackColor = System.Drawing.SystemColors.ScrollBar
		Me._Frame11_1.Controls.Add(Me.btnSelClear17to24)
		Me._Frame11_1.Controls.Add(Me.PictureBox9)
		Me._Frame11_1.Controls.Add(Me.PictureBox10)
		Me._Frame11_1.Controls.Add(Me.PictureBox11)
		Me._Frame11_1.Controls.Add(Me.PictureBox12)
		Me._Frame11_1.Controls.Add(Me._Check1_23)
		Me._Frame11_1.Controls.Add(Me._Check1_22)
		Me._Frame11_1.Controls.Add(Me._Check1_21)
		Me._Frame11_1.Controls.Add(Me._Check1_20)
		Me._Frame11_1.Controls.Add(Me._Check1_19)
		Me._Frame11_1.Controls.Add(Me._Check1_18)
		Me._Frame11_1.Controls.Add(Me._Check1_17)
		Me._Frame11_1.Controls.Add(Me.TextBox22)
		Me._Frame11_1.Controls.Add(Me._Check1_16)
		Me._Frame11_1.Controls.Add(Me.TextBox21)
		Me._Frame11_1.Controls.Add(Me._SpkrID_16)
		Me._Frame11_1.Controls.Add(Me.TextBox20)
		Me._Frame11_1.Controls.Add(Me._SpkrID_17)
		Me._Frame11_1.Controls.Add(Me.TextBox19)
		Me._Frame11_1.Controls.Add(Me._SpkrID_18)
		Me._Frame11_1.Controls.Add(Me.TextBox18)
		Me._Frame11_1.Controls.Add(Me._SpkrID_19)
		Me._Frame11_1.Controls.Add(Me.TextBox17)
		Me._Frame11_1.Controls.Add(Me._SpkrID_20)
		Me._Frame11_1.Controls.Add(Me.TextBox16)
		Me._Frame11_1.Controls.Add(Me._SpkrID_21)
		Me._Frame11_1.Controls.Add(Me.TextBox15)
		Me._Frame11_1.Controls.Add(Me._SpkrID_22)
		Me._Frame11_1.Controls.Add(Me._SpkrID_23)
		Me._Frame11_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Frame11_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me._Frame11_1.Location = New System.Drawing.Point(459, 11)
		Me._Frame11_1.Name = "_Frame11_1"
		Me._Frame11_1.Padding = New System.Windows.Forms.Padding(0)
		Me._Frame11_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Frame11_1.Size = New System.Drawing.Size(228, 221)
		Me._Frame11_1.TabIndex = 68
		Me._Frame11_1.TabStop = False
		Me.btnSelClear17to24.Font = New System.Drawing.Font("Arial", 6.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.btnSelClear17to24.Location = New System.Drawing.Point(30, 200)
		Me.btnSelClear17to24.Name = "btnSelClear17to24"
		Me.btnSelClear17to24.Size = New System.Drawing.Size(64, 17)
		Me.btnSelClear17to24.TabIndex = 119
		Me.btnSelClear17to24.Text = "Select All"
		Me.btnSelClear17to24.UseVisualStyleBackColor = True
		Me.PictureBox9.BackColor = System.Drawing.SystemColors.ScrollBar
		Me.PictureBox9.Location = New System.Drawing.Point(16, 173)
		Me.PictureBox9.Name = "PictureBox9"
		Me.PictureBox9.Size = New System.Drawing.Size(3, 11)
		Me.PictureBox9.TabIndex = 115
		Me.PictureBox9.TabStop = False
		Me.PictureBox10.BackColor = System.Drawing.SystemColors.ScrollBar
		Me.PictureBox10.Location = New System.Drawing.Point(16, 125)
		Me.PictureBox10.Name = "PictureBox10"
		Me.PictureBox10.Size = New System.Drawing.Size(3, 11)
		Me.PictureBox10.TabIndex = 114
		Me.PictureBox10.TabStop = False
		Me.PictureBox11.BackColor = System.Drawing.SystemColors.ScrollBar
		Me.PictureBox11.Location = New System.Drawing.Point(16, 76)
		Me.PictureBox11.Name = "PictureBox11"
		Me.PictureBox11.Size = New System.Drawing.Size(3, 13)
		Me.PictureBox11.TabIndex = 113
		Me.PictureBox11.TabStop = False
		Me.PictureBox12.BackColor = System.Drawing.SystemColors.ScrollBar
		Me.PictureBox12.Location = New System.Drawing.Point(16, 27)
		Me.PictureBox12.Name = "PictureBox12"
		Me.PictureBox12.Size = New System.Drawing.Size(3, 13)
		Me.PictureBox12.TabIndex = 112
		Me.PictureBox12.TabStop = False
		Me._Check1_23.BackColor = System.Drawing.SystemColors.ScrollBar
		Me._Check1_23.Cursor = System.Windows.Forms.Cursors.Default
		Me._Check1_23.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Check1_23.ForeColor = System.Drawing.SystemColors.ControlText
		Me._Check1_23.Location = New System.Drawing.Point(11, 181)
		Me._Check1_23.Name = "_Check1_23"
		Me._Check1_23.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Check1_23.Size = New System.Drawing.Size(89, 21)
		Me._Check1_23.TabIndex = 111
		Me._Check1_23.Text = "Channel 24"
		Me._Check1_23.UseVisualStyleBackColor = False
		Me._Check1_22.BackColor = System.Drawing.SystemColors.ScrollBar
		Me._Check1_22.Cursor = System.Windows.Forms.Cursors.Default
		Me._Check1_22.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Check1_22.ForeColor = System.Drawing.SystemColors.ControlText
		Me._Check1_22.Location = New System.Drawing.Point(11, 157)
		Me._Check1_22.Name = "_Check1_22"
		Me._Check1_22.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Check1_22.Size = New System.Drawing.Size(89, 21)
		Me._Check1_22.TabIndex = 110
		Me._Check1_22.Text = "Channel 23"
		Me._Check1_22.UseVisualStyleBackColor = False
		Me._Check1_21.BackColor = System.Drawing.SystemColors.ScrollBar
		Me._Check1_21.Cursor = System.Windows.Forms.Cursors.Default
		Me._Check1_21.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Check1_21.ForeColor = System.Drawing.SystemColors.ControlText
		Me._Check1_21.Location = New System.Drawing.Point(11, 133)
		Me._Check1_21.Name = "_Check1_21"
		Me._Check1_21.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Check1_21.Size = New System.Drawing.Size(89, 21)
		Me._Check1_21.TabIndex = 109
		Me._Check1_21.Text = "Channel 22"
		Me._Check1_21.UseVisualStyleBackColor = False
		Me._Check1_20.BackColor = System.Drawing.SystemColors.ScrollBar
		Me._Check1_20.Cursor = System.Windows.Forms.Cursors.Default
		Me._Check1_20.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Check1_20.ForeColor = System.Drawing.SystemColors.ControlText
		Me._Check1_20.Location = New System.Drawing.Point(11, 109)
		Me._Check1_20.Name = "_Check1_20"
		Me._Check1_20.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Check1_20.Size = New System.Drawing.Size(89, 21)
		Me._Check1_20.TabIndex = 108
		Me._Check1_20.Text = "Channel 21"
		Me._Check1_20.UseVisualStyleBackColor = False
		Me._Check1_19.BackColor = System.Drawing.SystemColors.ScrollBar
		Me._Check1_19.Cursor = System.Windows.Forms.Cursors.Default
		Me._Check1_19.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Check1_19.ForeColor = System.Drawing.SystemColors.ControlText
		Me._Check1_19.Location = New System.Drawing.Point(11, 85)
		Me._Check1_19.Name = "_Check1_19"
		Me._Check1_19.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Check1_19.Size = New System.Drawing.Size(89, 21)
		Me._Check1_19.TabIndex = 107
		Me._Check1_19.Text = "Channel 20"
		Me._Check1_19.UseVisualStyleBackColor = False
		Me._Check1_18.BackColor = System.Drawing.SystemColors.ScrollBar
		Me._Check1_18.Cursor = System.Windows.Forms.Cursors.Default
		Me._Check1_18.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Check1_18.ForeColor = System.Drawing.SystemColors.ControlText
		Me._Check1_18.Location = New System.Drawing.Point(11, 61)
		Me._Check1_18.Name = "_Check1_18"
		Me._Check1_18.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Check1_18.Size = New System.Drawing.Size(89, 21)
		Me._Check1_18.TabIndex = 106
		Me._Check1_18.Text = "Channel 19"
		Me._Check1_18.UseVisualStyleBackColor = False
		Me._Check1_17.BackColor = System.Drawing.SystemColors.ScrollBar
		Me._Check1_17.Cursor = System.Windows.Forms.Cursors.Default
		Me._Check1_17.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Check1_17.ForeColor = System.Drawing.SystemColors.ControlText
		Me._Check1_17.Location = New System.Drawing.Point(11, 37)
		Me._Check1_17.Name = "_Check1_17"
		Me._Check1_17.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Check1_17.Size = New System.Drawing.Size(89, 21)
		Me._Check1_17.TabIndex = 105
		Me._Check1_17.Text = "Channel 18"
		Me._Check1_17.UseVisualStyleBackColor = False
		Me.TextBox22.AcceptsReturn = True
		Me.TextBox22.BackColor = System.Drawing.SystemColors.Window
		Me.TextBox22.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.TextBox22.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.TextBox22.ForeColor = System.Drawing.SystemColors.WindowText
		Me.TextBox22.Location = New System.Drawing.Point(106, 16)
		Me.TextBox22.MaxLength = 16
		Me.TextBox22.Name = "TextBox22"
		Me.TextBox22.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.TextBox22.Size = New System.Drawing.Size(109, 20)
		Me.TextBox22.TabIndex = 111
		Me._Check1_16.BackColor = System.Drawing.SystemColors.ScrollBar
		Me._Check1_16.Cursor = System.Windows.Forms.Cursors.Default
		Me._Check1_16.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Check1_16.ForeColor = System.Drawing.SystemColors.ControlText
		Me._Check1_16.Location = New System.Drawing.Point(10, 12)
		Me._Check1_16.Name = "_Check1_16"
		Me._Check1_16.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Check1_16.Size = New System.Drawing.Size(89, 21)
		Me._Check1_16.TabIndex = 104
		Me._Check1_16.Text = "Channel 17"
		Me._Check1_16.UseVisualStyleBackColor = False
		Me.TextBox21.AcceptsReturn = True
		Me.TextBox21.BackColor = System.Drawing.SystemColors.Window
		Me.TextBox21.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.TextBox21.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.TextBox21.ForeColor = System.Drawing.SystemColors.WindowText
		Me.TextBox21.Location = New System.Drawing.Point(106, 40)
		Me.TextBox21.MaxLength = 16
		Me.TextBox21.Name = "TextBox21"
		Me.TextBox21.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.TextBox21.Size = New System.Drawing.Size(109, 20)
		Me.TextBox21.TabIndex = 112
		Me._SpkrID_16.AcceptsReturn = True
		Me._SpkrID_16.BackColor = System.Drawing.SystemColors.Window
		Me._SpkrID_16.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._SpkrID_16.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._SpkrID_16.ForeColor = System.Drawing.SystemColors.WindowText
		Me._SpkrID_16.Location = New System.Drawing.Point(106, 16)
		Me._SpkrID_16.MaxLength = 16
		Me._SpkrID_16.Name = "_SpkrID_16"
		Me._SpkrID_16.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._SpkrID_16.Size = New System.Drawing.Size(109, 20)
		Me._SpkrID_16.TabIndex = 111
		Me.TextBox20.AcceptsReturn = True
		Me.TextBox20.BackColor = System.Drawing.SystemColors.Window
		Me.TextBox20.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.TextBox20.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.TextBox20.ForeColor = System.Drawing.SystemColors.WindowText
		Me.TextBox20.Location = New System.Drawing.Point(106, 64)
		Me.TextBox20.MaxLength = 16
		Me.TextBox20.Name = "TextBox20"
		Me.TextBox20.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.TextBox20.Size = New System.Drawing.Size(109, 20)
		Me.TextBox20.TabIndex = 113
		Me._SpkrID_17.AcceptsReturn = True
		Me._SpkrID_17.BackColor = System.Drawing.SystemColors.Window
		Me._SpkrID_17.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._SpkrID_17.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._SpkrID_17.ForeColor = System.Drawing.SystemColors.WindowText
		Me._SpkrID_17.Location = New System.Drawing.Point(106, 40)
		Me._SpkrID_17.MaxLength = 16
		Me._SpkrID_17.Name = "_SpkrID_17"
		Me._SpkrID_17.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._SpkrID_17.Size = New System.Drawing.Size(109, 20)
		Me._SpkrID_17.TabIndex = 112
		Me.TextBox19.AcceptsReturn = True
		Me.TextBox19.BackColor = System.Drawing.SystemColors.Window
		Me.TextBox19.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.TextBox19.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.TextBox19.ForeColor = System.Drawing.SystemColors.WindowText
		Me.TextBox19.Location = New System.Drawing.Point(106, 88)
		Me.TextBox19.MaxLength = 16
		Me.TextBox19.Name = "TextBox19"
		Me.TextBox19.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.TextBox19.Size = New System.Drawing.Size(109, 20)
		Me.TextBox19.TabIndex = 114
		Me._SpkrID_18.AcceptsReturn = True
		Me._SpkrID_18.BackColor = System.Drawing.SystemColors.Window
		Me._SpkrID_18.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._SpkrID_18.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._SpkrID_18.ForeColor = System.Drawing.SystemColors.WindowText
		Me._SpkrID_18.Location = New System.Drawing.Point(106, 64)
		Me._SpkrID_18.MaxLength = 16
		Me._SpkrID_18.Name = "_SpkrID_18"
		Me._SpkrID_18.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._SpkrID_18.Size = New System.Drawing.Size(109, 20)
		Me._SpkrID_18.TabIndex = 113
		Me.TextBox18.AcceptsReturn = True
		Me.TextBox18.BackColor = System.Drawing.SystemColors.Window
		Me.TextBox18.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.TextBox18.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.TextBox18.ForeColor = System.Drawing.SystemColors.WindowText
		Me.TextBox18.Location = New System.Drawing.Point(106, 112)
		Me.TextBox18.MaxLength = 16
		Me.TextBox18.Name = "TextBox18"
		Me.TextBox18.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.TextBox18.Size = New System.Drawing.Size(109, 20)
		Me.TextBox18.TabIndex = 115
		Me._SpkrID_19.AcceptsReturn = True
		Me._SpkrID_19.BackColor = System.Drawing.SystemColors.Window
		Me._SpkrID_19.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._SpkrID_19.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._SpkrID_19.ForeColor = System.Drawing.SystemColors.WindowText
		Me._SpkrID_19.Location = New System.Drawing.Point(106, 88)
		Me._SpkrID_19.MaxLength = 16
		Me._SpkrID_19.Name = "_SpkrID_19"
		Me._SpkrID_19.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._SpkrID_19.Size = New System.Drawing.Size(109, 20)
		Me._SpkrID_19.TabIndex = 114
		Me.TextBox17.AcceptsReturn = True
		Me.TextBox17.BackColor = System.Drawing.SystemColors.Window
		Me.TextBox17.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.TextBox17.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.TextBox17.ForeColor = System.Drawing.SystemColors.WindowText
		Me.TextBox17.Location = New System.Drawing.Point(106, 136)
		Me.TextBox17.MaxLength = 16
		Me.TextBox17.Name = "TextBox17"
		Me.TextBox17.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.TextBox17.Size = New System.Drawing.Size(109, 20)
		Me.TextBox17.TabIndex = 116
		Me._SpkrID_20.AcceptsReturn = True
		Me._SpkrID_20.BackColor = System.Drawing.SystemColors.Window
		Me._SpkrID_20.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._SpkrID_20.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._SpkrID_20.ForeColor = System.Drawing.SystemColors.WindowText
		Me._SpkrID_20.Location = New System.Drawing.Point(106, 112)
		Me._SpkrID_20.MaxLength = 16
		Me._SpkrID_20.Name = "_SpkrID_20"
		Me._SpkrID_20.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._SpkrID_20.Size = New System.Drawing.Size(109, 20)
		Me._SpkrID_20.TabIndex = 115
		Me.TextBox16.AcceptsReturn = True
		Me.TextBox16.BackColor = System.Drawing.SystemColors.Window
		Me.TextBox16.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.TextBox16.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.TextBox16.ForeColor = System.Drawing.SystemColors.WindowText
		Me.TextBox16.Location = New System.Drawing.Point(106, 160)
		Me.TextBox16.MaxLength = 16
		Me.TextBox16.Name = "TextBox16"
		Me.TextBox16.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.TextBox16.Size = New System.Drawing.Size(109, 20)
		Me.TextBox16.TabIndex = 117
		Me._SpkrID_21.AcceptsReturn = True
		Me._SpkrID_21.BackColor = System.Drawing.SystemColors.Window
		Me._SpkrID_21.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._SpkrID_21.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._SpkrID_21.ForeColor = System.Drawing.SystemColors.WindowText
		Me._SpkrID_21.Location = New System.Drawing.Point(106, 136)
		Me._SpkrID_21.MaxLength = 16
		Me._SpkrID_21.Name = "_SpkrID_21"
		Me._SpkrID_21.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._SpkrID_21.Size = New System.Drawing.Size(109, 20)
		Me._SpkrID_21.TabIndex = 116
		Me.TextBox15.AcceptsReturn = True
		Me.TextBox15.BackColor = System.Drawing.SystemColors.Window
		Me.TextBox15.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.TextBox15.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.TextBox15.ForeColor = System.Drawing.SystemColors.WindowText
		Me.TextBox15.Location = New System.Drawing.Point(106, 184)
		Me.TextBox15.MaxLength = 16
		Me.TextBox15.Name = "TextBox15"
		Me.TextBox15.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.TextBox15.Size = New System.Drawing.Size(109, 20)
		Me.TextBox15.TabIndex = 118
		Me._SpkrID_22.AcceptsReturn = True
		Me._SpkrID_22.BackColor = System.Drawing.SystemColors.Window
		Me._SpkrID_22.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._SpkrID_22.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._SpkrID_22.ForeColor = System.Drawing.SystemColors.WindowText
		Me._SpkrID_22.Location = New System.Drawing.Point(106, 160)
		Me._SpkrID_22.MaxLength = 16
		Me._SpkrID_22.Name = "_SpkrID_22"
		Me._SpkrID_22.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._SpkrID_22.Size = New System.Drawing.Size(109, 20)
		Me._SpkrID_22.TabIndex = 117
		Me._SpkrID_23.AcceptsReturn = True
		Me._SpkrID_23.BackColor = System.Drawing.SystemColors.Window
		Me._SpkrID_23.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._SpkrID_23.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._SpkrID_23.ForeColor = System.Drawing.SystemColors.WindowText
		Me._SpkrID_23.Location = New System.Drawing.Point(106, 184)
		Me._SpkrID_23.MaxLength = 16
		Me._SpkrID_23.Name = "_SpkrID_23"
		Me._SpkrID_23.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._SpkrID_23.Size = New System.Drawing.Size(109, 20)
		Me._SpkrID_23.TabIndex = 118
		Me._Frame11_0.BackColor = System.Drawing.SystemColors.ScrollBar
		Me._Frame11_0.Controls.Add(Me.btnSelClear1to8)
		Me._Frame11_0.Controls.Add(Me.PictureBox4)
		Me._Frame11_0.Controls.Add(Me.PictureBox3)
		Me._Frame11_0.Controls.Add(Me.PictureBox2)
		Me._Frame11_0.Controls.Add(Me.PictureBox1)
		Me._Frame11_0.Controls.Add(Me._SpkrID_0)
		Me._Frame11_0.Controls.Add(Me._SpkrID_1)
		Me._Frame11_0.Controls.Add(Me._SpkrID_2)
		Me._Frame11_0.Controls.Add(Me._SpkrID_3)
		Me._Frame11_0.Controls.Add(Me._SpkrID_4)
		Me._Frame11_0.Controls.Add(Me._SpkrID_5)
		Me._Frame11_0.Controls.Add(Me._SpkrID_6)
		Me._Frame11_0.Controls.Add(Me._SpkrID_7)
		Me._Frame11_0.Controls.Add(Me.TableLayoutPanel2)
		Me._Frame11_0.Controls.Add(Me._Check1_7)
		Me._Frame11_0.Controls.Add(Me._Check1_6)
		Me._Frame11_0.Controls.Add(Me._Check1_5)
		Me._Frame11_0.Controls.Add(Me._Check1_4)
		Me._Frame11_0.Controls.Add(Me._Check1_3)
		Me._Frame11_0.Controls.Add(Me._Check1_2)
		Me._Frame11_0.Controls.Add(Me._Check1_1)
		Me._Frame11_0.Controls.Add(Me._Check1_0)
		Me._Frame11_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Frame11_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me._Frame11_0.Location = New System.Drawing.Point(3, 11)
		Me._Frame11_0.Name = "_Frame11_0"
		Me._Frame11_0.Padding = New System.Windows.Forms.Padding(0)
		Me._Frame11_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Frame11_0.Size = New System.Drawing.Size(221, 220)
		Me._Frame11_0.TabIndex = 67
		Me._Frame11_0.TabStop = False
		Me.btnSelClear1to8.Font = New System.Drawing.Font("Arial", 6.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.btnSelClear1to8.Location = New System.Drawing.Point(31, 200)
		Me.btnSelClear1to8.Name = "btnSelClear1to8"
		Me.btnSelClear1to8.Size = New System.Drawing.Size(64, 17)
		Me.btnSelClear1to8.TabIndex = 103
		Me.btnSelClear1to8.Text = "Select All"
		Me.btnSelClear1to8.UseVisualStyleBackColor = True
		Me.PictureBox4.BackColor = System.Drawing.SystemColors.ScrollBar
		Me.PictureBox4.Location = New System.Drawing.Point(17, 173)
		Me.PictureBox4.Name = "PictureBox4"
		Me.PictureBox4.Size = New System.Drawing.Size(3, 11)
		Me.PictureBox4.TabIndex = 99
		Me.PictureBox4.TabStop = False
		Me.PictureBox3.BackColor = System.Drawing.SystemColors.ScrollBar
		Me.PictureBox3.Location = New System.Drawing.Point(17, 125)
		Me.PictureBox3.Name = "PictureBox3"
		Me.PictureBox3.Size = New System.Drawing.Size(3, 11)
		Me.PictureBox3.TabIndex = 98
		Me.PictureBox3.TabStop = False
		Me.PictureBox2.BackColor = System.Drawing.SystemColors.ScrollBar
		Me.PictureBox2.Location = New System.Drawing.Point(17, 76)
		Me.PictureBox2.Name = "PictureBox2"
		Me.PictureBox2.Size = New System.Drawing.Size(3, 13)
		Me.PictureBox2.TabIndex = 97
		Me.PictureBox2.TabStop = False
		Me.PictureBox1.BackColor = System.Drawing.SystemColors.ScrollBar
		Me.PictureBox1.Location = New System.Drawing.Point(17, 27)
		Me.PictureBox1.Name = "PictureBox1"
		Me.PictureBox1.Size = New System.Drawing.Size(3, 13)
		Me.PictureBox1.TabIndex = 96
		Me.PictureBox1.TabStop = False
		Me._SpkrID_0.AcceptsReturn = True
		Me._SpkrID_0.BackColor = System.Drawing.SystemColors.Window
		Me._SpkrID_0.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._SpkrID_0.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._SpkrID_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me._SpkrID_0.Location = New System.Drawing.Point(101, 16)
		Me._SpkrID_0.MaxLength = 16
		Me._SpkrID_0.Name = "_SpkrID_0"
		Me._SpkrID_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._SpkrID_0.Size = New System.Drawing.Size(109, 20)
		Me._SpkrID_0.TabIndex = 95
		Me._SpkrID_1.AcceptsReturn = True
		Me._SpkrID_1.BackColor = System.Drawing.SystemColors.Window
		Me._SpkrID_1.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._SpkrID_1.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._SpkrID_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me._SpkrID_1.Location = New System.Drawing.Point(101, 40)
		Me._SpkrID_1.MaxLength = 16
		Me._SpkrID_1.Name = "_SpkrID_1"
		Me._SpkrID_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._SpkrID_1.Size = New System.Drawing.Size(109, 20)
		Me._SpkrID_1.TabIndex = 96
		Me._SpkrID_2.AcceptsReturn = True
		Me._SpkrID_2.BackColor = System.Drawing.SystemColors.Window
		Me._SpkrID_2.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._SpkrID_2.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._SpkrID_2.ForeColor = System.Drawing.SystemColors.WindowText
		Me._SpkrID_2.Location = New System.Drawing.Point(101, 64)
		Me._SpkrID_2.MaxLength = 16
		Me._SpkrID_2.Name = "_SpkrID_2"
		Me._SpkrID_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._SpkrID_2.Size = New System.Drawing.Size(109, 20)
		Me._SpkrID_2.TabIndex = 97
		Me._SpkrID_3.AcceptsReturn = True
		Me._SpkrID_3.BackColor = System.Drawing.SystemColors.Window
		Me._SpkrID_3.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._SpkrID_3.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._SpkrID_3.ForeColor = System.Drawing.SystemColors.WindowText
		Me._SpkrID_3.Location = New System.Drawing.Point(101, 88)
		Me._SpkrID_3.MaxLength = 16
		Me._SpkrID_3.Name = "_SpkrID_3"
		Me._SpkrID_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._SpkrID_3.Size = New System.Drawing.Size(109, 20)
		Me._SpkrID_3.TabIndex = 98
		Me._SpkrID_4.AcceptsReturn = True
		Me._SpkrID_4.BackColor = System.Drawing.SystemColors.Window
		Me._SpkrID_4.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._SpkrID_4.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._SpkrID_4.ForeColor = System.Drawing.SystemColors.WindowText
		Me._SpkrID_4.Location = New System.Drawing.Point(101, 112)
		Me._SpkrID_4.MaxLength = 16
		Me._SpkrID_4.Name = "_SpkrID_4"
		Me._SpkrID_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._SpkrID_4.Size = New System.Drawing.Size(109, 20)
		Me._SpkrID_4.TabIndex = 99
		Me._SpkrID_5.AcceptsReturn = True
		Me._SpkrID_5.BackColor = System.Drawing.SystemColors.Window
		Me._SpkrID_5.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._SpkrID_5.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._SpkrID_5.ForeColor = System.Drawing.SystemColors.WindowText
		Me._SpkrID_5.Location = New System.Drawing.Point(101, 136)
		Me._SpkrID_5.MaxLength = 16
		Me._SpkrID_5.Name = "_SpkrID_5"
		Me._SpkrID_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._SpkrID_5.Size = New System.Drawing.Size(109, 20)
		Me._SpkrID_5.TabIndex = 100
		Me._SpkrID_6.AcceptsReturn = True
		Me._SpkrID_6.BackColor = System.Drawing.SystemColors.Window
		Me._SpkrID_6.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._SpkrID_6.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._SpkrID_6.ForeColor = System.Drawing.SystemColors.WindowText
		Me._SpkrID_6.Location = New System.Drawing.Point(101, 160)
		Me._SpkrID_6.MaxLength = 16
		Me._SpkrID_6.Name = "_SpkrID_6"
		Me._SpkrID_6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._SpkrID_6.Size = New System.Drawing.Size(109, 20)
		Me._SpkrID_6.TabIndex = 101
		Me._SpkrID_7.AcceptsReturn = True
		Me._SpkrID_7.BackColor = System.Drawing.SystemColors.Window
		Me._SpkrID_7.Cursor = System.Windows.Forms.Cursors.IBeam
		Me._SpkrID_7.Font = New System.Drawing.Font("Arial", 8!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._SpkrID_7.ForeColor = System.Drawing.SystemColors.WindowText
		Me._SpkrID_7.Location = New System.Drawing.Point(101, 184)
		Me._SpkrID_7.MaxLength = 16
		Me._SpkrID_7.Name = "_SpkrID_7"
		Me._SpkrID_7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._SpkrID_7.Size = New System.Drawing.Size(109, 20)
		Me._SpkrID_7.TabIndex = 102
		Me.TableLayoutPanel2.ColumnCount = 7
		Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 14.28571!))
		Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 14.28571!))
		Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 14.28571!))
		Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 14.28571!))
		Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 14.28571!))
		Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 14.28571!))
		Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 14.28571!))
		Me.TableLayoutPanel2.Location = New System.Drawing.Point(288, 6)
		Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
		Me.TableLayoutPanel2.RowCount = 10
		Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle)
		Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 7.539683!))
		Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 7.539683!))
	End Sub
#End Region 
End Class
