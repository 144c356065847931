Partial Class frmSigMakerOld
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSigMakerOld))
        Me.lblAxisY0 = New System.Windows.Forms.Label()
        Me.X0 = New System.Windows.Forms.PictureBox()
        Me.Y0 = New System.Windows.Forms.PictureBox()
        Me.graph = New System.Windows.Forms.PictureBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.btnSaveWave = New System.Windows.Forms.Button()
        Me.Label59 = New System.Windows.Forms.Label()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.lblFilterVoltageLoss = New System.Windows.Forms.Label()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.lblFilterLoss = New System.Windows.Forms.Label()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.RadioButton4 = New System.Windows.Forms.RadioButton()
        Me.RadioButton3 = New System.Windows.Forms.RadioButton()
        Me.RadioButton2 = New System.Windows.Forms.RadioButton()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.cmbLPSlope = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtLP3dBFreq = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.cmbHPSlope = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtHP3dBFreq = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.btnClear = New System.Windows.Forms.Button()
        Me.lblFreqRes = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.txtStopFreq = New System.Windows.Forms.TextBox()
        Me.txtStartFreq = New System.Windows.Forms.TextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.btnAddMTRange = New System.Windows.Forms.Button()
        Me.cmbFreqSpace = New System.Windows.Forms.ComboBox()
        Me.grdSpect = New System.Windows.Forms.DataGridView()
        Me.Freq = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Level = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Phase = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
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
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label58 = New System.Windows.Forms.Label()
        Me.lblActCF = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label57 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.lblFileLength = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.txtCFTol = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.btnListen = New System.Windows.Forms.Button()
        Me.btnGenSig = New System.Windows.Forms.Button()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.cmbFFTOrder = New System.Windows.Forms.ComboBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.txtSigName = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.txtCF = New System.Windows.Forms.TextBox()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmbSpec = New System.Windows.Forms.ComboBox()
        Me.lblAxisX0 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        CType(Me.X0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Y0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.graph, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        CType(Me.grdSpect, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblAxisY0
        '
        Me.lblAxisY0.AutoSize = True
        Me.lblAxisY0.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.lblAxisY0.Location = New System.Drawing.Point(27, 82)
        Me.lblAxisY0.Name = "lblAxisY0"
        Me.lblAxisY0.Size = New System.Drawing.Size(39, 13)
        Me.lblAxisY0.TabIndex = 53
        Me.lblAxisY0.Text = "Label1"
        Me.lblAxisY0.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'X0
        '
        Me.X0.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.X0.Location = New System.Drawing.Point(115, 421)
        Me.X0.Name = "X0"
        Me.X0.Size = New System.Drawing.Size(510, 24)
        Me.X0.TabIndex = 52
        Me.X0.TabStop = False
        '
        'Y0
        '
        Me.Y0.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.Y0.Location = New System.Drawing.Point(86, 37)
        Me.Y0.Name = "Y0"
        Me.Y0.Size = New System.Drawing.Size(33, 382)
        Me.Y0.TabIndex = 51
        Me.Y0.TabStop = False
        '
        'graph
        '
        Me.graph.BackColor = System.Drawing.Color.White
        Me.graph.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.graph.Location = New System.Drawing.Point(120, 42)
        Me.graph.Name = "graph"
        Me.graph.Size = New System.Drawing.Size(493, 373)
        Me.graph.TabIndex = 50
        Me.graph.TabStop = False
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.Panel1.Controls.Add(Me.btnSaveWave)
        Me.Panel1.Controls.Add(Me.Label59)
        Me.Panel1.Controls.Add(Me.TabControl1)
        Me.Panel1.Controls.Add(Me.Label11)
        Me.Panel1.Controls.Add(Me.Label58)
        Me.Panel1.Controls.Add(Me.lblActCF)
        Me.Panel1.Controls.Add(Me.Label20)
        Me.Panel1.Controls.Add(Me.Label57)
        Me.Panel1.Controls.Add(Me.Label18)
        Me.Panel1.Controls.Add(Me.Label56)
        Me.Panel1.Controls.Add(Me.Label14)
        Me.Panel1.Controls.Add(Me.Label55)
        Me.Panel1.Controls.Add(Me.Label13)
        Me.Panel1.Controls.Add(Me.Label12)
        Me.Panel1.Controls.Add(Me.Label54)
        Me.Panel1.Controls.Add(Me.lblFileLength)
        Me.Panel1.Controls.Add(Me.Label10)
        Me.Panel1.Controls.Add(Me.Label53)
        Me.Panel1.Controls.Add(Me.txtCFTol)
        Me.Panel1.Controls.Add(Me.Label9)
        Me.Panel1.Controls.Add(Me.btnListen)
        Me.Panel1.Controls.Add(Me.btnGenSig)
        Me.Panel1.Controls.Add(Me.Label52)
        Me.Panel1.Controls.Add(Me.cmbFFTOrder)
        Me.Panel1.Controls.Add(Me.Label8)
        Me.Panel1.Controls.Add(Me.Label51)
        Me.Panel1.Controls.Add(Me.txtSigName)
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Controls.Add(Me.Label50)
        Me.Panel1.Controls.Add(Me.txtCF)
        Me.Panel1.Controls.Add(Me.Label49)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.cmbSpec)
        Me.Panel1.Location = New System.Drawing.Point(627, 24)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(304, 505)
        Me.Panel1.TabIndex = 54
        '
        'btnSaveWave
        '
        Me.btnSaveWave.Location = New System.Drawing.Point(204, 473)
        Me.btnSaveWave.Name = "btnSaveWave"
        Me.btnSaveWave.Size = New System.Drawing.Size(81, 21)
        Me.btnSaveWave.TabIndex = 38
        Me.btnSaveWave.Text = "Save Wave"
        Me.btnSaveWave.UseVisualStyleBackColor = True
        '
        'Label59
        '
        Me.Label59.AutoSize = True
        Me.Label59.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.Label59.Location = New System.Drawing.Point(262, 117)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(26, 13)
        Me.Label59.TabIndex = 35
        Me.Label59.Text = "(dB)"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Location = New System.Drawing.Point(32, 151)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(266, 307)
        Me.TabControl1.TabIndex = 37
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.TabPage1.Controls.Add(Me.lblFilterVoltageLoss)
        Me.TabPage1.Controls.Add(Me.Label44)
        Me.TabPage1.Controls.Add(Me.Label42)
        Me.TabPage1.Controls.Add(Me.lblFilterLoss)
        Me.TabPage1.Controls.Add(Me.Label41)
        Me.TabPage1.Controls.Add(Me.GroupBox3)
        Me.TabPage1.Controls.Add(Me.GroupBox2)
        Me.TabPage1.Controls.Add(Me.GroupBox1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(258, 281)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Filters"
        '
        'lblFilterVoltageLoss
        '
        Me.lblFilterVoltageLoss.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblFilterVoltageLoss.Location = New System.Drawing.Point(209, 138)
        Me.lblFilterVoltageLoss.Name = "lblFilterVoltageLoss"
        Me.lblFilterVoltageLoss.Size = New System.Drawing.Size(36, 20)
        Me.lblFilterVoltageLoss.TabIndex = 39
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.Label44.Location = New System.Drawing.Point(130, 145)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(76, 13)
        Me.Label44.TabIndex = 38
        Me.Label44.Text = "Voltage Factor"
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Location = New System.Drawing.Point(96, 145)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(26, 13)
        Me.Label42.TabIndex = 37
        Me.Label42.Text = "(dB)"
        '
        'lblFilterLoss
        '
        Me.lblFilterLoss.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblFilterLoss.Location = New System.Drawing.Point(60, 138)
        Me.lblFilterLoss.Name = "lblFilterLoss"
        Me.lblFilterLoss.Size = New System.Drawing.Size(36, 20)
        Me.lblFilterLoss.TabIndex = 36
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.Label41.Location = New System.Drawing.Point(6, 145)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(54, 13)
        Me.Label41.TabIndex = 35
        Me.Label41.Text = "Filter Loss"
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.GroupBox3.Controls.Add(Me.RadioButton4)
        Me.GroupBox3.Controls.Add(Me.RadioButton3)
        Me.GroupBox3.Controls.Add(Me.RadioButton2)
        Me.GroupBox3.Controls.Add(Me.RadioButton1)
        Me.GroupBox3.Location = New System.Drawing.Point(9, 167)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(240, 106)
        Me.GroupBox3.TabIndex = 22
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Coloring"
        '
        'RadioButton4
        '
        Me.RadioButton4.AutoSize = True
        Me.RadioButton4.Location = New System.Drawing.Point(64, 85)
        Me.RadioButton4.Name = "RadioButton4"
        Me.RadioButton4.Size = New System.Drawing.Size(65, 17)
        Me.RadioButton4.TabIndex = 3
        Me.RadioButton4.Text = "RS426B"
        Me.RadioButton4.UseVisualStyleBackColor = True
        '
        'RadioButton3
        '
        Me.RadioButton3.AutoSize = True
        Me.RadioButton3.Location = New System.Drawing.Point(64, 65)
        Me.RadioButton3.Name = "RadioButton3"
        Me.RadioButton3.Size = New System.Drawing.Size(55, 17)
        Me.RadioButton3.TabIndex = 2
        Me.RadioButton3.Text = "Brown"
        Me.RadioButton3.UseVisualStyleBackColor = True
        '
        'RadioButton2
        '
        Me.RadioButton2.AutoSize = True
        Me.RadioButton2.Location = New System.Drawing.Point(64, 45)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(46, 17)
        Me.RadioButton2.TabIndex = 1
        Me.RadioButton2.Text = "Pink"
        Me.RadioButton2.UseVisualStyleBackColor = True
        '
        'RadioButton1
        '
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.Checked = True
        Me.RadioButton1.Location = New System.Drawing.Point(64, 25)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(53, 17)
        Me.RadioButton1.TabIndex = 0
        Me.RadioButton1.TabStop = True
        Me.RadioButton1.Text = "White"
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.GroupBox2.Controls.Add(Me.cmbLPSlope)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.txtLP3dBFreq)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Location = New System.Drawing.Point(140, 17)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(111, 115)
        Me.GroupBox2.TabIndex = 21
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "LP Filter"
        '
        'cmbLPSlope
        '
        Me.cmbLPSlope.FormattingEnabled = True
        Me.cmbLPSlope.Items.AddRange(New Object() {"Bypass", "6dB/Octave", "12dB/Octave", "18dB/Octave", "24dB/Octave", "30dB/Octave", "36db/Octave"})
        Me.cmbLPSlope.Location = New System.Drawing.Point(21, 38)
        Me.cmbLPSlope.Name = "cmbLPSlope"
        Me.cmbLPSlope.Size = New System.Drawing.Size(66, 21)
        Me.cmbLPSlope.TabIndex = 19
        Me.cmbLPSlope.Text = "Bypass"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.Label5.Location = New System.Drawing.Point(18, 21)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(34, 13)
        Me.Label5.TabIndex = 18
        Me.Label5.Text = "Slope"
        '
        'txtLP3dBFreq
        '
        Me.txtLP3dBFreq.Location = New System.Drawing.Point(23, 85)
        Me.txtLP3dBFreq.Name = "txtLP3dBFreq"
        Me.txtLP3dBFreq.Size = New System.Drawing.Size(69, 20)
        Me.txtLP3dBFreq.TabIndex = 17
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.Label6.Location = New System.Drawing.Point(23, 69)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(75, 13)
        Me.Label6.TabIndex = 16
        Me.Label6.Text = "-3dB Freq [Hz]"
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.GroupBox1.Controls.Add(Me.cmbHPSlope)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.txtHP3dBFreq)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Location = New System.Drawing.Point(7, 17)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(124, 116)
        Me.GroupBox1.TabIndex = 20
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "HP Filter"
        '
        'cmbHPSlope
        '
        Me.cmbHPSlope.FormattingEnabled = True
        Me.cmbHPSlope.Items.AddRange(New Object() {"Bypass", "6dB/Oct.", "12dB/Oct.", "18dB/Oct.", "24dB/Oct.", "30dB/Oct.", "36db/Oct."})
        Me.cmbHPSlope.Location = New System.Drawing.Point(32, 42)
        Me.cmbHPSlope.Name = "cmbHPSlope"
        Me.cmbHPSlope.Size = New System.Drawing.Size(68, 21)
        Me.cmbHPSlope.TabIndex = 19
        Me.cmbHPSlope.Text = "Bypass"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.Label4.Location = New System.Drawing.Point(29, 26)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(34, 13)
        Me.Label4.TabIndex = 18
        Me.Label4.Text = "Slope"
        '
        'txtHP3dBFreq
        '
        Me.txtHP3dBFreq.Location = New System.Drawing.Point(32, 89)
        Me.txtHP3dBFreq.Name = "txtHP3dBFreq"
        Me.txtHP3dBFreq.Size = New System.Drawing.Size(69, 20)
        Me.txtHP3dBFreq.TabIndex = 17
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.Label3.Location = New System.Drawing.Point(29, 73)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(75, 13)
        Me.Label3.TabIndex = 16
        Me.Label3.Text = "-3dB Freq [Hz]"
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.TabPage2.Controls.Add(Me.btnClear)
        Me.TabPage2.Controls.Add(Me.lblFreqRes)
        Me.TabPage2.Controls.Add(Me.Label25)
        Me.TabPage2.Controls.Add(Me.Label24)
        Me.TabPage2.Controls.Add(Me.txtStopFreq)
        Me.TabPage2.Controls.Add(Me.txtStartFreq)
        Me.TabPage2.Controls.Add(Me.Label21)
        Me.TabPage2.Controls.Add(Me.Label19)
        Me.TabPage2.Controls.Add(Me.btnAddMTRange)
        Me.TabPage2.Controls.Add(Me.cmbFreqSpace)
        Me.TabPage2.Controls.Add(Me.grdSpect)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(258, 281)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "MultiTone Setup"
        '
        'btnClear
        '
        Me.btnClear.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnClear.Location = New System.Drawing.Point(168, 89)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(76, 23)
        Me.btnClear.TabIndex = 30
        Me.btnClear.Text = "Clear"
        Me.btnClear.UseVisualStyleBackColor = True
        '
        'lblFreqRes
        '
        Me.lblFreqRes.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblFreqRes.Location = New System.Drawing.Point(174, 29)
        Me.lblFreqRes.Name = "lblFreqRes"
        Me.lblFreqRes.Size = New System.Drawing.Size(59, 17)
        Me.lblFreqRes.TabIndex = 29
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.Label25.Location = New System.Drawing.Point(164, 12)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(84, 13)
        Me.Label25.TabIndex = 28
        Me.Label25.Text = "Freq. Resolution"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.Label24.Location = New System.Drawing.Point(15, 9)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(99, 13)
        Me.Label24.TabIndex = 27
        Me.Label24.Text = "Frequency Spacing"
        '
        'txtStopFreq
        '
        Me.txtStopFreq.Location = New System.Drawing.Point(96, 76)
        Me.txtStopFreq.Name = "txtStopFreq"
        Me.txtStopFreq.Size = New System.Drawing.Size(50, 20)
        Me.txtStopFreq.TabIndex = 26
        '
        'txtStartFreq
        '
        Me.txtStartFreq.Location = New System.Drawing.Point(19, 77)
        Me.txtStartFreq.Name = "txtStartFreq"
        Me.txtStartFreq.Size = New System.Drawing.Size(58, 20)
        Me.txtStartFreq.TabIndex = 25
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.Label21.Location = New System.Drawing.Point(90, 61)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(53, 13)
        Me.Label21.TabIndex = 24
        Me.Label21.Text = "Stop Freq"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.Label19.Location = New System.Drawing.Point(20, 61)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(53, 13)
        Me.Label19.TabIndex = 23
        Me.Label19.Text = "Start Freq"
        '
        'btnAddMTRange
        '
        Me.btnAddMTRange.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnAddMTRange.Location = New System.Drawing.Point(168, 60)
        Me.btnAddMTRange.Name = "btnAddMTRange"
        Me.btnAddMTRange.Size = New System.Drawing.Size(76, 23)
        Me.btnAddMTRange.TabIndex = 22
        Me.btnAddMTRange.Text = "Add Range"
        Me.btnAddMTRange.UseVisualStyleBackColor = True
        '
        'cmbFreqSpace
        '
        Me.cmbFreqSpace.FormattingEnabled = True
        Me.cmbFreqSpace.Location = New System.Drawing.Point(14, 25)
        Me.cmbFreqSpace.Name = "cmbFreqSpace"
        Me.cmbFreqSpace.Size = New System.Drawing.Size(144, 21)
        Me.cmbFreqSpace.TabIndex = 21
        '
        'grdSpect
        '
        Me.grdSpect.AllowUserToAddRows = False
        Me.grdSpect.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.ColumnHeader
        Me.grdSpect.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdSpect.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Freq, Me.Level, Me.Phase})
        Me.grdSpect.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnKeystroke
        Me.grdSpect.Enabled = False
        Me.grdSpect.Location = New System.Drawing.Point(8, 120)
        Me.grdSpect.Name = "grdSpect"
        Me.grdSpect.RowHeadersWidth = 20
        Me.grdSpect.Size = New System.Drawing.Size(242, 155)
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
        'TabPage3
        '
        Me.TabPage3.BackColor = System.Drawing.SystemColors.ScrollBar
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
        Me.TabPage3.Size = New System.Drawing.Size(258, 281)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Sine Ramp"
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.Label33.Location = New System.Drawing.Point(133, 96)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(35, 13)
        Me.Label33.TabIndex = 44
        Me.Label33.Text = "(secs)"
        '
        'txtRampTime
        '
        Me.txtRampTime.Location = New System.Drawing.Point(62, 93)
        Me.txtRampTime.Name = "txtRampTime"
        Me.txtRampTime.Size = New System.Drawing.Size(54, 20)
        Me.txtRampTime.TabIndex = 43
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.Label34.Location = New System.Drawing.Point(61, 77)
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
        Me.GroupBox4.Location = New System.Drawing.Point(21, 122)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(220, 149)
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
        Me.Label30.Location = New System.Drawing.Point(186, 45)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(26, 13)
        Me.Label30.TabIndex = 34
        Me.Label30.Text = "(Hz)"
        '
        'txtSRHighFreq
        '
        Me.txtSRHighFreq.Location = New System.Drawing.Point(136, 41)
        Me.txtSRHighFreq.Name = "txtSRHighFreq"
        Me.txtSRHighFreq.Size = New System.Drawing.Size(50, 20)
        Me.txtSRHighFreq.TabIndex = 30
        '
        'txtSRLowFreq
        '
        Me.txtSRLowFreq.Location = New System.Drawing.Point(59, 42)
        Me.txtSRLowFreq.Name = "txtSRLowFreq"
        Me.txtSRLowFreq.Size = New System.Drawing.Size(58, 20)
        Me.txtSRLowFreq.TabIndex = 29
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.Label26.Location = New System.Drawing.Point(130, 26)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(53, 13)
        Me.Label26.TabIndex = 28
        Me.Label26.Text = "High Freq"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.Label27.Location = New System.Drawing.Point(60, 26)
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
        Me.TabPage4.Size = New System.Drawing.Size(258, 281)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "Tone Burst"
        '
        'GroupBox5
        '
        Me.GroupBox5.BackColor = System.Drawing.SystemColors.ScrollBar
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
        Me.GroupBox5.Location = New System.Drawing.Point(23, 139)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(220, 123)
        Me.GroupBox5.TabIndex = 37
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Add Tone"
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.Label47.Location = New System.Drawing.Point(97, 101)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(106, 13)
        Me.Label47.TabIndex = 47
        Me.Label47.Text = "(dBVpk re Burst Vpk)"
        '
        'txtTBToneLevel
        '
        Me.txtTBToneLevel.Location = New System.Drawing.Point(38, 97)
        Me.txtTBToneLevel.Name = "txtTBToneLevel"
        Me.txtTBToneLevel.Size = New System.Drawing.Size(54, 20)
        Me.txtTBToneLevel.TabIndex = 46
        '
        'Label48
        '
        Me.Label48.AutoSize = True
        Me.Label48.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.Label48.Location = New System.Drawing.Point(35, 82)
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
        Me.chkUseTBHeatingTone.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.chkUseTBHeatingTone.Location = New System.Drawing.Point(45, 19)
        Me.chkUseTBHeatingTone.Name = "chkUseTBHeatingTone"
        Me.chkUseTBHeatingTone.Size = New System.Drawing.Size(129, 17)
        Me.chkUseTBHeatingTone.TabIndex = 38
        Me.chkUseTBHeatingTone.Text = "Include Heating Tone"
        Me.chkUseTBHeatingTone.UseVisualStyleBackColor = False
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.Label45.Location = New System.Drawing.Point(90, 59)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(26, 13)
        Me.Label45.TabIndex = 37
        Me.Label45.Text = "(Hz)"
        '
        'txtTBToneFreq
        '
        Me.txtTBToneFreq.Location = New System.Drawing.Point(38, 59)
        Me.txtTBToneFreq.Name = "txtTBToneFreq"
        Me.txtTBToneFreq.Size = New System.Drawing.Size(54, 20)
        Me.txtTBToneFreq.TabIndex = 36
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.Label46.Location = New System.Drawing.Point(35, 39)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(28, 13)
        Me.Label46.TabIndex = 35
        Me.Label46.Text = "Freq"
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.Label39.Location = New System.Drawing.Point(208, 107)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(35, 13)
        Me.Label39.TabIndex = 25
        Me.Label39.Text = "[secs]"
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.Label38.Location = New System.Drawing.Point(208, 32)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(26, 13)
        Me.Label38.TabIndex = 24
        Me.Label38.Text = "[Hz]"
        '
        'txtTBRepeat
        '
        Me.txtTBRepeat.Location = New System.Drawing.Point(132, 103)
        Me.txtTBRepeat.Name = "txtTBRepeat"
        Me.txtTBRepeat.Size = New System.Drawing.Size(69, 20)
        Me.txtTBRepeat.TabIndex = 23
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.Label37.Location = New System.Drawing.Point(50, 107)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(72, 13)
        Me.Label37.TabIndex = 22
        Me.Label37.Text = "Repeat Every"
        '
        'txtTBCycles
        '
        Me.txtTBCycles.Location = New System.Drawing.Point(132, 64)
        Me.txtTBCycles.Name = "txtTBCycles"
        Me.txtTBCycles.Size = New System.Drawing.Size(69, 20)
        Me.txtTBCycles.TabIndex = 21
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.Label36.Location = New System.Drawing.Point(32, 68)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(90, 13)
        Me.Label36.TabIndex = 20
        Me.Label36.Text = "Number of Cycles"
        '
        'txtTBFreq
        '
        Me.txtTBFreq.Location = New System.Drawing.Point(132, 28)
        Me.txtTBFreq.Name = "txtTBFreq"
        Me.txtTBFreq.Size = New System.Drawing.Size(69, 20)
        Me.txtTBFreq.TabIndex = 19
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.Label35.Location = New System.Drawing.Point(38, 32)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(84, 13)
        Me.Label35.TabIndex = 18
        Me.Label35.Text = "Burst Frequency"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(262, 117)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(26, 13)
        Me.Label11.TabIndex = 35
        Me.Label11.Text = "(dB)"
        '
        'Label58
        '
        Me.Label58.AutoSize = True
        Me.Label58.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.Label58.Location = New System.Drawing.Point(200, 99)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(53, 13)
        Me.Label58.TabIndex = 33
        Me.Label58.Text = "Actual CF"
        '
        'lblActCF
        '
        Me.lblActCF.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblActCF.Location = New System.Drawing.Point(202, 115)
        Me.lblActCF.Name = "lblActCF"
        Me.lblActCF.Size = New System.Drawing.Size(58, 20)
        Me.lblActCF.TabIndex = 34
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.Label20.Location = New System.Drawing.Point(200, 99)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(53, 13)
        Me.Label20.TabIndex = 33
        Me.Label20.Text = "Actual CF"
        '
        'Label57
        '
        Me.Label57.AutoSize = True
        Me.Label57.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.Label57.Location = New System.Drawing.Point(262, 28)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(26, 13)
        Me.Label57.TabIndex = 31
        Me.Label57.Text = "(dB)"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(-843, -159)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(85, 13)
        Me.Label18.TabIndex = 32
        Me.Label18.Text = "Mult-Tone Editor"
        '
        'Label56
        '
        Me.Label56.AutoSize = True
        Me.Label56.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.Label56.Location = New System.Drawing.Point(262, 75)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(21, 13)
        Me.Label56.TabIndex = 30
        Me.Label56.Text = "(%)"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(262, 28)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(26, 13)
        Me.Label14.TabIndex = 31
        Me.Label14.Text = "(dB)"
        '
        'Label55
        '
        Me.Label55.AutoSize = True
        Me.Label55.Location = New System.Drawing.Point(160, 115)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(35, 13)
        Me.Label55.TabIndex = 29
        Me.Label55.Text = "(secs)"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(262, 75)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(21, 13)
        Me.Label13.TabIndex = 30
        Me.Label13.Text = "(%)"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(160, 115)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(35, 13)
        Me.Label12.TabIndex = 29
        Me.Label12.Text = "(secs)"
        '
        'Label54
        '
        Me.Label54.AutoSize = True
        Me.Label54.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.Label54.Location = New System.Drawing.Point(98, 97)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(62, 13)
        Me.Label54.TabIndex = 27
        Me.Label54.Text = "File Length "
        '
        'lblFileLength
        '
        Me.lblFileLength.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblFileLength.Location = New System.Drawing.Point(100, 113)
        Me.lblFileLength.Name = "lblFileLength"
        Me.lblFileLength.Size = New System.Drawing.Size(60, 20)
        Me.lblFileLength.TabIndex = 28
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.Label10.Location = New System.Drawing.Point(98, 97)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(62, 13)
        Me.Label10.TabIndex = 27
        Me.Label10.Text = "File Length "
        '
        'Label53
        '
        Me.Label53.AutoSize = True
        Me.Label53.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.Label53.Location = New System.Drawing.Point(197, 56)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(88, 13)
        Me.Label53.TabIndex = 25
        Me.Label53.Text = "Crest Factor Tol. "
        '
        'txtCFTol
        '
        Me.txtCFTol.Location = New System.Drawing.Point(200, 72)
        Me.txtCFTol.Name = "txtCFTol"
        Me.txtCFTol.Size = New System.Drawing.Size(62, 20)
        Me.txtCFTol.TabIndex = 26
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(197, 56)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(88, 13)
        Me.Label9.TabIndex = 25
        Me.Label9.Text = "Crest Factor Tol. "
        '
        'btnListen
        '
        Me.btnListen.Location = New System.Drawing.Point(118, 473)
        Me.btnListen.Name = "btnListen"
        Me.btnListen.Size = New System.Drawing.Size(81, 21)
        Me.btnListen.TabIndex = 24
        Me.btnListen.Text = "Listen"
        Me.btnListen.UseVisualStyleBackColor = True
        '
        'btnGenSig
        '
        Me.btnGenSig.Location = New System.Drawing.Point(32, 473)
        Me.btnGenSig.Name = "btnGenSig"
        Me.btnGenSig.Size = New System.Drawing.Size(81, 21)
        Me.btnGenSig.TabIndex = 23
        Me.btnGenSig.Text = "Generate"
        Me.btnGenSig.UseVisualStyleBackColor = True
        '
        'Label52
        '
        Me.Label52.AutoSize = True
        Me.Label52.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.Label52.Location = New System.Drawing.Point(37, 96)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(55, 13)
        Me.Label52.TabIndex = 21
        Me.Label52.Text = "FFT Order"
        '
        'cmbFFTOrder
        '
        Me.cmbFFTOrder.FormattingEnabled = True
        Me.cmbFFTOrder.Items.AddRange(New Object() {"12", "13", "14", "15", "16", "17", "18", "19", "20"})
        Me.cmbFFTOrder.Location = New System.Drawing.Point(37, 112)
        Me.cmbFFTOrder.Name = "cmbFFTOrder"
        Me.cmbFFTOrder.Size = New System.Drawing.Size(52, 21)
        Me.cmbFFTOrder.TabIndex = 22
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(37, 96)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(55, 13)
        Me.Label8.TabIndex = 21
        Me.Label8.Text = "FFT Order"
        '
        'Label51
        '
        Me.Label51.AutoSize = True
        Me.Label51.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.Label51.Location = New System.Drawing.Point(37, 53)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(67, 13)
        Me.Label51.TabIndex = 19
        Me.Label51.Text = "Signal Name"
        '
        'txtSigName
        '
        Me.txtSigName.Location = New System.Drawing.Point(37, 69)
        Me.txtSigName.Name = "txtSigName"
        Me.txtSigName.Size = New System.Drawing.Size(134, 20)
        Me.txtSigName.TabIndex = 20
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(37, 53)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(67, 13)
        Me.Label7.TabIndex = 19
        Me.Label7.Text = "Signal Name"
        '
        'Label50
        '
        Me.Label50.AutoSize = True
        Me.Label50.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.Label50.Location = New System.Drawing.Point(197, 12)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(64, 13)
        Me.Label50.TabIndex = 2
        Me.Label50.Text = "Crest Factor"
        '
        'txtCF
        '
        Me.txtCF.Location = New System.Drawing.Point(200, 28)
        Me.txtCF.Name = "txtCF"
        Me.txtCF.Size = New System.Drawing.Size(62, 20)
        Me.txtCF.TabIndex = 3
        '
        'Label49
        '
        Me.Label49.AutoSize = True
        Me.Label49.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.Label49.Location = New System.Drawing.Point(34, 12)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(90, 13)
        Me.Label49.TabIndex = 1
        Me.Label49.Text = "Base Signal Type"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(197, 12)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(64, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Crest Factor"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(34, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(90, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Base Signal Type"
        '
        'cmbSpec
        '
        Me.cmbSpec.FormattingEnabled = True
        Me.cmbSpec.Items.AddRange(New Object() {"Gaussian Noise", "Tone(s)", "Tone Burst", "Sine Ramp"})
        Me.cmbSpec.Location = New System.Drawing.Point(35, 29)
        Me.cmbSpec.Name = "cmbSpec"
        Me.cmbSpec.Size = New System.Drawing.Size(138, 21)
        Me.cmbSpec.TabIndex = 0
        '
        'lblAxisX0
        '
        Me.lblAxisX0.AutoSize = True
        Me.lblAxisX0.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.lblAxisX0.Location = New System.Drawing.Point(309, 457)
        Me.lblAxisX0.Name = "lblAxisX0"
        Me.lblAxisX0.Size = New System.Drawing.Size(79, 13)
        Me.lblAxisX0.TabIndex = 55
        Me.lblAxisX0.Text = "Frequency [Hz]"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.Label15.ForeColor = System.Drawing.Color.Red
        Me.Label15.Location = New System.Drawing.Point(27, 457)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(131, 13)
        Me.Label15.TabIndex = 56
        Me.Label15.Text = "_______ Target Spectrum"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.Label16.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label16.Location = New System.Drawing.Point(27, 505)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(167, 13)
        Me.Label16.TabIndex = 57
        Me.Label16.Text = "_______ Third Octave Integration"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.Label17.ForeColor = System.Drawing.Color.Lime
        Me.Label17.Location = New System.Drawing.Point(27, 483)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(129, 13)
        Me.Label17.TabIndex = 58
        Me.Label17.Text = "_______ Resultant Signal"
        '
        'MenuStrip1
        '
        Me.MenuStrip1.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ExitToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(943, 24)
        Me.MenuStrip1.TabIndex = 59
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(37, 20)
        Me.ExitToolStripMenuItem.Text = "Exit"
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
        Me.Button1.Location = New System.Drawing.Point(174, 54)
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
        'frmSigMakerOld
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.ClientSize = New System.Drawing.Size(943, 536)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.lblAxisX0)
        Me.Controls.Add(Me.lblAxisY0)
        Me.Controls.Add(Me.X0)
        Me.Controls.Add(Me.Y0)
        Me.Controls.Add(Me.graph)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.Panel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "frmSigMaker"
        Me.Text = "Form1"
        CType(Me.X0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Y0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.graph, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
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
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
