Partial Friend Class PTBlock
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.MainMenu1 = New System.Windows.Forms.MenuStrip()
		Me.mnuExit = New System.Windows.Forms.ToolStripMenuItem()
		Me.ShortcutsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
		Me.CommonDialog1Open = New System.Windows.Forms.OpenFileDialog
		Me.Frame3 = New System.Windows.Forms.GroupBox
		Me.SSTab1 = New System.Windows.Forms.TabControl
		Me.Signal = New System.Windows.Forms.TabPage
		Me.GroupBox27 = New System.Windows.Forms.GroupBox
		Me.cmbRecPeriod = New System.Windows.Forms.ComboBox
		Me._TimeUnits_9 = New System.Windows.Forms.Label
		Me.lblWaveLength = New System.Windows.Forms.Label
		Me.Label26 = New System.Windows.Forms.Label
		Me._CF_2 = New System.Windows.Forms.Label
		Me._CF_1 = New System.Windows.Forms.Label
		Me._CF_0 = New System.Windows.Forms.Label
		Me.Label42 = New System.Windows.Forms.Label
		Me.Label9 = New System.Windows.Forms.Label
		Me.btnAddSigToList = New System.Windows.Forms.Button
		Me.chkUseSignalList = New System.Windows.Forms.CheckBox
		Me.btnSigMaker = New System.Windows.Forms.Button
		Me.Label43 = New System.Windows.Forms.Label
		Me.cmbTestSignal = New System.Windows.Forms.ComboBox
		Me.Panel1 = New System.Windows.Forms.Panel
		Me.btnLoadSigList = New System.Windows.Forms.Button
		Me.btnSaveSigList = New System.Windows.Forms.Button
		Me.btnMoveSigDown = New System.Windows.Forms.Button
		Me.btnMoveSigUp = New System.Windows.Forms.Button
		Me.SignalList = New System.Windows.Forms.ListBox
		Me.Power = New System.Windows.Forms.TabPage
		Me.GroupBox12 = New System.Windows.Forms.GroupBox
		Me._Units_1 = New System.Windows.Forms.Button
		Me.grpTB = New System.Windows.Forms.GroupBox
		Me.TBRmsRefV = New System.Windows.Forms.TextBox
		Me._Label5_6 = New System.Windows.Forms.Label
		Me._Label5_5 = New System.Windows.Forms.Label
		Me.Button1 = New System.Windows.Forms.Button
		Me._Label3_0 = New System.Windows.Forms.Label
		Me.Pwr = New System.Windows.Forms.TextBox
		Me.NomImp = New System.Windows.Forms.TextBox
		Me.Frame4 = New System.Windows.Forms.GroupBox
		Me.chkSyncRampDuty = New System.Windows.Forms.CheckBox
		Me.btnPowerStep = New System.Windows.Forms.Button
		Me.chkPwrRamp = New System.Windows.Forms.CheckBox
		Me.fpwr = New System.Windows.Forms.TextBox
		Me.PStep = New System.Windows.Forms.TextBox
		Me.StepDur = New System.Windows.Forms.TextBox
		Me._TimeUnits_0 = New System.Windows.Forms.Label
		Me._PowerUnits_1 = New System.Windows.Forms.Label
		Me._Label3_5 = New System.Windows.Forms.Label
		Me._Label3_6 = New System.Windows.Forms.Label
		Me._Label3_7 = New System.Windows.Forms.Label
		Me._Label4_1 = New System.Windows.Forms.Label
		Me._PowerUnits_0 = New System.Windows.Forms.Label
		Me.Timing = New System.Windows.Forms.TabPage
		Me.GroupBox11 = New System.Windows.Forms.GroupBox
		Me._Units_0 = New System.Windows.Forms.Button
		Me._Label3_2 = New System.Windows.Forms.Label
		Me._TimeUnits_5 = New System.Windows.Forms.Label
		Me.TestTime = New System.Windows.Forms.TextBox
		Me.Frame6 = New System.Windows.Forms.GroupBox
		Me.chkDutyCycling = New System.Windows.Forms.CheckBox
		Me.DutyOn = New System.Windows.Forms.TextBox
		Me.DutyOff = New System.Windows.Forms.TextBox
		Me._TimeUnits_2 = New System.Windows.Forms.Label
		Me._TimeUnits_1 = New System.Windows.Forms.Label
		Me._Label3_3 = New System.Windows.Forms.Label
		Me._Label3_4 = New System.Windows.Forms.Label
		Me.CurrentLimits = New System.Windows.Forms.TabPage
		Me._Frame1_1 = New System.Windows.Forms.GroupBox
		Me.GroupBox5 = New System.Windows.Forms.GroupBox
		Me.GroupBox21 = New System.Windows.Forms.GroupBox
		Me.chkMinAmpsReading = New System.Windows.Forms.CheckBox
		Me.Label55 = New System.Windows.Forms.Label
		Me.txtMinAmps = New System.Windows.Forms.TextBox
		Me.Label57 = New System.Windows.Forms.Label
		Me.txtMinAmpsPeriod = New System.Windows.Forms.TextBox
		Me._txtCurrentLimit_0 = New System.Windows.Forms.TextBox
		Me.Label7 = New System.Windows.Forms.Label
		Me.GroupBox4 = New System.Windows.Forms.GroupBox
		Me._txtCurrentLimit_1 = New System.Windows.Forms.TextBox
		Me._Label4_7 = New System.Windows.Forms.Label
		Me.GroupBox18 = New System.Windows.Forms.GroupBox
		Me.chkAutoAdjCurrent = New System.Windows.Forms.CheckBox
		Me.Label45 = New System.Windows.Forms.Label
		Me.Label46 = New System.Windows.Forms.Label
		Me.txtAdjustPeakPercent = New System.Windows.Forms.TextBox
		Me._TimeUnits_6 = New System.Windows.Forms.Label
		Me.txtILimitAdjMins = New System.Windows.Forms.TextBox
		Me.GroupBox1 = New System.Windows.Forms.GroupBox
		Me.chkFullSSPModel = New System.Windows.Forms.CheckBox
		Me.TextBox1 = New System.Windows.Forms.TextBox
		Me.TextBox2 = New System.Windows.Forms.TextBox
		Me._txtFreqLimit_0 = New System.Windows.Forms.TextBox
		Me._txtFreqLimit_1 = New System.Windows.Forms.TextBox
		Me.Label10 = New System.Windows.Forms.Label
		Me.Label11 = New System.Windows.Forms.Label
		Me.Label12 = New System.Windows.Forms.Label
		Me.Label13 = New System.Windows.Forms.Label
		Me.Label14 = New System.Windows.Forms.Label
		Me.Label15 = New System.Windows.Forms.Label
		Me.Label16 = New System.Windows.Forms.Label
		Me.chkCurrentMonitor = New System.Windows.Forms.CheckBox
		Me._Impp_0 = New System.Windows.Forms.TextBox
		Me.VoltageMon = New System.Windows.Forms.TabPage
		Me.chkSaveVoltageData = New System.Windows.Forms.CheckBox
		Me.GroupBox7 = New System.Windows.Forms.GroupBox
		Me.chkShutDownMaxVC = New System.Windows.Forms.CheckBox
		Me.Label50 = New System.Windows.Forms.Label
		Me.Label48 = New System.Windows.Forms.Label
		Me.txtMaxVC = New System.Windows.Forms.TextBox
		Me.chkVoltCorrection = New System.Windows.Forms.CheckBox
		Me.Label52 = New System.Windows.Forms.Label
		Me.cmbVoltTC = New System.Windows.Forms.ComboBox
		Me.Label51 = New System.Windows.Forms.Label
		Me.DataReduce = New System.Windows.Forms.TabPage
		Me.GroupBox10 = New System.Windows.Forms.GroupBox
		Me.Label23 = New System.Windows.Forms.Label
		Me.GroupBox17 = New System.Windows.Forms.GroupBox
		Me.Label47 = New System.Windows.Forms.Label
		Me._TimeUnits_8 = New System.Windows.Forms.Label
		Me.DontSmoothLastMins = New System.Windows.Forms.TextBox
		Me._Label3_9 = New System.Windows.Forms.Label
		Me._TimeUnits_4 = New System.Windows.Forms.Label
		Me.SmoothAfterMins = New System.Windows.Forms.TextBox
		Me.GroupBox16 = New System.Windows.Forms.GroupBox
		Me.optDataReduceRms = New System.Windows.Forms.RadioButton
		Me.optDataReducePeak = New System.Windows.Forms.RadioButton
		Me._Label3_8 = New System.Windows.Forms.Label
		Me._TimeUnits_3 = New System.Windows.Forms.Label
		Me.SmoothEveryMins = New System.Windows.Forms.TextBox
		Me.chkDataSmooth = New System.Windows.Forms.CheckBox
		Me.ImpMon = New System.Windows.Forms.TabPage
		Me.chkUsePilotTone = New System.Windows.Forms.CheckBox
		Me.grpPilotSetup = New System.Windows.Forms.GroupBox
		Me.txtRefImpAvgs = New System.Windows.Forms.TextBox
		Me.Label71 = New System.Windows.Forms.Label
		Me.txtPilotFreq = New System.Windows.Forms.TextBox
		Me.txtPilotVoltage = New System.Windows.Forms.TextBox
		Me.txtPilotPeriod = New System.Windows.Forms.TextBox
		Me.Label75 = New System.Windows.Forms.Label
		Me.Label74 = New System.Windows.Forms.Label
		Me.Label72 = New System.Windows.Forms.Label
		Me.Label73 = New System.Windows.Forms.Label
		Me._TimeUnits_12 = New System.Windows.Forms.Label
		Me.Label70 = New System.Windows.Forms.Label
		Me.SSPMon = New System.Windows.Forms.TabPage
		Me.GroupBox8 = New System.Windows.Forms.GroupBox
		Me.GroupBox23 = New System.Windows.Forms.GroupBox
		Me.RadReOnly = New System.Windows.Forms.RadioButton
		Me.GroupBox9 = New System.Windows.Forms.GroupBox
		Me.Label54 = New System.Windows.Forms.Label
		Me.Label53 = New System.Windows.Forms.Label
		Me.TextBox7 = New System.Windows.Forms.TextBox
		Me.TextBox6 = New System.Windows.Forms.TextBox
		Me.Label33 = New System.Windows.Forms.Label
		Me.chkMeasVCTemp = New System.Windows.Forms.CheckBox
		Me.RadNotFullSSPModel = New System.Windows.Forms.RadioButton
		Me.GroupBox2 = New System.Windows.Forms.GroupBox
		Me.Button2 = New System.Windows.Forms.Button
		Me.txtZMin = New System.Windows.Forms.TextBox
		Me.txtZMinFreq = New System.Windows.Forms.TextBox
		Me.Label21 = New System.Windows.Forms.Label
		Me.Label22 = New System.Windows.Forms.Label
		Me.Label24 = New System.Windows.Forms.Label
		Me.cmbWireType = New System.Windows.Forms.ComboBox
		Me.Label20 = New System.Windows.Forms.Label
		Me.chkTempMon = New System.Windows.Forms.CheckBox
		Me.txtAmbientTemp = New System.Windows.Forms.TextBox
		Me.txtAlpha = New System.Windows.Forms.TextBox
		Me.Label2 = New System.Windows.Forms.Label
		Me.Label17 = New System.Windows.Forms.Label
		Me.Label18 = New System.Windows.Forms.Label
		Me.Label19 = New System.Windows.Forms.Label
		Me.RadFullSSPModel = New System.Windows.Forms.RadioButton
		Me.GroupBox22 = New System.Windows.Forms.GroupBox
		Me.Label60 = New System.Windows.Forms.Label
		Me.txtSSPSpacingMultiplier = New System.Windows.Forms.TextBox
		Me.Label59 = New System.Windows.Forms.Label
		Me.txtSSPRateUntil = New System.Windows.Forms.TextBox
		Me.Label58 = New System.Windows.Forms.Label
		Me.Label56 = New System.Windows.Forms.Label
		Me.txtSSPPeriodFinal = New System.Windows.Forms.TextBox
		Me.Label34 = New System.Windows.Forms.Label
		Me.txtSSPPeriod = New System.Windows.Forms.TextBox
		Me.btnSSPMon = New System.Windows.Forms.Button
		Me.cmbMTRecLength = New System.Windows.Forms.ComboBox
		Me.cmbMTSpacing = New System.Windows.Forms.ComboBox
		Me.chkSSPMon = New System.Windows.Forms.CheckBox
		Me.Label32 = New System.Windows.Forms.Label
		Me.GroupBox3 = New System.Windows.Forms.GroupBox
		Me.GroupBox26 = New System.Windows.Forms.GroupBox
		Me.Label69 = New System.Windows.Forms.Label
		Me.Label68 = New System.Windows.Forms.Label
		Me.txtSSPNomF0 = New System.Windows.Forms.TextBox
		Me.btnUpdateSSPFreqRange = New System.Windows.Forms.Button
		Me.GroupBox24 = New System.Windows.Forms.GroupBox
		Me.Label61 = New System.Windows.Forms.Label
		Me.Label62 = New System.Windows.Forms.Label
		Me.txtMTHiResFreqHigh = New System.Windows.Forms.TextBox
		Me.Label63 = New System.Windows.Forms.Label
		Me.Label64 = New System.Windows.Forms.Label
		Me.txtMTHiResFreqLow = New System.Windows.Forms.TextBox
		Me.GroupBox19 = New System.Windows.Forms.GroupBox
		Me.Label25 = New System.Windows.Forms.Label
		Me.Label31 = New System.Windows.Forms.Label
		Me.txtMTFreqHigh = New System.Windows.Forms.TextBox
		Me.Label28 = New System.Windows.Forms.Label
		Me.Label30 = New System.Windows.Forms.Label
		Me.txtMTFreqLow = New System.Windows.Forms.TextBox
		Me.GroupBox25 = New System.Windows.Forms.GroupBox
		Me.RBMTSigColPink = New System.Windows.Forms.RadioButton
		Me.RBMTSigColWhite = New System.Windows.Forms.RadioButton
		Me.TextBox5 = New System.Windows.Forms.TextBox
		Me.Label41 = New System.Windows.Forms.Label
		Me.Label40 = New System.Windows.Forms.Label
		Me.ComboBox1 = New System.Windows.Forms.ComboBox
		Me.Label39 = New System.Windows.Forms.Label
		Me.TextBox4 = New System.Windows.Forms.TextBox
		Me.Label38 = New System.Windows.Forms.Label
		Me.txtMTVoltage = New System.Windows.Forms.TextBox
		Me.Label37 = New System.Windows.Forms.Label
		Me.Label27 = New System.Windows.Forms.Label
		Me.Label29 = New System.Windows.Forms.Label
		Me.Label36 = New System.Windows.Forms.Label
		Me.TextBox3 = New System.Windows.Forms.TextBox
		Me.TabPage1 = New System.Windows.Forms.TabPage
		Me.chkUseFirstImpReadingForVCCalc = New System.Windows.Forms.CheckBox
		Me.Button5 = New System.Windows.Forms.Button
		Me.Button4 = New System.Windows.Forms.Button
		Me.Label82 = New System.Windows.Forms.Label
		Me.Label81 = New System.Windows.Forms.Label
		Me.TxtR0 = New System.Windows.Forms.TextBox
		Me.Label80 = New System.Windows.Forms.Label
		Me.txtT0 = New System.Windows.Forms.TextBox
		Me.Label79 = New System.Windows.Forms.Label
		Me.Label78 = New System.Windows.Forms.Label
		Me.txtTempCoef = New System.Windows.Forms.TextBox
		Me.Label77 = New System.Windows.Forms.Label
		Me.ComboBox2 = New System.Windows.Forms.ComboBox
		Me.chkCalcVCTemp = New System.Windows.Forms.CheckBox
		Me.TempMon = New System.Windows.Forms.TabPage
		Me.grdSensorData = New System.Windows.Forms.DataGridView
		Me.chkTH23 = New System.Windows.Forms.CheckBox
		Me.chkTH22 = New System.Windows.Forms.CheckBox
		Me.chkTH21 = New System.Windows.Forms.CheckBox
		Me.chkTH20 = New System.Windows.Forms.CheckBox
		Me.chkTH19 = New System.Windows.Forms.CheckBox
		Me.chkTH18 = New System.Windows.Forms.CheckBox
		Me.chkTH17 = New System.Windows.Forms.CheckBox
		Me.chkTH16 = New System.Windows.Forms.CheckBox
		Me.chkTH15 = New System.Windows.Forms.CheckBox
		Me.chkTH14 = New System.Windows.Forms.CheckBox
		Me.chkTH13 = New System.Windows.Forms.CheckBox
		Me.chkTH12 = New System.Windows.Forms.CheckBox
		Me.chkTH11 = New System.Windows.Forms.CheckBox
		Me.chkTH10 = New System.Windows.Forms.CheckBox
		Me.chkTH9 = New System.Windows.Forms.CheckBox
		Me.chkTH8 = New System.Windows.Forms.CheckBox
		Me.chkTH7 = New System.Windows.Forms.CheckBox
		Me.chkTH6 = New System.Windows.Forms.CheckBox
		Me.chkTH5 = New System.Windows.Forms.CheckBox
		Me.chkTH4 = New System.Windows.Forms.CheckBox
		Me.chkTH3 = New System.Windows.Forms.CheckBox
		Me.chkTH2 = New System.Windows.Forms.CheckBox
		Me.chkTH1 = New System.Windows.Forms.CheckBox
		Me.chkTH0 = New System.Windows.Forms.CheckBox
		Me.Label44 = New System.Windows.Forms.Label
		Me.ProjInfo = New System.Windows.Forms.TabPage
		Me.GroupBox6 = New System.Windows.Forms.GroupBox
		Me.CustName = New System.Windows.Forms.TextBox
		Me._Label8_2 = New System.Windows.Forms.Label
		Me.StartDate = New System.Windows.Forms.TextBox
		Me.EngName = New System.Windows.Forms.TextBox
		Me.PN = New System.Windows.Forms.TextBox
		Me.Project = New System.Windows.Forms.TextBox
		Me.Spec = New System.Windows.Forms.TextBox
		Me._Label8_7 = New System.Windows.Forms.Label
		Me._Label8_6 = New System.Windows.Forms.Label
		Me._Label8_5 = New System.Windows.Forms.Label
		Me._Label8_4 = New System.Windows.Forms.Label
		Me._Label8_3 = New System.Windows.Forms.Label
		Me.Reporting = New System.Windows.Forms.TabPage
		Me.GroupBox13 = New System.Windows.Forms.GroupBox
		Me.GroupBox15 = New System.Windows.Forms.GroupBox
		Me._TimeUnits_11 = New System.Windows.Forms.Label
		Me.txtRemoteReportPeriod = New System.Windows.Forms.TextBox
		Me.Label35 = New System.Windows.Forms.Label
		Me.btnAddRemoteAddress = New System.Windows.Forms.Button
		Me.GroupBox14 = New System.Windows.Forms.GroupBox
		Me._TimeUnits_10 = New System.Windows.Forms.Label
		Me.txtEmailPeriod = New System.Windows.Forms.TextBox
		Me.Label49 = New System.Windows.Forms.Label
		Me.chkEmailonFailure = New System.Windows.Forms.CheckBox
		Me.btnAddEmail = New System.Windows.Forms.Button
		Me.DataGridView1 = New System.Windows.Forms.DataGridView
		Me.ReportAddress = New System.Windows.Forms.DataGridViewTextBoxColumn
		Me.SSP_2 = New System.Windows.Forms.TabPage
		Me.Label66 = New System.Windows.Forms.Label
		Me.Label67 = New System.Windows.Forms.Label
		Me.Label65 = New System.Windows.Forms.Label
		Me.txtMms = New System.Windows.Forms.TextBox
		Me._Label6_0 = New System.Windows.Forms.Label
		Me._Label6_1 = New System.Windows.Forms.Label
		Me.Frame2 = New System.Windows.Forms.GroupBox
		Me.Button3 = New System.Windows.Forms.Button
		Me._Command1_4 = New System.Windows.Forms.Button
		Me._Command1_1 = New System.Windows.Forms.Button
		Me._Command1_3 = New System.Windows.Forms.Button
		Me._Command1_2 = New System.Windows.Forms.Button
		Me.cmbBlockName = New System.Windows.Forms.ComboBox
		Me.cmdDelBlock = New System.Windows.Forms.Button
		Me.cmdEditBlock = New System.Windows.Forms.Button
		Me.Label1 = New System.Windows.Forms.Label
		Me._Frame1_0 = New System.Windows.Forms.GroupBox
		Me._Fsa_0 = New System.Windows.Forms.TextBox
		Me._Fsa_1 = New System.Windows.Forms.TextBox
		Me._Label4_3 = New System.Windows.Forms.Label
		Me.CF = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(components)
		Me.Check1 = New Microsoft.VisualBasic.Compatibility.VB6.CheckBoxArray(components)
		Me.Command1 = New Microsoft.VisualBasic.Compatibility.VB6.ButtonArray(components)
		Me.Frame1 = New Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray(components)
		Me.Frame11 = New Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray(components)
		Me.Fsa = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(components)
		Me.Impp = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(components)
		Me.Label3 = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(components)
		Me.Label4 = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(components)
		Me.Label5 = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(components)
		Me.Label6 = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(components)
		Me.Label8 = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(components)
		Me.PowerUnits = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(components)
		Me.SpkrID = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(components)
		Me.TimeUnits = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(components)
		Me.Units = New Microsoft.VisualBasic.Compatibility.VB6.ButtonArray(components)
		Me.txtCurrentLimit = New Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray(components)
		Me.TabPage4 = New System.Windows.Forms.TabPage
		Me.GroupBox20 = New System.Windows.Forms.GroupBox
		Me.btnManualKill = New System.Windows.Forms.Button
		Me._Frame11_2 = New System.Windows.Forms.GroupBox
		Me.btnSelClear9to16 = New System.Windows.Forms.Button
		Me.PictureBox5 = New System.Windows.Forms.PictureBox
		Me.PictureBox6 = New System.Windows.Forms.PictureBox
		Me.PictureBox7 = New System.Windows.Forms.PictureBox
		Me.PictureBox8 = New System.Windows.Forms.PictureBox
		Me._Check1_15 = New System.Windows.Forms.CheckBox
		Me._Check1_14 = New System.Windows.Forms.CheckBox
		Me._Check1_13 = New System.Windows.Forms.CheckBox
		Me._Check1_12 = New System.Windows.Forms.CheckBox
		Me._Check1_11 = New System.Windows.Forms.CheckBox
		Me._Check1_10 = New System.Windows.Forms.CheckBox
		Me._Check1_9 = New System.Windows.Forms.CheckBox
		Me._Check1_8 = New System.Windows.Forms.CheckBox
		Me._SpkrID_8 = New System.Windows.Forms.TextBox
		Me._SpkrID_9 = New System.Windows.Forms.TextBox
		Me._SpkrID_10 = New System.Windows.Forms.TextBox
		Me._SpkrID_11 = New System.Windows.Forms.TextBox
		Me._SpkrID_12 = New System.Windows.Forms.TextBox
		Me._SpkrID_13 = New System.Windows.Forms.TextBox
		Me._SpkrID_14 = New System.Windows.Forms.TextBox
		Me._SpkrID_15 = New System.Windows.Forms.TextBox
		Me._Frame11_1 = New System.Windows.Forms.GroupBox
		Me.btnSelClear17to24 = New System.Windows.Forms.Button
		Me.PictureBox9 = New System.Windows.Forms.PictureBox
		Me.PictureBox10 = New System.Windows.Forms.PictureBox
		Me.PictureBox11 = New System.Windows.Forms.PictureBox
		Me.PictureBox12 = New System.Windows.Forms.PictureBox
		Me._Check1_23 = New System.Windows.Forms.CheckBox
		Me._Check1_22 = New System.Windows.Forms.CheckBox
		Me._Check1_21 = New System.Windows.Forms.CheckBox
		Me._Check1_20 = New System.Windows.Forms.CheckBox
		Me._Check1_19 = New System.Windows.Forms.CheckBox
		Me._Check1_18 = New System.Windows.Forms.CheckBox
		Me._Check1_17 = New System.Windows.Forms.CheckBox
		Me.TextBox22 = New System.Windows.Forms.TextBox
		Me._Check1_16 = New System.Windows.Forms.CheckBox
		Me.TextBox21 = New System.Windows.Forms.TextBox
		Me._SpkrID_16 = New System.Windows.Forms.TextBox
		Me.TextBox20 = New System.Windows.Forms.TextBox
		Me._SpkrID_17 = New System.Windows.Forms.TextBox
		Me.TextBox19 = New System.Windows.Forms.TextBox
		Me._SpkrID_18 = New System.Windows.Forms.TextBox
		Me.TextBox18 = New System.Windows.Forms.TextBox
		Me._SpkrID_19 = New System.Windows.Forms.TextBox
		Me.TextBox17 = New System.Windows.Forms.TextBox
		Me._SpkrID_20 = New System.Windows.Forms.TextBox
		Me.TextBox16 = New System.Windows.Forms.TextBox
		Me._SpkrID_21 = New System.Windows.Forms.TextBox
		Me.TextBox15 = New System.Windows.Forms.TextBox
		Me._SpkrID_22 = New System.Windows.Forms.TextBox
		Me._SpkrID_23 = New System.Windows.Forms.TextBox
		Me._Frame11_0 = New System.Windows.Forms.GroupBox
		Me.btnSelClear1to8 = New System.Windows.Forms.Button
		Me.PictureBox4 = New System.Windows.Forms.PictureBox
		Me.PictureBox3 = New System.Windows.Forms.PictureBox
		Me.PictureBox2 = New System.Windows.Forms.PictureBox
		Me.PictureBox1 = New System.Windows.Forms.PictureBox
		Me._SpkrID_0 = New System.Windows.Forms.TextBox
		Me._SpkrID_1 = New System.Windows.Forms.TextBox
		Me._SpkrID_2 = New System.Windows.Forms.TextBox
		Me._SpkrID_3 = New System.Windows.Forms.TextBox
		Me._SpkrID_4 = New System.Windows.Forms.TextBox
		Me._SpkrID_5 = New System.Windows.Forms.TextBox
		Me._SpkrID_6 = New System.Windows.Forms.TextBox
		Me._SpkrID_7 = New System.Windows.Forms.TextBox
		Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel
		Me._Check1_7 = New System.Windows.Forms.CheckBox
		Me._Check1_6 = New System.Windows.Forms.CheckBox
		Me._Check1_5 = New System.Windows.Forms.CheckBox
		Me._Check1_4 = New System.Windows.Forms.CheckBox
		Me._Check1_3 = New System.Windows.Forms.CheckBox
		Me._Check1_2 = New System.Windows.Forms.CheckBox
		Me._Check1_1 = New System.Windows.Forms.CheckBox
		Me._Check1_0 = New System.Windows.Forms.CheckBox
		Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
		Me.MainMenu1.SuspendLayout()
		Me.Frame3.SuspendLayout()
		Me.SSTab1.SuspendLayout()
		Me.Signal.SuspendLayout()
		Me.GroupBox27.SuspendLayout()
		Me.Panel1.SuspendLayout()
		Me.Power.SuspendLayout()
		Me.GroupBox12.SuspendLayout()
		Me.grpTB.SuspendLayout()
		Me.Frame4.SuspendLayout()
		Me.Timing.SuspendLayout()
		Me.GroupBox11.SuspendLayout()
		Me.Frame6.SuspendLayout()
		Me.CurrentLimits.SuspendLayout()
		Me._Frame1_1.SuspendLayout()
		Me.GroupBox5.SuspendLayout()
		Me.GroupBox21.SuspendLayout()
		Me.GroupBox4.SuspendLayout()
		Me.GroupBox18.SuspendLayout()
		Me.GroupBox1.SuspendLayout()
		Me.VoltageMon.SuspendLayout()
		Me.GroupBox7.SuspendLayout()
		Me.DataReduce.SuspendLayout()
		Me.GroupBox10.SuspendLayout()
		Me.GroupBox17.SuspendLayout()
		Me.GroupBox16.SuspendLayout()
		Me.ImpMon.SuspendLayout()
		Me.grpPilotSetup.SuspendLayout()
		Me.SSPMon.SuspendLayout()
		Me.GroupBox8.SuspendLayout()
		Me.GroupBox23.SuspendLayout()
		Me.GroupBox9.SuspendLayout()
		Me.GroupBox2.SuspendLayout()
		Me.GroupBox22.SuspendLayout()
		Me.GroupBox3.SuspendLayout()
		Me.GroupBox26.SuspendLayout()
		Me.GroupBox24.SuspendLayout()
		Me.GroupBox19.SuspendLayout()
		Me.GroupBox25.SuspendLayout()
		Me.TabPage1.SuspendLayout()
		Me.TempMon.SuspendLayout()
		CType(Me.grdSensorData, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.ProjInfo.SuspendLayout()
		Me.GroupBox6.SuspendLayout()
		Me.Reporting.SuspendLayout()
		Me.GroupBox13.SuspendLayout()
		Me.GroupBox15.SuspendLayout()
		Me.GroupBox14.SuspendLayout()
		CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SSP_2.SuspendLayout()
		Me.Frame2.SuspendLayout()
		Me._Frame1_0.SuspendLayout()
		CType(Me.CF, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Check1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Command1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Frame1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Frame11, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Fsa, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Impp, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Label4, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Label5, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Label6, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Label8, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.PowerUnits, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.SpkrID, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.TimeUnits, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.Units, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.txtCurrentLimit, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.GroupBox20.SuspendLayout()
		Me._Frame11_2.SuspendLayout()
		CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.PictureBox8, System.ComponentModel.ISupportInitialize).BeginInit()
		Me._Frame11_1.SuspendLayout()
		CType(Me.PictureBox9, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.PictureBox10, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.PictureBox11, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.PictureBox12, System.ComponentModel.ISupportInitialize).BeginInit()
		Me._Frame11_0.SuspendLayout()
		CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'MainMenu1
		'
		Me.MainMenu1.BackColor = System.Drawing.SystemColors.ScrollBar
		Me.MainMenu1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuExit, Me.ShortcutsToolStripMenuItem})
		Me.MainMenu1.Location = New System.Drawing.Point(0, 0)
		Me.MainMenu1.Name = "MainMenu1"
		Me.MainMenu1.Size = New System.Drawing.Size(713, 24)
		Me.MainMenu1.TabIndex = 40
		'
		'mnuExit
		'
		Me.mnuExit.Name = "mnuExit"
		Me.mnuExit.Size = New System.Drawing.Size(37, 20)
		Me.mnuExit.Text = "Exit"
		'
		'ShortcutsToolStripMenuItem
		'
		Me.ShortcutsToolStripMenuItem.Name = "ShortcutsToolStripMenuItem"
		Me.ShortcutsToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.K), System.Windows.Forms.Keys)
		Me.ShortcutsToolStripMenuItem.Size = New System.Drawing.Size(69, 20)
		Me.ShortcutsToolStripMenuItem.Text = "Shortcuts"
		Me.ShortcutsToolStripMenuItem.Visible = False
		'
		'Frame3
		'
		Me.Frame3.BackColor = System.Drawing.SystemColors.ScrollBar
		Me.Frame3.Controls.Add(Me.SSTab1)
		Me.Frame3.Controls.Add(Me._Label6_0)
		Me.Frame3.Controls.Add(Me._Label6_1)
		Me.Frame3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Frame3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Frame3.Location = New System.Drawing.Point(12, 362)
		Me.Frame3.Name = "Frame3"
		Me.Frame3.Padding = New System.Windows.Forms.Padding(0)
		Me.Frame3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame3.Size = New System.Drawing.Size(693, 314)
		Me.Frame3.TabIndex = 7
		Me.Frame3.TabStop = False
		'
		'SSTab1
		'
		Me.SSTab1.Controls.Add(Me.Signal)
		Me.SSTab1.Controls.Add(Me.Power)
		Me.SSTab1.Controls.Add(Me.Timing)
		Me.SSTab1.Controls.Add(Me.CurrentLimits)
		Me.SSTab1.Controls.Add(Me.VoltageMon)
		Me.SSTab1.Controls.Add(Me.DataReduce)
		Me.SSTab1.Controls.Add(Me.ImpMon)
		Me.SSTab1.Controls.Add(Me.SSPMon)
		Me.SSTab1.Controls.Add(Me.TabPage1)
		Me.SSTab1.Controls.Add(Me.TempMon)
		Me.SSTab1.Controls.Add(Me.ProjInfo)
		Me.SSTab1.Controls.Add(Me.Reporting)
		Me.SSTab1.Controls.Add(Me.SSP_2)
		Me.SSTab1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.SSTab1.ItemSize = New System.Drawing.Size(42, 14)
		Me.SSTab1.Location = New System.Drawing.Point(3, 38)
		Me.SSTab1.Name = "SSTab1"
		Me.SSTab1.SelectedIndex = 0
		Me.SSTab1.Size = New System.Drawing.Size(684, 245)
		Me.SSTab1.TabIndex = 112
		'
		'Signal
		'
		Me.Signal.BackColor = System.Drawing.SystemColors.ScrollBar
		Me.Signal.Controls.Add(Me.GroupBox27)
		Me.Signal.Controls.Add(Me.btnAddSigToList)
		Me.Signal.Controls.Add(Me.chkUseSignalList)
		Me.Signal.Controls.Add(Me.btnSigMaker)
		Me.Signal.Controls.Add(Me.Label43)
		Me.Signal.Controls.Add(Me.cmbTestSignal)
		Me.Signal.Controls.Add(Me.Panel1)
		Me.Signal.Location = New System.Drawing.Point(4, 18)
		Me.Signal.Name = "Signal"
		Me.Signal.Size = New System.Drawing.Size(676, 223)
		Me.Signal.TabIndex = 15
		Me.Signal.Text = "Signal"
		Me.Signal.UseVisualStyleBackColor = True
		'
		'GroupBox27
		'
		Me.GroupBox27.Controls.Add(Me.cmbRecPeriod)
		Me.GroupBox27.Controls.Add(Me._TimeUnits_9)
		Me.GroupBox27.Controls.Add(Me.lblWaveLength)
		Me.GroupBox27.Controls.Add(Me.Label26)
		Me.GroupBox27.Controls.Add(Me._CF_2)
		Me.GroupBox27.Controls.Add(Me._CF_1)
		Me.GroupBox27.Controls.Add(Me._CF_0)
		Me.GroupBox27.Controls.Add(Me.Label42)
		Me.GroupBox27.Controls.Add(Me.Label9)
		Me.GroupBox27.Location = New System.Drawing.Point(15, 82)
		Me.GroupBox27.Name = "GroupBox27"
		Me.GroupBox27.Size = New System.Drawing.Size(298, 102)
		Me.GroupBox27.TabIndex = 174
		Me.GroupBox27.TabStop = False
		Me.GroupBox27.Text = "Signal Info"
		'
		'cmbRecPeriod
		'
		Me.cmbRecPeriod.FormattingEnabled = True
		Me.cmbRecPeriod.Location = New System.Drawing.Point(172, 43)
		Me.cmbRecPeriod.Name = "cmbRecPeriod"
		Me.cmbRecPeriod.Size = New System.Drawing.Size(56, 22)
		Me.cmbRecPeriod.TabIndex = 169
		Me.cmbRecPeriod.Text = "1.00"
		Me.cmbRecPeriod.Visible = False
		'
		'_TimeUnits_9
		'
		Me._TimeUnits_9.BackColor = System.Drawing.SystemColors.ScrollBar
		Me._TimeUnits_9.Cursor = System.Windows.Forms.Cursors.Default
		Me._TimeUnits_9.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._TimeUnits_9.ForeColor = System.Drawing.SystemColors.ControlText
		Me._TimeUnits_9.Location = New System.Drawing.Point(142, 13)
		Me._TimeUnits_9.Name = "_TimeUnits_9"
		Me._TimeUnits_9.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._TimeUnits_9.Size = New System.Drawing.Size(39, 13)
		Me._TimeUnits_9.TabIndex = 168
		Me._TimeUnits_9.Text = "secs"
		'
		'lblWaveLength
		'
		Me.lblWaveLength.BackColor = System.Drawing.SystemColors.Control
		Me.lblWaveLength.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblWaveLength.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblWaveLength.Enabled = False
		Me.lblWaveLength.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblWaveLength.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblWaveLength.Location = New System.Drawing.Point(95, 3)
		Me.lblWaveLength.Name = "lblWaveLength"
		Me.lblWaveLength.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblWaveLength.Size = New System.Drawing.Size(41, 23)
		Me.lblWaveLength.TabIndex = 167
		'
		'Label26
		'
		Me.Label26.BackColor = System.Drawing.SystemColors.ScrollBar
		Me.Label26.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label26.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label26.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label26.Location = New System.Drawing.Point(9, 13)
		Me.Label26.Name = "Label26"
		Me.Label26.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label26.Size = New System.Drawing.Size(80, 13)
		Me.Label26.TabIndex = 166
		Me.Label26.Text = "File Length:"
		Me.Label26.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'_CF_2
		'
		Me._CF_2.BackColor = System.Drawing.SystemColors.ScrollBar
		Me._CF_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._CF_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._CF_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me._CF_2.Location = New System.Drawing.Point(142, 45)
		Me._CF_2.Name = "_CF_2"
		Me._CF_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._CF_2.Size = New System.Drawing.Size(39, 21)
		Me._CF_2.TabIndex = 165
		Me._CF_2.Text = "dB"
		'
		'_CF_1
		'
		Me._CF_1.BackColor = System.Drawing.SystemColors.Control
		Me._CF_1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me._CF_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._CF_1.Enabled = False
		Me._CF_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._CF_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me._CF_1.Location = New System.Drawing.Point(96, 45)
		Me._CF_1.Name = "_CF_1"
		Me._CF_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._CF_1.Size = New System.Drawing.Size(40, 21)
		Me._CF_1.TabIndex = 164
		'
		'_CF_0
		'
		Me._CF_0.BackColor = System.Drawing.SystemColors.ScrollBar
		Me._CF_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._CF_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._CF_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me._CF_0.Location = New System.Drawing.Point(19, 53)
		Me._CF_0.Name = "_CF_0"
		Me._CF_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._CF_0.Size = New System.Drawing.Size(71, 13)
		Me._CF_0.TabIndex = 163
		Me._CF_0.Text = "Crest Factor:"
		'
		'Label42
		'
		Me.Label42.BackColor = System.Drawing.SystemColors.ScrollBar
		Me.Label42.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label42.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label42.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label42.Location = New System.Drawing.Point(133, 81)
		Me.Label42.Name = "Label42"
		Me.Label42.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label42.Size = New System.Drawing.Size(37, 13)
		Me.Label42.TabIndex = 162
		Me.Label42.Text = "secs"
		Me.Label42.Visible = False
		'
		'Label9
		'
		Me.Label9.AutoSize = True
		Me.Label9.BackColor = System.Drawing.SystemColors.ScrollBar
		Me.Label9.Location = New System.Drawing.Point(20, 85)
		Me.Label9.Name = "Label9"
		Me.Label9.Size = New System.Drawing.Size(68, 14)
		Me.Label9.TabIndex = 160
		Me.Label9.Text = "Rec. Length:"
		Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		Me.Label9.Visible = False
		'
		'btnAddSigToList
		'
		Me.btnAddSigToList.Location = New System.Drawing.Point(290, 44)
		Me.btnAddSigToList.Name = "btnAddSigToList"
		Me.btnAddSigToList.Size = New System.Drawing.Size(52, 20)
		Me.btnAddSigToList.TabIndex = 173
		Me.btnAddSigToList.Text = "Copy>>"
		Me.btnAddSigToList.UseVisualStyleBackColor = True
		'
		'chkUseSignalList
		'
		Me.chkUseSignalList.AutoSize = True
		Me.chkUseSignalList.Location = New System.Drawing.Point(348, 20)
		Me.chkUseSignalList.Name = "chkUseSignalList"
		Me.chkUseSignalList.Size = New System.Drawing.Size(97, 18)
		Me.chkUseSignalList.TabIndex = 171
		Me.chkUseSignalList.Text = "Use Signal List"
		Me.chkUseSignalList.UseVisualStyleBackColor = True
		'
		'btnSigMaker
		'
		Me.btnSigMaker.Location = New System.Drawing.Point(74, 190)
		Me.btnSigMaker.Name = "btnSigMaker"
		Me.btnSigMaker.Size = New System.Drawing.Size(184, 23)
		Me.btnSigMaker.TabIndex = 170
		Me.btnSigMaker.Text = "Open Signal Maker"
		Me.btnSigMaker.UseVisualStyleBackColor = True
		'
		'Label43
		'
		Me.Label43.AutoSize = True
		Me.Label43.BackColor = System.Drawing.SystemColors.ScrollBar
		Me.Label43.Location = New System.Drawing.Point(21, 26)
		Me.Label43.Name = "Label43"
		Me.Label43.Size = New System.Drawing.Size(54, 14)
		Me.Label43.TabIndex = 169
		Me.Label43.Text = "Wave File"
		'
		'cmbTestSignal
		'
		Me.cmbTestSignal.BackColor = System.Drawing.SystemColors.Window
		Me.cmbTestSignal.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmbTestSignal.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmbTestSignal.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cmbTestSignal.Location = New System.Drawing.Point(24, 43)
		Me.cmbTestSignal.Name = "cmbTestSignal"
		Me.cmbTestSignal.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmbTestSignal.Size = New System.Drawing.Size(257, 22)
		Me.cmbTestSignal.TabIndex = 159
		'
		'Panel1
		'
		Me.Panel1.Controls.Add(Me.btnLoadSigList)
		Me.Panel1.Controls.Add(Me.btnSaveSigList)
		Me.Panel1.Controls.Add(Me.btnMoveSigDown)
		Me.Panel1.Controls.Add(Me.btnMoveSigUp)
		Me.Panel1.Controls.Add(Me.SignalList)
		Me.Panel1.Location = New System.Drawing.Point(0, 3)
		Me.Panel1.Name = "Panel1"
		Me.Panel1.Size = New System.Drawing.Size(676, 224)
		Me.Panel1.TabIndex = 175
		'
		'btnLoadSigList
		'
		Me.btnLoadSigList.Location = New System.Drawing.Point(585, 183)
		Me.btnLoadSigList.Name = "btnLoadSigList"
		Me.btnLoadSigList.Size = New System.Drawing.Size(70, 22)
		Me.btnLoadSigList.TabIndex = 176
		Me.btnLoadSigList.Text = "Load List"
		Me.btnLoadSigList.UseVisualStyleBackColor = True
		'
		'btnSaveSigList
		'
		Me.btnSaveSigList.Location = New System.Drawing.Point(511, 183)
		Me.btnSaveSigList.Name = "btnSaveSigList"
		Me.btnSaveSigList.Size = New System.Drawing.Size(68, 22)
		Me.btnSaveSigList.TabIndex = 175
		Me.btnSaveSigList.Text = "Save List"
		Me.btnSaveSigList.UseVisualStyleBackColor = True
		'
		'btnMoveSigDown
		'
		Me.btnMoveSigDown.Location = New System.Drawing.Point(426, 183)
		Me.btnMoveSigDown.Name = "btnMoveSigDown"
		Me.btnMoveSigDown.Size = New System.Drawing.Size(73, 22)
		Me.btnMoveSigDown.TabIndex = 174
		Me.btnMoveSigDown.Text = "Move Down"
		Me.btnMoveSigDown.UseVisualStyleBackColor = True
		'
		'btnMoveSigUp
		'
		Me.btnMoveSigUp.Location = New System.Drawing.Point(347, 183)
		Me.btnMoveSigUp.Name = "btnMoveSigUp"
		Me.btnMoveSigUp.Size = New System.Drawing.Size(77, 22)
		Me.btnMoveSigUp.TabIndex = 173
		Me.btnMoveSigUp.Text = "Move Up"
		Me.btnMoveSigUp.UseVisualStyleBackColor = True
		'
		'SignalList
		'
		Me.SignalList.FormattingEnabled = True
		Me.SignalList.ItemHeight = 14
		Me.SignalList.Location = New System.Drawing.Point(348, 38)
		Me.SignalList.Name = "SignalList"
		Me.SignalList.Size = New System.Drawing.Size(304, 130)
		Me.SignalList.TabIndex = 172
		'
		'Power
		'
		Me.Power.BackColor = System.Drawing.SystemColors.ScrollBar
		Me.Power.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.Power.Controls.Add(Me.GroupBox12)
		Me.Power.Location = New System.Drawing.Point(4, 18)
		Me.Power.Name = "Power"
		Me.Power.Size = New System.Drawing.Size(676, 223)
		Me.Power.TabIndex = 0
		Me.Power.Text = "Power"
		Me.Power.UseVisualStyleBackColor = True
		'
		'GroupBox12
		'
		Me.GroupBox12.BackColor = System.Drawing.SystemColors.ScrollBar
		Me.GroupBox12.Controls.Add(Me._Units_1)
		Me.GroupBox12.Controls.Add(Me.grpTB)
		Me.GroupBox12.Controls.Add(Me.Button1)
		Me.GroupBox12.Controls.Add(Me._Label3_0)
		Me.GroupBox12.Controls.Add(Me.Pwr)
		Me.GroupBox12.Controls.Add(Me.NomImp)
		Me.GroupBox12.Controls.Add(Me.Frame4)
		Me.GroupBox12.Controls.Add(Me._Label4_1)
		Me.GroupBox12.Controls.Add(Me._PowerUnits_0)
		Me.GroupBox12.Location = New System.Drawing.Point(1, 0)
		Me.GroupBox12.Name = "GroupBox12"
		Me.GroupBox12.Size = New System.Drawing.Size(673, 221)
		Me.GroupBox12.TabIndex = 148
		Me.GroupBox12.TabStop = False
		Me.GroupBox12.Text = "Power"
		'
		'_Units_1
		'
		Me._Units_1.BackColor = System.Drawing.SystemColors.Control
		Me._Units_1.Cursor = System.Windows.Forms.Cursors.Default
		Me._Units_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Units_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me._Units_1.Location = New System.Drawing.Point(171, 76)
		Me._Units_1.Name = "_Units_1"
		Me._Units_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Units_1.Size = New System.Drawing.Size(43, 24)
		Me._Units_1.TabIndex = 151
		Me._Units_1.Text = "Watts"
		Me._Units_1.UseVisualStyleBackColor = False
		'
		'grpTB
		'
		Me.grpTB.Controls.Add(Me.TBRmsRefV)
		Me.grpTB.Controls.Add(Me._Label5_6)
		Me.grpTB.Controls.Add(Me._Label5_5)
		Me.grpTB.Location = New System.Drawing.Point(52, 131)
		Me.grpTB.Name = "grpTB"
		Me.grpTB.Size = New System.Drawing.Size(531, 67)
		Me.grpTB.TabIndex = 150
		Me.grpTB.TabStop = False
		Me.grpTB.Text = "Tone Burst"
		'
		'TBRmsRefV
		'
		Me.TBRmsRefV.AcceptsReturn = True
		Me.TBRmsRefV.BackColor = System.Drawing.SystemColors.Window
		Me.TBRmsRefV.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.TBRmsRefV.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.TBRmsRefV.ForeColor = System.Drawing.SystemColors.WindowText
		Me.TBRmsRefV.Location = New System.Drawing.Point(164, 30)
		Me.TBRmsRefV.MaxLength = 0
		Me.TBRmsRefV.Name = "TBRmsRefV"
		Me.TBRmsRefV.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.TBRmsRefV.Size = New System.Drawing.Size(40, 20)
		Me.TBRmsRefV.TabIndex = 66
		'
		'_Label5_6
		'
		Me._Label5_6.BackColor = System.Drawing.SystemColors.ScrollBar
		Me._Label5_6.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label5_6.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Label5_6.ForeColor = System.Drawing.SystemColors.ControlText
		Me._Label5_6.Location = New System.Drawing.Point(210, 35)
		Me._Label5_6.Name = "_Label5_6"
		Me._Label5_6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Label5_6.Size = New System.Drawing.Size(56, 15)
		Me._Label5_6.TabIndex = 65
		Me._Label5_6.Text = "Vpeak"
		'
		'_Label5_5
		'
		Me._Label5_5.AutoSize = True
		Me._Label5_5.BackColor = System.Drawing.SystemColors.ScrollBar
		Me._Label5_5.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label5_5.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Label5_5.ForeColor = System.Drawing.SystemColors.ControlText
		Me._Label5_5.Location = New System.Drawing.Point(29, 33)
		Me._Label5_5.Name = "_Label5_5"
		Me._Label5_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Label5_5.Size = New System.Drawing.Size(127, 14)
		Me._Label5_5.TabIndex = 64
		Me._Label5_5.Text = "Tone Burst Peak Voltage "
		'
		'Button1
		'
		Me.Button1.Location = New System.Drawing.Point(52, 39)
		Me.Button1.Name = "Button1"
		Me.Button1.Size = New System.Drawing.Size(63, 20)
		Me.Button1.TabIndex = 147
		Me.Button1.Text = "Nom. Imp."
		Me.Button1.UseVisualStyleBackColor = True
		'
		'_Label3_0
		'
		Me._Label3_0.AutoSize = True
		Me._Label3_0.BackColor = System.Drawing.SystemColors.ScrollBar
		Me._Label3_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._Label3_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._Label3_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label3.SetIndex(Me._Label3_0, CType(0, Short))
		Me._Label3_0.Location = New System.Drawing.Point(50, 78)
		Me._Label3_0.Name = "_Label3_0"
		Me._Label3_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._Label3_0.Size = New System.Drawing.Size(65, 14)
		Me._Label3_0.TabIndex = 114
		Me._Label3_0.Text = "Initial Power"
		Me._Label3_0.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'Pwr
		'
		Me.Pwr.AcceptsReturn = True
		Me.Pwr.BackColor = System.Drawing.SystemColors.Window
		Me.Pwr.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.Pwr.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Pwr.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Pwr.Location = New System.Drawing.Point(130, 77)
		Me.Pwr.MaxLength = 0
		Me.Pwr.Name = "Pwr"
		Me.Pwr.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Pwr.Size = New System.Drawing.Size(39, 20)
		Me.Pwr.TabIndex = 114
		'
		'NomImp
		'
		Me.NomImp.AcceptsReturn = True
		Me.NomImp.BackColor = System.Drawing.SystemColors.Window
		Me.NomImp.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.NomImp.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.NomImp.ForeColor = System.Drawing.SystemColors.WindowText
		Me.NomImp.Location = New System.Drawing.Point(130, 39)
		Me.NomImp.MaxLength = 0
		Me.NomImp.Name = "NomImp"
		Me.NomImp.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.NomImp.Size = New System.Drawing.Size(39, 20)
		Me.NomImp.TabIndex = 113
		'
		'Frame4
		'
		Me.Frame4.BackColor = System.Drawing.SystemColors.ScrollBar
		Me.Frame4.Controls.Add(Me.chkSyncRampDuty)
		Me.Frame4.Controls.Add(Me.btnPowerStep)
		Me.Frame4.Controls.Add(Me.chkPwrRamp)
		Me.Frame4.Controls.Add(Me.fpwr)
		Me.Frame4.Controls.Add(Me.PStep)
		Me.Frame4.Controls.Add(Me.StepDur)
		Me.Frame4.Controls.Add(Me._TimeUnits_0)
		Me.Frame4.Controls.Add(Me._PowerUnits_1)
		Me.Frame4.Controls.Add(Me._Label3_5)
		Me.Frame4.Controls.Add(Me._Label3_6)
		Me.Frame4.Controls.Add(Me._Label3_7)
		Me.Frame4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Frame4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Frame4.Location = New System.Drawing.Point(253, 19)
		Me.Frame4.Name = "Frame4"
		Me.Frame4.Padding = New System.Windows.Forms.Padding(0)
		Me.Frame4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Frame4.Size = New System.Drawing.Size(324, 91)
		Me.Frame4.TabIndex = 118
		Me.Frame4.TabStop = False
		Me.Frame4.Text = "Power Ramp"
		'
		'chkSyncRampDuty
		'
		Me.chkSyncRampDuty.AutoSize = True
		Me.chkSyncRampDuty.BackColor = System.Drawing.SystemColors.ScrollBar
		Me.chkSyncRampDuty.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkSyncRampDuty.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkSyncRampDuty.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkSyncRampDuty.Location = New System.Drawing.Point(23, 60)
		Me.chkSyncRampDuty.Name = "chkSyncRampDuty"
		Me.chkSyncRampDuty.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkSyncRampDuty.Size = New System.Drawing.Size(100, 18)
		Me.chkSyncRampDuty.TabIndex = 140
		Me.chkSyncRampDuty.Text = "Follow Duty On"
		Me.chkSyncRampDuty.UseVisualStyleBackColor = False
		Me.chkSyncRampDuty.Visible = False
		'
		'btnPowerStep
		'
		Me.btnPowerStep.BackColor = System.Drawing.SystemColors.ScrollBar
		Me.btnPowerStep.Cursor = System.Windows.Forms.Cursors.Default
		Me.btnPowerStep.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.btnPowerStep.ForeColor = System.Drawing.SystemColors.ControlText
		Me.btnPowerStep.Location = New System.Drawing.Point(252, 42)
		Me.btnPowerStep.Name = "btnPowerStep"
		Me.btnPowerStep.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.btnPowerStep.Size = New System.Drawing.Size(49, 21)
		Me.btnPowerStep.TabIndex = 139
		Me.btnPowerStep.Text = "Vrms"
		Me.btnPowerStep.UseVisualStyleBackColor = False
		'
		'chkPwrRamp
		'
		Me.chkPwrRamp.AutoSize = True
		Me.chkPwrRamp.BackColor = System.Drawing.SystemColors.ScrollBar
		Me.chkPwrRamp.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkPwrRamp.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkPwrRamp.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkPwrRamp.Location = New System.Drawing.Point(23, 36)
		Me.chkPwrRamp.Name = "chkPwrRamp"
		Me.chkPwrRamp.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkPwrRamp.Size = New System.Drawing.Size(88, 18)
		Me.chkPwrRamp.TabIndex = 125
		Me.chkPwrRamp.Text = "Power Ramp"
		Me.chkPwrRamp.UseVisualStyleBackColor = False
		'
		'fpwr
		'
		Me.fpwr.AcceptsReturn = True
		Me.fpwr.BackColor = System.Drawing.SystemColors.Window
		Me.fpwr.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.fpwr.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.fpwr.ForeColor = System.Drawing.SystemColors.WindowText
		InitializeComponentPart2()
		InitializeComponentPart3()
		InitializeComponentPart4()
		InitializeComponentPart5()
		InitializeComponentPart6()
	End Sub
#End Region
End Class
