Partial Public Class frmSigMaker
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSigMaker))
        Me.lblAxisY0 = New System.Windows.Forms.Label()
        Me.X0 = New System.Windows.Forms.PictureBox()
        Me.Y0 = New System.Windows.Forms.PictureBox()
        Me.graph = New System.Windows.Forms.PictureBox()
        Me.lblAxisX0 = New System.Windows.Forms.Label()
        Me.lblTargSpect = New System.Windows.Forms.Label()
        Me.lbl3rdOctInt = New System.Windows.Forms.Label()
        Me.lblActSpectrum = New System.Windows.Forms.Label()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveSettingsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RecallSettingsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ActivateToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExitToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.TabControl3 = New System.Windows.Forms.TabControl()
        Me.TabPage8 = New System.Windows.Forms.TabPage()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.lblNoiseFileRes = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtNoiseActCF = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtNoiseCFTol = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.lblNoiseFileLength = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.cmbNoiseFFTOrder = New System.Windows.Forms.ComboBox()
        Me.txtNoiseCF = New System.Windows.Forms.TextBox()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.btnClear = New System.Windows.Forms.Button()
        Me.lblFreqRes = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.txtMTStopFreq = New System.Windows.Forms.TextBox()
        Me.lblMTActCF = New System.Windows.Forms.Label()
        Me.txtMTStartFreq = New System.Windows.Forms.TextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.txtMTCFTol = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.btnAddMTRange = New System.Windows.Forms.Button()
        Me.cmbMTFreqSpace = New System.Windows.Forms.ComboBox()
        Me.grdSpect = New System.Windows.Forms.DataGridView()
        Me.Freq = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Level = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Phase = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.lblFileLength = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.cmbMTFFTOrder = New System.Windows.Forms.ComboBox()
        Me.txtMTCF = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.cmbSRFFTOrder = New System.Windows.Forms.ComboBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.txtRampTime = New System.Windows.Forms.TextBox()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.txtToneLevel = New System.Windows.Forms.TextBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.chkUseHeatingTone = New System.Windows.Forms.CheckBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.txtToneFreq = New System.Windows.Forms.TextBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.txtSRHighFreq = New System.Windows.Forms.TextBox()
        Me.txtSRLowFreq = New System.Windows.Forms.TextBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.txtTBToneLevel = New System.Windows.Forms.TextBox()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.chkUseTBHeatingTone = New System.Windows.Forms.CheckBox()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.txtTBToneFreq = New System.Windows.Forms.TextBox()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.txtTBRepeat = New System.Windows.Forms.TextBox()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.txtTBCycles = New System.Windows.Forms.TextBox()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.txtTBFreq = New System.Windows.Forms.TextBox()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmbSpec = New System.Windows.Forms.ComboBox()
        Me.TabPage9 = New System.Windows.Forms.TabPage()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me._Command1_2 = New System.Windows.Forms.Button()
        Me.Frame3 = New System.Windows.Forms.GroupBox()
        Me.Y0AxisMax = New System.Windows.Forms.TextBox()
        Me.Y0AxisMin = New System.Windows.Forms.TextBox()
        Me._Label2_1 = New System.Windows.Forms.Label()
        Me._Label3_1 = New System.Windows.Forms.Label()
        Me.Frame9 = New System.Windows.Forms.GroupBox()
        Me.XAxisMin = New System.Windows.Forms.TextBox()
        Me.XAxisMax = New System.Windows.Forms.TextBox()
        Me.chkXLog = New System.Windows.Forms.CheckBox()
        Me._Label3_0 = New System.Windows.Forms.Label()
        Me._Label2_0 = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.lblFilterLoss = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.cmbHPSlope = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtHP3dBFreq = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.cmbLPSlope = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtLP3dBFreq = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TabControl2 = New System.Windows.Forms.TabControl()
        Me.TabPage6 = New System.Windows.Forms.TabPage()
        Me.RadioButton5 = New System.Windows.Forms.RadioButton()
        Me.RadioButton3 = New System.Windows.Forms.RadioButton()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.RadioButton4 = New System.Windows.Forms.RadioButton()
        Me.RadioButton2 = New System.Windows.Forms.RadioButton()
        Me.TabPage7 = New System.Windows.Forms.TabPage()
        Me.grdBQ = New System.Windows.Forms.DataGridView()
        Me.FNum = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Gain = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.f0 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Q = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.gridPoleZero = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn9 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn10 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.btnSaveWave = New System.Windows.Forms.Button()
        Me.btnListen = New System.Windows.Forms.Button()
        Me.btnGenSig = New System.Windows.Forms.Button()
        CType(Me.X0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Y0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.graph, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MenuStrip1.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl3.SuspendLayout()
        Me.TabPage8.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        CType(Me.grdSpect, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.TabPage9.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.Frame3.SuspendLayout()
        Me.Frame9.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.TabControl2.SuspendLayout()
        Me.TabPage6.SuspendLayout()
        Me.TabPage7.SuspendLayout()
        CType(Me.grdBQ, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage5.SuspendLayout()
        CType(Me.gridPoleZero, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblAxisY0
        '
        Me.lblAxisY0.AutoSize = True
        Me.lblAxisY0.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.lblAxisY0.Location = New System.Drawing.Point(21, 37)
        Me.lblAxisY0.Name = "lblAxisY0"
        Me.lblAxisY0.Size = New System.Drawing.Size(33, 13)
        Me.lblAxisY0.TabIndex = 53
        Me.lblAxisY0.Text = "dBFS"
        Me.lblAxisY0.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'X0
        '
        Me.X0.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.X0.Location = New System.Drawing.Point(50, 442)
        Me.X0.Name = "X0"
        Me.X0.Size = New System.Drawing.Size(510, 24)
        Me.X0.TabIndex = 52
        Me.X0.TabStop = False
        '
        'Y0
        '
        Me.Y0.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.Y0.Location = New System.Drawing.Point(21, 58)
        Me.Y0.Name = "Y0"
        Me.Y0.Size = New System.Drawing.Size(33, 382)
        Me.Y0.TabIndex = 51
        Me.Y0.TabStop = False
        '
        'graph
        '
        Me.graph.BackColor = System.Drawing.Color.White
        Me.graph.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.graph.Location = New System.Drawing.Point(55, 63)
        Me.graph.Name = "graph"
        Me.graph.Size = New System.Drawing.Size(493, 373)
        Me.graph.TabIndex = 50
        Me.graph.TabStop = False
        '
        'lblAxisX0
        '
        Me.lblAxisX0.AutoSize = True
        Me.lblAxisX0.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.lblAxisX0.Location = New System.Drawing.Point(243, 478)
        Me.lblAxisX0.Name = "lblAxisX0"
        Me.lblAxisX0.Size = New System.Drawing.Size(79, 13)
        Me.lblAxisX0.TabIndex = 55
        Me.lblAxisX0.Text = "Frequency [Hz]"
        '
        'lblTargSpect
        '
        Me.lblTargSpect.AutoSize = True
        Me.lblTargSpect.ForeColor = System.Drawing.Color.Red
        Me.lblTargSpect.Location = New System.Drawing.Point(78, 515)
        Me.lblTargSpect.Name = "lblTargSpect"
        Me.lblTargSpect.Size = New System.Drawing.Size(131, 13)
        Me.lblTargSpect.TabIndex = 56
        Me.lblTargSpect.Text = "_______ Target Spectrum"
        '
        'lbl3rdOctInt
        '
        Me.lbl3rdOctInt.AutoSize = True
        Me.lbl3rdOctInt.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lbl3rdOctInt.Location = New System.Drawing.Point(359, 515)
        Me.lbl3rdOctInt.Name = "lbl3rdOctInt"
        Me.lbl3rdOctInt.Size = New System.Drawing.Size(167, 13)
        Me.lbl3rdOctInt.TabIndex = 57
        Me.lbl3rdOctInt.Text = "_______ Third Octave Integration"
        '
        'lblActSpectrum
        '
        Me.lblActSpectrum.AutoSize = True
        Me.lblActSpectrum.ForeColor = System.Drawing.Color.Lime
        Me.lblActSpectrum.Location = New System.Drawing.Point(227, 515)
        Me.lblActSpectrum.Name = "lblActSpectrum"
        Me.lblActSpectrum.Size = New System.Drawing.Size(114, 13)
        Me.lblActSpectrum.TabIndex = 58
        Me.lblActSpectrum.Text = "____  Signal Spectrum"
        '
        'MenuStrip1
        '
        Me.MenuStrip1.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ExitToolStripMenuItem, Me.HelpToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(911, 24)
        Me.MenuStrip1.TabIndex = 59
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SaveSettingsToolStripMenuItem, Me.RecallSettingsToolStripMenuItem, Me.ActivateToolStripMenuItem, Me.ExitToolStripMenuItem1})
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(37, 20)
        Me.ExitToolStripMenuItem.Text = "File"
        '
        'SaveSettingsToolStripMenuItem
        '
        Me.SaveSettingsToolStripMenuItem.Name = "SaveSettingsToolStripMenuItem"
        Me.SaveSettingsToolStripMenuItem.Size = New System.Drawing.Size(150, 22)
        Me.SaveSettingsToolStripMenuItem.Text = "Save Settings"
        '
        'RecallSettingsToolStripMenuItem
        '
        Me.RecallSettingsToolStripMenuItem.Name = "RecallSettingsToolStripMenuItem"
        Me.RecallSettingsToolStripMenuItem.Size = New System.Drawing.Size(150, 22)
        Me.RecallSettingsToolStripMenuItem.Text = "Recall Settings"
        '
        'ActivateToolStripMenuItem
        '
        Me.ActivateToolStripMenuItem.Name = "ActivateToolStripMenuItem"
        Me.ActivateToolStripMenuItem.Size = New System.Drawing.Size(150, 22)
        Me.ActivateToolStripMenuItem.Text = "Activate"
        '
        'ExitToolStripMenuItem1
        '
        Me.ExitToolStripMenuItem1.Name = "ExitToolStripMenuItem1"
        Me.ExitToolStripMenuItem1.Size = New System.Drawing.Size(150, 22)
        Me.ExitToolStripMenuItem1.Text = "Exit"
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(44, 20)
        Me.HelpToolStripMenuItem.Text = "Help"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(90, 45)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(45, 13)
        Me.Label22.TabIndex = 24
        Me.Label22.Text = "Label21"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(20, 45)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(45, 13)
        Me.Label23.TabIndex = 23
        Me.Label23.Text = "Label19"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(174, 17)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(76, 18)
        Me.Button1.TabIndex = 22
        Me.Button1.Text = "Add Range"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'ComboBox1
        '
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Location = New System.Drawing.Point(14, 15)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(144, 21)
        Me.ComboBox1.TabIndex = 21
        '
        'DataGridView1
        '
        Me.DataGridView1.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.ColumnHeader
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn1, Me.DataGridViewTextBoxColumn2, Me.DataGridViewTextBoxColumn3})
        Me.DataGridView1.Enabled = False
        Me.DataGridView1.Location = New System.Drawing.Point(8, 120)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.RowHeadersWidth = 20
        Me.DataGridView1.RowTemplate.Height = 24
        Me.DataGridView1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.DataGridView1.Size = New System.Drawing.Size(242, 155)
        Me.DataGridView1.TabIndex = 20
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.HeaderText = "Freq [Hz]"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.Width = 75
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.HeaderText = "Level [dB]"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.Width = 80
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.HeaderText = "Phase [rad]"
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.Width = 86
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'TabControl3
        '
        Me.TabControl3.Controls.Add(Me.TabPage8)
        Me.TabControl3.Controls.Add(Me.TabPage9)
        Me.TabControl3.Location = New System.Drawing.Point(566, 12)
        Me.TabControl3.Name = "TabControl3"
        Me.TabControl3.SelectedIndex = 0
        Me.TabControl3.Size = New System.Drawing.Size(322, 516)
        Me.TabControl3.TabIndex = 41
        '
        'TabPage8
        '
        Me.TabPage8.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.TabPage8.Controls.Add(Me.TabControl1)
        Me.TabPage8.Controls.Add(Me.Label1)
        Me.TabPage8.Controls.Add(Me.cmbSpec)
        Me.TabPage8.Location = New System.Drawing.Point(4, 22)
        Me.TabPage8.Name = "TabPage8"
        Me.TabPage8.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage8.Size = New System.Drawing.Size(314, 490)
        Me.TabPage8.TabIndex = 0
        Me.TabPage8.Text = "Signal Setup"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Location = New System.Drawing.Point(24, 50)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(266, 434)
        Me.TabControl1.TabIndex = 40
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.TabPage1.Controls.Add(Me.lblNoiseFileRes)
        Me.TabPage1.Controls.Add(Me.Label12)
        Me.TabPage1.Controls.Add(Me.txtNoiseActCF)
        Me.TabPage1.Controls.Add(Me.Label14)
        Me.TabPage1.Controls.Add(Me.txtNoiseCFTol)
        Me.TabPage1.Controls.Add(Me.Label15)
        Me.TabPage1.Controls.Add(Me.lblNoiseFileLength)
        Me.TabPage1.Controls.Add(Me.Label17)
        Me.TabPage1.Controls.Add(Me.Label49)
        Me.TabPage1.Controls.Add(Me.cmbNoiseFFTOrder)
        Me.TabPage1.Controls.Add(Me.txtNoiseCF)
        Me.TabPage1.Controls.Add(Me.Label50)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(258, 408)
        Me.TabPage1.TabIndex = 4
        Me.TabPage1.Text = "Noise"
        '
        'lblNoiseFileRes
        '
        Me.lblNoiseFileRes.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblNoiseFileRes.Location = New System.Drawing.Point(141, 143)
        Me.lblNoiseFileRes.Name = "lblNoiseFileRes"
        Me.lblNoiseFileRes.Size = New System.Drawing.Size(59, 21)
        Me.lblNoiseFileRes.TabIndex = 44
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.Label12.Location = New System.Drawing.Point(141, 126)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(78, 13)
        Me.Label12.TabIndex = 42
        Me.Label12.Text = "Freq. Res. (Hz)"
        '
        'txtNoiseActCF
        '
        Me.txtNoiseActCF.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtNoiseActCF.Location = New System.Drawing.Point(41, 255)
        Me.txtNoiseActCF.Name = "txtNoiseActCF"
        Me.txtNoiseActCF.Size = New System.Drawing.Size(59, 20)
        Me.txtNoiseActCF.TabIndex = 46
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.Label14.Location = New System.Drawing.Point(41, 239)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(75, 13)
        Me.Label14.TabIndex = 45
        Me.Label14.Text = "Actual CF (dB)"
        '
        'txtNoiseCFTol
        '
        Me.txtNoiseCFTol.Location = New System.Drawing.Point(141, 199)
        Me.txtNoiseCFTol.Name = "txtNoiseCFTol"
        Me.txtNoiseCFTol.Size = New System.Drawing.Size(59, 20)
        Me.txtNoiseCFTol.TabIndex = 40
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(141, 183)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(75, 13)
        Me.Label15.TabIndex = 39
        Me.Label15.Text = "Tolerance (%) "
        '
        'lblNoiseFileLength
        '
        Me.lblNoiseFileLength.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblNoiseFileLength.Location = New System.Drawing.Point(41, 143)
        Me.lblNoiseFileLength.Name = "lblNoiseFileLength"
        Me.lblNoiseFileLength.Size = New System.Drawing.Size(59, 20)
        Me.lblNoiseFileLength.TabIndex = 43
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(41, 73)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(55, 13)
        Me.Label17.TabIndex = 37
        Me.Label17.Text = "FFT Order"
        '
        'Label49
        '
        Me.Label49.AutoSize = True
        Me.Label49.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.Label49.Location = New System.Drawing.Point(41, 126)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(76, 13)
        Me.Label49.TabIndex = 41
        Me.Label49.Text = "File Length (s) "
        '
        'cmbNoiseFFTOrder
        '
        Me.cmbNoiseFFTOrder.FormattingEnabled = True
        Me.cmbNoiseFFTOrder.Items.AddRange(New Object() {"12", "13", "14", "15", "16", "17", "18", "19", "20"})
        Me.cmbNoiseFFTOrder.Location = New System.Drawing.Point(41, 89)
        Me.cmbNoiseFFTOrder.Name = "cmbNoiseFFTOrder"
        Me.cmbNoiseFFTOrder.Size = New System.Drawing.Size(59, 21)
        Me.cmbNoiseFFTOrder.TabIndex = 38
        '
        'txtNoiseCF
        '
        Me.txtNoiseCF.Location = New System.Drawing.Point(41, 199)
        Me.txtNoiseCF.Name = "txtNoiseCF"
        Me.txtNoiseCF.Size = New System.Drawing.Size(59, 20)
        Me.txtNoiseCF.TabIndex = 36
        '
        'Label50
        '
        Me.Label50.AutoSize = True
        Me.Label50.Location = New System.Drawing.Point(41, 183)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(80, 13)
        Me.Label50.TabIndex = 35
        Me.Label50.Text = "Crest Fact. (dB)"
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.TabPage2.Controls.Add(Me.btnClear)
        Me.TabPage2.Controls.Add(Me.lblFreqRes)
        Me.TabPage2.Controls.Add(Me.Label25)
        Me.TabPage2.Controls.Add(Me.Label24)
        Me.TabPage2.Controls.Add(Me.txtMTStopFreq)
        Me.TabPage2.Controls.Add(Me.lblMTActCF)
        Me.TabPage2.Controls.Add(Me.txtMTStartFreq)
        Me.TabPage2.Controls.Add(Me.Label20)
        Me.TabPage2.Controls.Add(Me.Label21)
        Me.TabPage2.Controls.Add(Me.Label19)
        Me.TabPage2.Controls.Add(Me.txtMTCFTol)
        Me.TabPage2.Controls.Add(Me.Label9)
        Me.TabPage2.Controls.Add(Me.btnAddMTRange)
        Me.TabPage2.Controls.Add(Me.cmbMTFreqSpace)
        Me.TabPage2.Controls.Add(Me.grdSpect)
        Me.TabPage2.Controls.Add(Me.lblFileLength)
        Me.TabPage2.Controls.Add(Me.Label8)
        Me.TabPage2.Controls.Add(Me.Label10)
        Me.TabPage2.Controls.Add(Me.cmbMTFFTOrder)
        Me.TabPage2.Controls.Add(Me.txtMTCF)
        Me.TabPage2.Controls.Add(Me.Label2)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(258, 408)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "MultiTone"
        '
        'btnClear
        '
        Me.btnClear.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnClear.Location = New System.Drawing.Point(127, 161)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(76, 23)
        Me.btnClear.TabIndex = 30
        Me.btnClear.Text = "Clear"
        Me.btnClear.UseVisualStyleBackColor = True
        '
        'lblFreqRes
        '
        Me.lblFreqRes.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblFreqRes.Location = New System.Drawing.Point(177, 23)
        Me.lblFreqRes.Name = "lblFreqRes"
        Me.lblFreqRes.Size = New System.Drawing.Size(59, 21)
        Me.lblFreqRes.TabIndex = 29
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.Label25.Location = New System.Drawing.Point(177, 6)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(78, 13)
        Me.Label25.TabIndex = 28
        Me.Label25.Text = "Freq. Res. (Hz)"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.Label24.Location = New System.Drawing.Point(17, 45)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(99, 13)
        Me.Label24.TabIndex = 27
        Me.Label24.Text = "Frequency Spacing"
        '
        'txtMTStopFreq
        '
        Me.txtMTStopFreq.Location = New System.Drawing.Point(101, 98)
        Me.txtMTStopFreq.Name = "txtMTStopFreq"
        Me.txtMTStopFreq.Size = New System.Drawing.Size(59, 20)
        Me.txtMTStopFreq.TabIndex = 26
        '
        'lblMTActCF
        '
        Me.lblMTActCF.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMTActCF.Location = New System.Drawing.Point(177, 135)
        Me.lblMTActCF.Name = "lblMTActCF"
        Me.lblMTActCF.Size = New System.Drawing.Size(59, 20)
        Me.lblMTActCF.TabIndex = 34
        '
        'txtMTStartFreq
        '
        Me.txtMTStartFreq.Location = New System.Drawing.Point(17, 99)
        Me.txtMTStartFreq.Name = "txtMTStartFreq"
        Me.txtMTStartFreq.Size = New System.Drawing.Size(52, 20)
        Me.txtMTStartFreq.TabIndex = 25
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.Label20.Location = New System.Drawing.Point(177, 119)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(59, 13)
        Me.Label20.TabIndex = 33
        Me.Label20.Text = "Actual (dB)"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.Label21.Location = New System.Drawing.Point(101, 83)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(53, 13)
        Me.Label21.TabIndex = 24
        Me.Label21.Text = "Stop Freq"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.Label19.Location = New System.Drawing.Point(17, 83)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(53, 13)
        Me.Label19.TabIndex = 23
        Me.Label19.Text = "Start Freq"
        '
        'txtMTCFTol
        '
        Me.txtMTCFTol.Location = New System.Drawing.Point(101, 135)
        Me.txtMTCFTol.Name = "txtMTCFTol"
        Me.txtMTCFTol.Size = New System.Drawing.Size(59, 20)
        Me.txtMTCFTol.TabIndex = 26
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(101, 119)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(75, 13)
        Me.Label9.TabIndex = 25
        Me.Label9.Text = "Tolerance (%) "
        '
        'btnAddMTRange
        '
        Me.btnAddMTRange.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnAddMTRange.Location = New System.Drawing.Point(45, 161)
        Me.btnAddMTRange.Name = "btnAddMTRange"
        Me.btnAddMTRange.Size = New System.Drawing.Size(76, 23)
        Me.btnAddMTRange.TabIndex = 22
        Me.btnAddMTRange.Text = "Add Tones"
        Me.btnAddMTRange.UseVisualStyleBackColor = True
        '
        'cmbMTFreqSpace
        '
        Me.cmbMTFreqSpace.FormattingEnabled = True
        Me.cmbMTFreqSpace.Location = New System.Drawing.Point(17, 60)
        Me.cmbMTFreqSpace.Name = "cmbMTFreqSpace"
        Me.cmbMTFreqSpace.Size = New System.Drawing.Size(169, 21)
        Me.cmbMTFreqSpace.TabIndex = 21
        '
        'grdSpect
        '
        Me.grdSpect.AllowUserToAddRows = False
        Me.grdSpect.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.ColumnHeader
        Me.grdSpect.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdSpect.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Freq, Me.Level, Me.Phase})
        Me.grdSpect.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnKeystroke
        Me.grdSpect.Enabled = False
        Me.grdSpect.Location = New System.Drawing.Point(6, 186)
        Me.grdSpect.Name = "grdSpect"
        Me.grdSpect.RowHeadersWidth = 20
        Me.grdSpect.Size = New System.Drawing.Size(242, 216)
        Me.grdSpect.TabIndex = 20
        '
        'Freq
        '
        Me.Freq.HeaderText = "Freq [Hz]"
        Me.Freq.Name = "Freq"
        Me.Freq.Width = 75
        '
        'Level
        '
        Me.Level.HeaderText = "Level [dB]"
        Me.Level.Name = "Level"
        Me.Level.Width = 80
        '
        'Phase
        '
        Me.Phase.HeaderText = "Phase [rad]"
        Me.Phase.Name = "Phase"
        Me.Phase.Width = 86
        '
        'lblFileLength
        '
        Me.lblFileLength.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblFileLength.Location = New System.Drawing.Point(101, 23)
        Me.lblFileLength.Name = "lblFileLength"
        Me.lblFileLength.Size = New System.Drawing.Size(59, 20)
        Me.lblFileLength.TabIndex = 28
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(17, 6)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(55, 13)
        Me.Label8.TabIndex = 21
        Me.Label8.Text = "FFT Order"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.Label10.Location = New System.Drawing.Point(101, 6)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(76, 13)
        Me.Label10.TabIndex = 27
        Me.Label10.Text = "File Length (s) "
        '
        'cmbMTFFTOrder
        '
        Me.cmbMTFFTOrder.FormattingEnabled = True
        Me.cmbMTFFTOrder.Items.AddRange(New Object() {"12", "13", "14", "15", "16", "17", "18", "19", "20"})
        Me.cmbMTFFTOrder.Location = New System.Drawing.Point(17, 22)
        Me.cmbMTFFTOrder.Name = "cmbMTFFTOrder"
        Me.cmbMTFFTOrder.Size = New System.Drawing.Size(52, 21)
        Me.cmbMTFFTOrder.TabIndex = 22
        '
        'txtMTCF
        '
        Me.txtMTCF.Location = New System.Drawing.Point(17, 135)
        Me.txtMTCF.Name = "txtMTCF"
        Me.txtMTCF.Size = New System.Drawing.Size(52, 20)
        Me.txtMTCF.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(17, 119)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(80, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Crest Fact. (dB)"
        '
        'TabPage3
        '
        Me.TabPage3.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.TabPage3.Controls.Add(Me.cmbSRFFTOrder)
        Me.TabPage3.Controls.Add(Me.Label11)
        Me.TabPage3.Controls.Add(Me.Label33)
        Me.TabPage3.Controls.Add(Me.txtRampTime)
        Me.TabPage3.Controls.Add(Me.Label34)
        Me.TabPage3.Controls.Add(Me.GroupBox4)
        Me.TabPage3.Controls.Add(Me.Label30)
        Me.TabPage3.Controls.Add(Me.txtSRHighFreq)
        Me.TabPage3.Controls.Add(Me.txtSRLowFreq)
        Me.TabPage3.Controls.Add(Me.Label26)
        Me.TabPage3.Controls.Add(Me.Label27)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(258, 408)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Sine Ramp"
        '
        'cmbSRFFTOrder
        '
        Me.cmbSRFFTOrder.FormattingEnabled = True
        Me.cmbSRFFTOrder.Items.AddRange(New Object() {"12", "13", "14", "15", "16", "17", "18", "19", "20"})
        Me.cmbSRFFTOrder.Location = New System.Drawing.Point(100, 30)
        Me.cmbSRFFTOrder.Name = "cmbSRFFTOrder"
        Me.cmbSRFFTOrder.Size = New System.Drawing.Size(52, 21)
        Me.cmbSRFFTOrder.TabIndex = 47
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.Label11.Location = New System.Drawing.Point(39, 34)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(55, 13)
        Me.Label11.TabIndex = 46
        Me.Label11.Text = "FFT Order"
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.Label33.Location = New System.Drawing.Point(121, 87)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(35, 13)
        Me.Label33.TabIndex = 44
        Me.Label33.Text = "(secs)"
        '
        'txtRampTime
        '
        Me.txtRampTime.Location = New System.Drawing.Point(61, 84)
        Me.txtRampTime.Name = "txtRampTime"
        Me.txtRampTime.Size = New System.Drawing.Size(54, 20)
        Me.txtRampTime.TabIndex = 43
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.Label34.Location = New System.Drawing.Point(43, 68)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(141, 13)
        Me.Label34.TabIndex = 42
        Me.Label34.Text = "Sweep Time (Up and Down)"
        '
        'GroupBox4
        '
        Me.GroupBox4.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.GroupBox4.Controls.Add(Me.Label28)
        Me.GroupBox4.Controls.Add(Me.txtToneLevel)
        Me.GroupBox4.Controls.Add(Me.Label29)
        Me.GroupBox4.Controls.Add(Me.chkUseHeatingTone)
        Me.GroupBox4.Controls.Add(Me.Label31)
        Me.GroupBox4.Controls.Add(Me.txtToneFreq)
        Me.GroupBox4.Controls.Add(Me.Label32)
        Me.GroupBox4.Location = New System.Drawing.Point(19, 176)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(220, 177)
        Me.GroupBox4.TabIndex = 36
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Add Tone"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.Label28.Location = New System.Drawing.Point(93, 126)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(103, 13)
        Me.Label28.TabIndex = 44
        Me.Label28.Text = "(dB re Sweep Level)"
        '
        'txtToneLevel
        '
        Me.txtToneLevel.Location = New System.Drawing.Point(34, 122)
        Me.txtToneLevel.Name = "txtToneLevel"
        Me.txtToneLevel.Size = New System.Drawing.Size(54, 20)
        Me.txtToneLevel.TabIndex = 43
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.Label29.Location = New System.Drawing.Point(35, 107)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(33, 13)
        Me.Label29.TabIndex = 42
        Me.Label29.Text = "Level"
        '
        'chkUseHeatingTone
        '
        Me.chkUseHeatingTone.AutoSize = True
        Me.chkUseHeatingTone.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.chkUseHeatingTone.Location = New System.Drawing.Point(43, 28)
        Me.chkUseHeatingTone.Name = "chkUseHeatingTone"
        Me.chkUseHeatingTone.Size = New System.Drawing.Size(129, 17)
        Me.chkUseHeatingTone.TabIndex = 38
        Me.chkUseHeatingTone.Text = "Include Heating Tone"
        Me.chkUseHeatingTone.UseVisualStyleBackColor = False
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.Label31.Location = New System.Drawing.Point(120, 81)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(26, 13)
        Me.Label31.TabIndex = 37
        Me.Label31.Text = "(Hz)"
        '
        'txtToneFreq
        '
        Me.txtToneFreq.Location = New System.Drawing.Point(63, 77)
        Me.txtToneFreq.Name = "txtToneFreq"
        Me.txtToneFreq.Size = New System.Drawing.Size(54, 20)
        Me.txtToneFreq.TabIndex = 36
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.Label32.Location = New System.Drawing.Point(62, 62)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(53, 13)
        Me.Label32.TabIndex = 35
        Me.Label32.Text = "High Freq"
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.Label30.Location = New System.Drawing.Point(169, 138)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(26, 13)
        Me.Label30.TabIndex = 34
        Me.Label30.Text = "(Hz)"
        '
        'txtSRHighFreq
        '
        Me.txtSRHighFreq.Location = New System.Drawing.Point(119, 134)
        Me.txtSRHighFreq.Name = "txtSRHighFreq"
        Me.txtSRHighFreq.Size = New System.Drawing.Size(50, 20)
        Me.txtSRHighFreq.TabIndex = 30
        '
        'txtSRLowFreq
        '
        Me.txtSRLowFreq.Location = New System.Drawing.Point(42, 135)
        Me.txtSRLowFreq.Name = "txtSRLowFreq"
        Me.txtSRLowFreq.Size = New System.Drawing.Size(58, 20)
        Me.txtSRLowFreq.TabIndex = 29
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.Label26.Location = New System.Drawing.Point(113, 119)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(53, 13)
        Me.Label26.TabIndex = 28
        Me.Label26.Text = "High Freq"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.Label27.Location = New System.Drawing.Point(43, 119)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(51, 13)
        Me.Label27.TabIndex = 27
        Me.Label27.Text = "Low Freq"
        '
        'TabPage4
        '
        Me.TabPage4.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.TabPage4.Controls.Add(Me.GroupBox5)
        Me.TabPage4.Controls.Add(Me.Label39)
        Me.TabPage4.Controls.Add(Me.Label38)
        Me.TabPage4.Controls.Add(Me.txtTBRepeat)
        Me.TabPage4.Controls.Add(Me.Label37)
        Me.TabPage4.Controls.Add(Me.txtTBCycles)
        Me.TabPage4.Controls.Add(Me.Label36)
        Me.TabPage4.Controls.Add(Me.txtTBFreq)
        Me.TabPage4.Controls.Add(Me.Label35)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(258, 408)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "Tone Burst"
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.Label47)
        Me.GroupBox5.Controls.Add(Me.txtTBToneLevel)
        Me.GroupBox5.Controls.Add(Me.Label48)
        Me.GroupBox5.Controls.Add(Me.Label40)
        Me.GroupBox5.Controls.Add(Me.TextBox1)
        Me.GroupBox5.Controls.Add(Me.Label43)
        Me.GroupBox5.Controls.Add(Me.chkUseTBHeatingTone)
        Me.GroupBox5.Controls.Add(Me.Label45)
        Me.GroupBox5.Controls.Add(Me.txtTBToneFreq)
        Me.GroupBox5.Controls.Add(Me.Label46)
        Me.GroupBox5.Location = New System.Drawing.Point(18, 175)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(220, 148)
        Me.GroupBox5.TabIndex = 37
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Add Tone"
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.Location = New System.Drawing.Point(93, 113)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(103, 13)
        Me.Label47.TabIndex = 47
        Me.Label47.Text = "(dB re Sweep Level)"
        '
        'txtTBToneLevel
        '
        Me.txtTBToneLevel.Location = New System.Drawing.Point(34, 109)
        Me.txtTBToneLevel.Name = "txtTBToneLevel"
        Me.txtTBToneLevel.Size = New System.Drawing.Size(54, 20)
        Me.txtTBToneLevel.TabIndex = 46
        '
        'Label48
        '
        Me.Label48.AutoSize = True
        Me.Label48.Location = New System.Drawing.Point(31, 94)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(33, 13)
        Me.Label48.TabIndex = 45
        Me.Label48.Text = "Level"
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Location = New System.Drawing.Point(93, 170)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(103, 13)
        Me.Label40.TabIndex = 44
        Me.Label40.Text = "(dB re Sweep Level)"
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(34, 166)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(54, 20)
        Me.TextBox1.TabIndex = 43
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.Location = New System.Drawing.Point(35, 151)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(33, 13)
        Me.Label43.TabIndex = 42
        Me.Label43.Text = "Level"
        '
        'chkUseTBHeatingTone
        '
        Me.chkUseTBHeatingTone.AutoSize = True
        Me.chkUseTBHeatingTone.Location = New System.Drawing.Point(41, 31)
        Me.chkUseTBHeatingTone.Name = "chkUseTBHeatingTone"
        Me.chkUseTBHeatingTone.Size = New System.Drawing.Size(129, 17)
        Me.chkUseTBHeatingTone.TabIndex = 38
        Me.chkUseTBHeatingTone.Text = "Include Heating Tone"
        Me.chkUseTBHeatingTone.UseVisualStyleBackColor = True
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.Location = New System.Drawing.Point(86, 71)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(26, 13)
        Me.Label45.TabIndex = 37
        Me.Label45.Text = "(Hz)"
        '
        'txtTBToneFreq
        '
        Me.txtTBToneFreq.Location = New System.Drawing.Point(34, 71)
        Me.txtTBToneFreq.Name = "txtTBToneFreq"
        Me.txtTBToneFreq.Size = New System.Drawing.Size(54, 20)
        Me.txtTBToneFreq.TabIndex = 36
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.Location = New System.Drawing.Point(31, 51)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(28, 13)
        Me.Label46.TabIndex = 35
        Me.Label46.Text = "Freq"
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Location = New System.Drawing.Point(197, 131)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(35, 13)
        Me.Label39.TabIndex = 25
        Me.Label39.Text = "[secs]"
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Location = New System.Drawing.Point(197, 56)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(26, 13)
        Me.Label38.TabIndex = 24
        Me.Label38.Text = "[Hz]"
        '
        'txtTBRepeat
        '
        Me.txtTBRepeat.Location = New System.Drawing.Point(121, 127)
        Me.txtTBRepeat.Name = "txtTBRepeat"
        Me.txtTBRepeat.Size = New System.Drawing.Size(69, 20)
        Me.txtTBRepeat.TabIndex = 23
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(39, 131)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(72, 13)
        Me.Label37.TabIndex = 22
        Me.Label37.Text = "Repeat Every"
        '
        'txtTBCycles
        '
        Me.txtTBCycles.Location = New System.Drawing.Point(121, 88)
        Me.txtTBCycles.Name = "txtTBCycles"
        Me.txtTBCycles.Size = New System.Drawing.Size(69, 20)
        Me.txtTBCycles.TabIndex = 21
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(21, 92)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(90, 13)
        Me.Label36.TabIndex = 20
        Me.Label36.Text = "Number of Cycles"
        '
        'txtTBFreq
        '
        Me.txtTBFreq.Location = New System.Drawing.Point(121, 52)
        Me.txtTBFreq.Name = "txtTBFreq"
        Me.txtTBFreq.Size = New System.Drawing.Size(69, 20)
        Me.txtTBFreq.TabIndex = 19
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(27, 56)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(84, 13)
        Me.Label35.TabIndex = 18
        Me.Label35.Text = "Burst Frequency"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(21, 6)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(96, 13)
        Me.Label1.TabIndex = 39
        Me.Label1.Text = "Select Signal Type"
        '
        'cmbSpec
        '
        Me.cmbSpec.FormattingEnabled = True
        Me.cmbSpec.Items.AddRange(New Object() {"Gaussian Noise", "Tone(s)", "Tone Burst", "Sine Ramp"})
        Me.cmbSpec.Location = New System.Drawing.Point(22, 23)
        Me.cmbSpec.Name = "cmbSpec"
        Me.cmbSpec.Size = New System.Drawing.Size(174, 21)
        Me.cmbSpec.TabIndex = 38
        '
        'TabPage9
        '
        Me.TabPage9.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.TabPage9.Controls.Add(Me.GroupBox6)
        Me.TabPage9.Controls.Add(Me.GroupBox3)
        Me.TabPage9.Location = New System.Drawing.Point(4, 22)
        Me.TabPage9.Name = "TabPage9"
        Me.TabPage9.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage9.Size = New System.Drawing.Size(314, 490)
        Me.TabPage9.TabIndex = 1
        Me.TabPage9.Text = "Filtering/Plot Control"
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me._Command1_2)
        Me.GroupBox6.Controls.Add(Me.Frame3)
        Me.GroupBox6.Controls.Add(Me.Frame9)
        Me.GroupBox6.Location = New System.Drawing.Point(4, 327)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(305, 154)
        Me.GroupBox6.TabIndex = 42
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Plot Control"
        '
        '_Command1_2
        '
        Me._Command1_2.BackColor = System.Drawing.SystemColors.Control
        Me._Command1_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._Command1_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Command1_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Command1_2.Location = New System.Drawing.Point(191, 112)
        Me._Command1_2.Name = "_Command1_2"
        Me._Command1_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Command1_2.Size = New System.Drawing.Size(89, 25)
        Me._Command1_2.TabIndex = 9
        Me._Command1_2.Text = "Refresh"
        Me._Command1_2.UseVisualStyleBackColor = False
        '
        'Frame3
        '
        Me.Frame3.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.Frame3.Controls.Add(Me.Y0AxisMax)
        Me.Frame3.Controls.Add(Me.Y0AxisMin)
        Me.Frame3.Controls.Add(Me._Label2_1)
        Me.Frame3.Controls.Add(Me._Label3_1)
        Me.Frame3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame3.Location = New System.Drawing.Point(27, 86)
        Me.Frame3.Name = "Frame3"
        Me.Frame3.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame3.Size = New System.Drawing.Size(153, 62)
        Me.Frame3.TabIndex = 10
        Me.Frame3.TabStop = False
        Me.Frame3.Text = "Vertical Axis"
        '
        'Y0AxisMax
        '
        Me.Y0AxisMax.AcceptsReturn = True
        Me.Y0AxisMax.BackColor = System.Drawing.SystemColors.Window
        Me.Y0AxisMax.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Y0AxisMax.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Y0AxisMax.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Y0AxisMax.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Y0AxisMax.Location = New System.Drawing.Point(98, 34)
        Me.Y0AxisMax.MaxLength = 0
        Me.Y0AxisMax.Name = "Y0AxisMax"
        Me.Y0AxisMax.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Y0AxisMax.Size = New System.Drawing.Size(41, 20)
        Me.Y0AxisMax.TabIndex = 5
        '
        'Y0AxisMin
        '
        Me.Y0AxisMin.AcceptsReturn = True
        Me.Y0AxisMin.BackColor = System.Drawing.SystemColors.Window
        Me.Y0AxisMin.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Y0AxisMin.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Y0AxisMin.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Y0AxisMin.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Y0AxisMin.Location = New System.Drawing.Point(33, 34)
        Me.Y0AxisMin.MaxLength = 0
        Me.Y0AxisMin.Name = "Y0AxisMin"
        Me.Y0AxisMin.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Y0AxisMin.Size = New System.Drawing.Size(41, 20)
        Me.Y0AxisMin.TabIndex = 4
        '
        '_Label2_1
        '
        Me._Label2_1.BackColor = System.Drawing.SystemColors.ScrollBar
        Me._Label2_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label2_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label2_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Label2_1.Location = New System.Drawing.Point(95, 18)
        Me._Label2_1.Name = "_Label2_1"
        Me._Label2_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label2_1.Size = New System.Drawing.Size(28, 17)
        Me._Label2_1.TabIndex = 7
        Me._Label2_1.Text = "Max"
        '
        '_Label3_1
        '
        Me._Label3_1.BackColor = System.Drawing.SystemColors.ScrollBar
        Me._Label3_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label3_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label3_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Label3_1.Location = New System.Drawing.Point(30, 18)
        Me._Label3_1.Name = "_Label3_1"
        Me._Label3_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label3_1.Size = New System.Drawing.Size(25, 17)
        Me._Label3_1.TabIndex = 6
        Me._Label3_1.Text = "Min"
        '
        'Frame9
        '
        Me.Frame9.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.Frame9.Controls.Add(Me.XAxisMin)
        Me.Frame9.Controls.Add(Me.XAxisMax)
        Me.Frame9.Controls.Add(Me.chkXLog)
        Me.Frame9.Controls.Add(Me._Label3_0)
        Me.Frame9.Controls.Add(Me._Label2_0)
        Me.Frame9.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame9.Location = New System.Drawing.Point(27, 16)
        Me.Frame9.Name = "Frame9"
        Me.Frame9.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame9.Size = New System.Drawing.Size(257, 63)
        Me.Frame9.TabIndex = 11
        Me.Frame9.TabStop = False
        Me.Frame9.Text = "Horizontal Axis"
        '
        'XAxisMin
        '
        Me.XAxisMin.AcceptsReturn = True
        Me.XAxisMin.BackColor = System.Drawing.SystemColors.Window
        Me.XAxisMin.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.XAxisMin.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.XAxisMin.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.XAxisMin.ForeColor = System.Drawing.SystemColors.WindowText
        Me.XAxisMin.Location = New System.Drawing.Point(33, 36)
        Me.XAxisMin.MaxLength = 0
        Me.XAxisMin.Name = "XAxisMin"
        Me.XAxisMin.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.XAxisMin.Size = New System.Drawing.Size(41, 20)
        Me.XAxisMin.TabIndex = 11
        '
        'XAxisMax
        '
        Me.XAxisMax.AcceptsReturn = True
        Me.XAxisMax.BackColor = System.Drawing.SystemColors.Window
        Me.XAxisMax.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.XAxisMax.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.XAxisMax.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.XAxisMax.ForeColor = System.Drawing.SystemColors.WindowText
        Me.XAxisMax.Location = New System.Drawing.Point(98, 36)
        Me.XAxisMax.MaxLength = 0
        Me.XAxisMax.Name = "XAxisMax"
        Me.XAxisMax.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.XAxisMax.Size = New System.Drawing.Size(41, 20)
        Me.XAxisMax.TabIndex = 10
        '
        'chkXLog
        '
        Me.chkXLog.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.chkXLog.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkXLog.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkXLog.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkXLog.Location = New System.Drawing.Point(161, 36)
        Me.chkXLog.Name = "chkXLog"
        Me.chkXLog.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkXLog.Size = New System.Drawing.Size(81, 17)
        Me.chkXLog.TabIndex = 9
        Me.chkXLog.Text = "Log Scale"
        Me.chkXLog.UseVisualStyleBackColor = False
        '
        '_Label3_0
        '
        Me._Label3_0.BackColor = System.Drawing.SystemColors.ScrollBar
        Me._Label3_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label3_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label3_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Label3_0.Location = New System.Drawing.Point(30, 21)
        Me._Label3_0.Name = "_Label3_0"
        Me._Label3_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label3_0.Size = New System.Drawing.Size(25, 17)
        Me._Label3_0.TabIndex = 13
        Me._Label3_0.Text = "Min"
        '
        '_Label2_0
        '
        Me._Label2_0.BackColor = System.Drawing.SystemColors.ScrollBar
        Me._Label2_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label2_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label2_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me._Label2_0.Location = New System.Drawing.Point(95, 21)
        Me._Label2_0.Name = "_Label2_0"
        Me._Label2_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label2_0.Size = New System.Drawing.Size(28, 17)
        Me._Label2_0.TabIndex = 12
        Me._Label2_0.Text = "Max"
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.GroupBox3.Controls.Add(Me.GroupBox7)
        Me.GroupBox3.Controls.Add(Me.TabControl2)
        Me.GroupBox3.Location = New System.Drawing.Point(4, 3)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(305, 319)
        Me.GroupBox3.TabIndex = 41
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Noise/Multitone Spectrum Shaping"
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.lblFilterLoss)
        Me.GroupBox7.Controls.Add(Me.GroupBox1)
        Me.GroupBox7.Controls.Add(Me.GroupBox2)
        Me.GroupBox7.Location = New System.Drawing.Point(12, 16)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(282, 161)
        Me.GroupBox7.TabIndex = 23
        Me.GroupBox7.TabStop = False
        '
        'lblFilterLoss
        '
        Me.lblFilterLoss.AutoSize = True
        Me.lblFilterLoss.Location = New System.Drawing.Point(12, 136)
        Me.lblFilterLoss.Name = "lblFilterLoss"
        Me.lblFilterLoss.Size = New System.Drawing.Size(123, 13)
        Me.lblFilterLoss.TabIndex = 22
        Me.lblFilterLoss.Text = "HP/LP Filter Loss Factor"
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.GroupBox1.Controls.Add(Me.cmbHPSlope)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.txtHP3dBFreq)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Location = New System.Drawing.Point(9, 9)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(124, 118)
        Me.GroupBox1.TabIndex = 20
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "HP Filter"
        '
        'cmbHPSlope
        '
        Me.cmbHPSlope.FormattingEnabled = True
        Me.cmbHPSlope.Items.AddRange(New Object() {"Bypass", "6dB/Oct.", "12dB/Oct.", "18dB/Oct.", "24dB/Oct.", "30dB/Oct.", "36db/Oct."})
        Me.cmbHPSlope.Location = New System.Drawing.Point(29, 37)
        Me.cmbHPSlope.Name = "cmbHPSlope"
        Me.cmbHPSlope.Size = New System.Drawing.Size(68, 21)
        Me.cmbHPSlope.TabIndex = 19
        Me.cmbHPSlope.Text = "Bypass"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(29, 22)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(34, 13)
        Me.Label4.TabIndex = 18
        Me.Label4.Text = "Slope"
        '
        'txtHP3dBFreq
        '
        Me.txtHP3dBFreq.Location = New System.Drawing.Point(29, 84)
        Me.txtHP3dBFreq.Name = "txtHP3dBFreq"
        Me.txtHP3dBFreq.Size = New System.Drawing.Size(69, 20)
        Me.txtHP3dBFreq.TabIndex = 17
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(29, 68)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(75, 13)
        Me.Label3.TabIndex = 16
        Me.Label3.Text = "-3dB Freq [Hz]"
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.GroupBox2.Controls.Add(Me.cmbLPSlope)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.txtLP3dBFreq)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Location = New System.Drawing.Point(148, 10)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(124, 117)
        Me.GroupBox2.TabIndex = 21
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "LP Filter"
        '
        'cmbLPSlope
        '
        Me.cmbLPSlope.FormattingEnabled = True
        Me.cmbLPSlope.Items.AddRange(New Object() {"Bypass", "6dB/Octave", "12dB/Octave", "18dB/Octave", "24dB/Octave", "30dB/Octave", "36db/Octave"})
        Me.cmbLPSlope.Location = New System.Drawing.Point(24, 36)
        Me.cmbLPSlope.Name = "cmbLPSlope"
        Me.cmbLPSlope.Size = New System.Drawing.Size(66, 21)
        Me.cmbLPSlope.TabIndex = 19
        Me.cmbLPSlope.Text = "Bypass"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(20, 22)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(34, 13)
        Me.Label5.TabIndex = 18
        Me.Label5.Text = "Slope"
        '
        'txtLP3dBFreq
        '
        Me.txtLP3dBFreq.Location = New System.Drawing.Point(24, 83)
        Me.txtLP3dBFreq.Name = "txtLP3dBFreq"
        Me.txtLP3dBFreq.Size = New System.Drawing.Size(69, 20)
        Me.txtLP3dBFreq.TabIndex = 17
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(24, 67)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(75, 13)
        Me.Label6.TabIndex = 16
        Me.Label6.Text = "-3dB Freq [Hz]"
        '
        'TabControl2
        '
        Me.TabControl2.Controls.Add(Me.TabPage6)
        Me.TabControl2.Controls.Add(Me.TabPage7)
        Me.TabControl2.Controls.Add(Me.TabPage5)
        Me.TabControl2.Location = New System.Drawing.Point(36, 183)
        Me.TabControl2.Name = "TabControl2"
        Me.TabControl2.SelectedIndex = 0
        Me.TabControl2.Size = New System.Drawing.Size(248, 118)
        Me.TabControl2.TabIndex = 6
        '
        'TabPage6
        '
        Me.TabPage6.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.TabPage6.Controls.Add(Me.RadioButton5)
        Me.TabPage6.Controls.Add(Me.RadioButton3)
        Me.TabPage6.Controls.Add(Me.RadioButton1)
        Me.TabPage6.Controls.Add(Me.RadioButton4)
        Me.TabPage6.Controls.Add(Me.RadioButton2)
        Me.TabPage6.Location = New System.Drawing.Point(4, 22)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage6.Size = New System.Drawing.Size(240, 92)
        Me.TabPage6.TabIndex = 0
        Me.TabPage6.Text = "Color"
        '
        'RadioButton5
        '
        Me.RadioButton5.AutoSize = True
        Me.RadioButton5.Location = New System.Drawing.Point(160, 25)
        Me.RadioButton5.Name = "RadioButton5"
        Me.RadioButton5.Size = New System.Drawing.Size(69, 17)
        Me.RadioButton5.TabIndex = 4
        Me.RadioButton5.Text = "IEC268-1"
        Me.RadioButton5.UseVisualStyleBackColor = True
        '
        'RadioButton3
        '
        Me.RadioButton3.AutoSize = True
        Me.RadioButton3.Location = New System.Drawing.Point(93, 25)
        Me.RadioButton3.Name = "RadioButton3"
        Me.RadioButton3.Size = New System.Drawing.Size(55, 17)
        Me.RadioButton3.TabIndex = 2
        Me.RadioButton3.Text = "Brown"
        Me.RadioButton3.UseVisualStyleBackColor = True
        '
        'RadioButton1
        '
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.Checked = True
        Me.RadioButton1.Location = New System.Drawing.Point(24, 25)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(53, 17)
        Me.RadioButton1.TabIndex = 0
        Me.RadioButton1.TabStop = True
        Me.RadioButton1.Text = "White"
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'RadioButton4
        '
        Me.RadioButton4.AutoSize = True
        Me.RadioButton4.Location = New System.Drawing.Point(93, 61)
        Me.RadioButton4.Name = "RadioButton4"
        Me.RadioButton4.Size = New System.Drawing.Size(65, 17)
        Me.RadioButton4.TabIndex = 3
        Me.RadioButton4.Text = "RS426B"
        Me.RadioButton4.UseVisualStyleBackColor = True
        '
        'RadioButton2
        '
        Me.RadioButton2.AutoSize = True
        Me.RadioButton2.Location = New System.Drawing.Point(24, 61)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(46, 17)
        Me.RadioButton2.TabIndex = 1
        Me.RadioButton2.Text = "Pink"
        Me.RadioButton2.UseVisualStyleBackColor = True
        '
        'TabPage7
        '
        Me.TabPage7.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.TabPage7.Controls.Add(Me.grdBQ)
        Me.TabPage7.Location = New System.Drawing.Point(4, 22)
        Me.TabPage7.Name = "TabPage7"
        Me.TabPage7.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage7.Size = New System.Drawing.Size(240, 92)
        Me.TabPage7.TabIndex = 1
        Me.TabPage7.Text = "Bi-Quads"
        '
        'grdBQ
        '
        Me.grdBQ.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdBQ.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.FNum, Me.Gain, Me.f0, Me.Q})
        Me.grdBQ.Location = New System.Drawing.Point(14, 6)
        Me.grdBQ.Name = "grdBQ"
        Me.grdBQ.RowHeadersVisible = False
        Me.grdBQ.Size = New System.Drawing.Size(194, 79)
        Me.grdBQ.TabIndex = 5
        '
        'FNum
        '
        Me.FNum.HeaderText = "#"
        Me.FNum.Name = "FNum"
        Me.FNum.ReadOnly = True
        Me.FNum.Width = 30
        '
        'Gain
        '
        Me.Gain.HeaderText = "G"
        Me.Gain.Name = "Gain"
        Me.Gain.Width = 40
        '
        'f0
        '
        Me.f0.HeaderText = "f0"
        Me.f0.Name = "f0"
        Me.f0.Width = 40
        '
        'Q
        '
        Me.Q.HeaderText = "Q"
        Me.Q.Name = "Q"
        Me.Q.Width = 40
        '
        'TabPage5
        '
        Me.TabPage5.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.TabPage5.Controls.Add(Me.gridPoleZero)
        Me.TabPage5.Location = New System.Drawing.Point(4, 22)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Size = New System.Drawing.Size(240, 92)
        Me.TabPage5.TabIndex = 2
        Me.TabPage5.Text = "Poles/Zeros"
        '
        'gridPoleZero
        '
        Me.gridPoleZero.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.gridPoleZero.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn9, Me.DataGridViewTextBoxColumn10})
        Me.gridPoleZero.Location = New System.Drawing.Point(15, 6)
        Me.gridPoleZero.Name = "gridPoleZero"
        Me.gridPoleZero.Size = New System.Drawing.Size(193, 79)
        Me.gridPoleZero.TabIndex = 8
        '
        'DataGridViewTextBoxColumn9
        '
        Me.DataGridViewTextBoxColumn9.HeaderText = "P/Z"
        Me.DataGridViewTextBoxColumn9.Name = "DataGridViewTextBoxColumn9"
        Me.DataGridViewTextBoxColumn9.ToolTipText = "Double Click to Toggle betweek (P)ole and (Zero)"
        Me.DataGridViewTextBoxColumn9.Width = 40
        '
        'DataGridViewTextBoxColumn10
        '
        Me.DataGridViewTextBoxColumn10.HeaderText = "f0"
        Me.DataGridViewTextBoxColumn10.Name = "DataGridViewTextBoxColumn10"
        Me.DataGridViewTextBoxColumn10.Width = 40
        '
        'btnSaveWave
        '
        Me.btnSaveWave.Location = New System.Drawing.Point(775, 537)
        Me.btnSaveWave.Name = "btnSaveWave"
        Me.btnSaveWave.Size = New System.Drawing.Size(81, 21)
        Me.btnSaveWave.TabIndex = 62
        Me.btnSaveWave.Text = "Save Wave"
        Me.btnSaveWave.UseVisualStyleBackColor = True
        '
        'btnListen
        '
        Me.btnListen.Location = New System.Drawing.Point(688, 537)
        Me.btnListen.Name = "btnListen"
        Me.btnListen.Size = New System.Drawing.Size(81, 21)
        Me.btnListen.TabIndex = 61
        Me.btnListen.Text = "Listen"
        Me.btnListen.UseVisualStyleBackColor = True
        '
        'btnGenSig
        '
        Me.btnGenSig.Location = New System.Drawing.Point(601, 537)
        Me.btnGenSig.Name = "btnGenSig"
        Me.btnGenSig.Size = New System.Drawing.Size(81, 21)
        Me.btnGenSig.TabIndex = 60
        Me.btnGenSig.Text = "Generate"
        Me.btnGenSig.UseVisualStyleBackColor = True
        '
        'frmSigMaker
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.ClientSize = New System.Drawing.Size(911, 570)
        Me.Controls.Add(Me.btnSaveWave)
        Me.Controls.Add(Me.btnListen)
        Me.Controls.Add(Me.btnGenSig)
        Me.Controls.Add(Me.TabControl3)
        Me.Controls.Add(Me.lblActSpectrum)
        Me.Controls.Add(Me.lbl3rdOctInt)
        Me.Controls.Add(Me.lblTargSpect)
        Me.Controls.Add(Me.lblAxisX0)
        Me.Controls.Add(Me.lblAxisY0)
        Me.Controls.Add(Me.X0)
        Me.Controls.Add(Me.Y0)
        Me.Controls.Add(Me.graph)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "frmSigMaker"
        Me.Text = "Signal Maker"
        CType(Me.X0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Y0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.graph, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl3.ResumeLayout(False)
        Me.TabPage8.ResumeLayout(False)
        Me.TabPage8.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        CType(Me.grdSpect, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.TabPage9.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.Frame3.ResumeLayout(False)
        Me.Frame3.PerformLayout()
        Me.Frame9.ResumeLayout(False)
        Me.Frame9.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.TabControl2.ResumeLayout(False)
        Me.TabPage6.ResumeLayout(False)
        Me.TabPage6.PerformLayout()
        Me.TabPage7.ResumeLayout(False)
        CType(Me.grdBQ, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage5.ResumeLayout(False)
        CType(Me.gridPoleZero, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
