Partial Friend Class PTMainForm
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PTMainForm))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.MainMenu1 = New System.Windows.Forms.MenuStrip
        Me.mnuPTFile = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuExport = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuPTExit = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuHelp = New System.Windows.Forms.ToolStripMenuItem
        Me._mnuHelpFile_0 = New System.Windows.Forms.ToolStripMenuItem
        Me._mnuAboutMain_1 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSetup = New System.Windows.Forms.ToolStripMenuItem
        Me._mnuPTSetup_0 = New System.Windows.Forms.ToolStripMenuItem
        Me._mnuIOSetup_1 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuPTCalibration = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuPTInputMeters = New System.Windows.Forms.ToolStripMenuItem
        Me.CommonDialog1Open = New System.Windows.Forms.OpenFileDialog
        Me.CommonDialog1Save = New System.Windows.Forms.SaveFileDialog
        Me._X2Lab_9 = New System.Windows.Forms.Label
        Me.PlayTimer = New System.Windows.Forms.Timer(Me.components)
        Me.PTAutoStart = New System.Windows.Forms.Timer(Me.components)
        Me.cmbPTBlocksTimer = New System.Windows.Forms.Timer(Me.components)
        Me._PTBlockTimer_24 = New System.Windows.Forms.Timer(Me.components)
        Me.Frame13 = New Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray(Me.components)
        Me.Label15 = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.Label2 = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.Label21 = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.Label3 = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.Label4 = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.Label5 = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.Label6 = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.Label8 = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.OptPTStatShow = New Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray(Me.components)
        Me.PTBlockTimer = New Microsoft.VisualBasic.Compatibility.VB6.TimerArray(Me.components)
        Me.X2Lab = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.XLab = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.Y2Lab = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.YLab = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.cmbHighlight = New Microsoft.VisualBasic.Compatibility.VB6.ComboBoxArray(Me.components)
        Me.cmdPTBlockControl = New Microsoft.VisualBasic.Compatibility.VB6.ButtonArray(Me.components)
        Me.lblDate = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.lblPTStat = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.lblTimeLeft = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.mnuAboutMain = New Microsoft.VisualBasic.Compatibility.VB6.ToolStripMenuItemArray(Me.components)
        Me.mnuHelpFile = New Microsoft.VisualBasic.Compatibility.VB6.ToolStripMenuItemArray(Me.components)
        Me.mnuIOSetup = New Microsoft.VisualBasic.Compatibility.VB6.ToolStripMenuItemArray(Me.components)
        Me.mnuPTSetup = New Microsoft.VisualBasic.Compatibility.VB6.ToolStripMenuItemArray(Me.components)
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.ExportSelectedBlockToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ViewArchivedDataToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.LogFileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ViewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ClearToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.HelpToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.DownloadUpdateToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.WriteRelayStatusToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SaveLicenseInfoToFileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.EnableTroubleShootingToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SetupToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.IOSetupToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CalibrationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.GraphToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SignalMakerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SetEmailServerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.TempHumidSensorToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.MultiInterfaceSetupToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.KillitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.x = New System.Windows.Forms.ToolStripMenuItem
        Me.StatusPanelToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SensorMonitorToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SSPMonitorToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer3 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer4 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer5 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer6 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer7 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer8 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer9 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer10 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer11 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer12 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer13 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer14 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer15 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer16 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer17 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer18 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer19 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer20 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer21 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer22 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer23 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer24 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer25 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer26 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer27 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer28 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer29 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer30 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer31 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer32 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer33 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer34 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer35 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer36 = New System.Windows.Forms.Timer(Me.components)
        Me.GroupBoxArray1 = New Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray(Me.components)
        Me.LabelArray1 = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.LabelArray2 = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.LabelArray3 = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.LabelArray4 = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.LabelArray5 = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.LabelArray6 = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.RadioButtonArray1 = New Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray(Me.components)
        Me.TimerArray1 = New Microsoft.VisualBasic.Compatibility.VB6.TimerArray(Me.components)
        Me.LabelArray7 = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.LabelArray8 = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.LabelArray9 = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.LabelArray10 = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.ComboBoxArray1 = New Microsoft.VisualBasic.Compatibility.VB6.ComboBoxArray(Me.components)
        Me.ButtonArray1 = New Microsoft.VisualBasic.Compatibility.VB6.ButtonArray(Me.components)
        Me.LabelArray11 = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.LabelArray12 = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.LabelArray13 = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.ToolStripMenuItemArray1 = New Microsoft.VisualBasic.Compatibility.VB6.ToolStripMenuItemArray(Me.components)
        Me.ToolStripMenuItemArray2 = New Microsoft.VisualBasic.Compatibility.VB6.ToolStripMenuItemArray(Me.components)
        Me.ToolStripMenuItemArray3 = New Microsoft.VisualBasic.Compatibility.VB6.ToolStripMenuItemArray(Me.components)
        Me.ToolStripMenuItemArray4 = New Microsoft.VisualBasic.Compatibility.VB6.ToolStripMenuItemArray(Me.components)
        Me.LabelArray14 = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.SSPTimer = New System.Windows.Forms.Timer(Me.components)
        Me._PTBlockTimer_34 = New System.Windows.Forms.Timer(Me.components)
        Me._SSTab2_TabPage4 = New System.Windows.Forms.TabPage
        Me.Frame2 = New System.Windows.Forms.Panel
        Me.StatusInfo = New System.Windows.Forms.GroupBox
        Me.XUnitsBtn2 = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.cmbMainStatusPageBlockSelector = New System.Windows.Forms.ComboBox
        Me._Label2_5 = New System.Windows.Forms.Label
        Me._Label4_4 = New System.Windows.Forms.Label
        Me._Label3_0 = New System.Windows.Forms.Label
        Me._Label3_7 = New System.Windows.Forms.Label
        Me._Label4_5 = New System.Windows.Forms.Label
        Me._Label3_8 = New System.Windows.Forms.Label
        Me.lblTestSig = New System.Windows.Forms.Label
        Me.lblTestLength = New System.Windows.Forms.Label
        Me.lblPwr = New System.Windows.Forms.Label
        Me.lblOhms = New System.Windows.Forms.Label
        Me._Label8_5 = New System.Windows.Forms.Label
        Me._Label8_4 = New System.Windows.Forms.Label
        Me._Label8_2 = New System.Windows.Forms.Label
        Me._Label8_8 = New System.Windows.Forms.Label
        Me._lblDate_9 = New System.Windows.Forms.Label
        Me._Label8_10 = New System.Windows.Forms.Label
        Me.lblCust = New System.Windows.Forms.Label
        Me.lblSpec = New System.Windows.Forms.Label
        Me.lblProj = New System.Windows.Forms.Label
        Me.lblPN = New System.Windows.Forms.Label
        Me.lblEng = New System.Windows.Forms.Label
        Me.lblStrtDate = New System.Windows.Forms.Label
        Me._lblPTStat_0 = New System.Windows.Forms.Label
        Me._Label21_0 = New System.Windows.Forms.Label
        Me._Label21_1 = New System.Windows.Forms.Label
        Me._lblTimeLeft_0 = New System.Windows.Forms.Label
        Me._lblPTStat_1 = New System.Windows.Forms.Label
        Me._lblTimeLeft_1 = New System.Windows.Forms.Label
        Me._lblPTStat_2 = New System.Windows.Forms.Label
        Me._lblTimeLeft_2 = New System.Windows.Forms.Label
        Me._lblPTStat_3 = New System.Windows.Forms.Label
        Me._lblTimeLeft_3 = New System.Windows.Forms.Label
        Me._lblPTStat_4 = New System.Windows.Forms.Label
        Me._lblTimeLeft_4 = New System.Windows.Forms.Label
        Me._lblPTStat_5 = New System.Windows.Forms.Label
        Me._lblTimeLeft_5 = New System.Windows.Forms.Label
        Me._lblPTStat_6 = New System.Windows.Forms.Label
        Me._lblTimeLeft_6 = New System.Windows.Forms.Label
        Me._lblPTStat_7 = New System.Windows.Forms.Label
        Me._lblTimeLeft_7 = New System.Windows.Forms.Label
        Me._lblPTStat_8 = New System.Windows.Forms.Label
        Me._lblTimeLeft_8 = New System.Windows.Forms.Label
        Me._lblPTStat_9 = New System.Windows.Forms.Label
        Me._lblTimeLeft_9 = New System.Windows.Forms.Label
        Me._lblPTStat_10 = New System.Windows.Forms.Label
        Me._lblTimeLeft_10 = New System.Windows.Forms.Label
        Me._lblPTStat_11 = New System.Windows.Forms.Label
        Me._lblTimeLeft_11 = New System.Windows.Forms.Label
        Me._Label21_2 = New System.Windows.Forms.Label
        Me._Label21_3 = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me._lblTimeLeft_23 = New System.Windows.Forms.Label
        Me._lblPTStat_23 = New System.Windows.Forms.Label
        Me._lblTimeLeft_22 = New System.Windows.Forms.Label
        Me._lblPTStat_22 = New System.Windows.Forms.Label
        Me._lblTimeLeft_21 = New System.Windows.Forms.Label
        Me._lblPTStat_21 = New System.Windows.Forms.Label
        Me._lblTimeLeft_20 = New System.Windows.Forms.Label
        Me._lblPTStat_20 = New System.Windows.Forms.Label
        Me._lblTimeLeft_19 = New System.Windows.Forms.Label
        Me._lblPTStat_19 = New System.Windows.Forms.Label
        Me._lblTimeLeft_18 = New System.Windows.Forms.Label
        Me._lblPTStat_18 = New System.Windows.Forms.Label
        Me._lblTimeLeft_17 = New System.Windows.Forms.Label
        Me._lblPTStat_17 = New System.Windows.Forms.Label
        Me._lblTimeLeft_16 = New System.Windows.Forms.Label
        Me._lblPTStat_16 = New System.Windows.Forms.Label
        Me._lblTimeLeft_15 = New System.Windows.Forms.Label
        Me._lblPTStat_15 = New System.Windows.Forms.Label
        Me._lblTimeLeft_14 = New System.Windows.Forms.Label
        Me._lblPTStat_14 = New System.Windows.Forms.Label
        Me._lblTimeLeft_13 = New System.Windows.Forms.Label
        Me._lblPTStat_13 = New System.Windows.Forms.Label
        Me._lblTimeLeft_12 = New System.Windows.Forms.Label
        Me._lblPTStat_12 = New System.Windows.Forms.Label
        Me._lblPTStat_35 = New System.Windows.Forms.Label
        Me._lblPTStat_34 = New System.Windows.Forms.Label
        Me._lblPTStat_33 = New System.Windows.Forms.Label
        Me._lblPTStat_32 = New System.Windows.Forms.Label
        Me._lblPTStat_31 = New System.Windows.Forms.Label
        Me._lblPTStat_30 = New System.Windows.Forms.Label
        Me._lblPTStat_29 = New System.Windows.Forms.Label
        Me._lblPTStat_28 = New System.Windows.Forms.Label
        Me._lblPTStat_27 = New System.Windows.Forms.Label
        Me._lblPTStat_26 = New System.Windows.Forms.Label
        Me._lblPTStat_25 = New System.Windows.Forms.Label
        Me._lblPTStat_24 = New System.Windows.Forms.Label
        Me._Label21_4 = New System.Windows.Forms.Label
        Me._Label21_5 = New System.Windows.Forms.Label
        Me._lblPTStat_36 = New System.Windows.Forms.Label
        Me._lblPTStat_37 = New System.Windows.Forms.Label
        Me._lblPTStat_38 = New System.Windows.Forms.Label
        Me._lblPTStat_39 = New System.Windows.Forms.Label
        Me._lblPTStat_40 = New System.Windows.Forms.Label
        Me._lblPTStat_41 = New System.Windows.Forms.Label
        Me._lblPTStat_42 = New System.Windows.Forms.Label
        Me._lblPTStat_43 = New System.Windows.Forms.Label
        Me._lblPTStat_44 = New System.Windows.Forms.Label
        Me._lblPTStat_45 = New System.Windows.Forms.Label
        Me._lblPTStat_46 = New System.Windows.Forms.Label
        Me._lblPTStat_47 = New System.Windows.Forms.Label
        Me._SSTab2_TabPage0 = New System.Windows.Forms.TabPage
        Me.Frame1 = New System.Windows.Forms.Panel
        Me.Button3 = New System.Windows.Forms.Button
        Me.lblAxisY1 = New System.Windows.Forms.Label
        Me.ErrBtn = New System.Windows.Forms.Button
        Me.lblAxisX1 = New System.Windows.Forms.Label
        Me.lblAxisX0 = New System.Windows.Forms.Label
        Me.lblAxisY0 = New System.Windows.Forms.Label
        Me.lblAxisY2 = New System.Windows.Forms.Label
        Me.txtGraphLabel = New System.Windows.Forms.TextBox
        Me.X1 = New System.Windows.Forms.PictureBox
        Me.X0 = New System.Windows.Forms.PictureBox
        Me.Y2 = New System.Windows.Forms.PictureBox
        Me.Y0 = New System.Windows.Forms.PictureBox
        Me.graph = New System.Windows.Forms.PictureBox
        Me.XUnitsBtn = New System.Windows.Forms.Button
        Me.Frame9 = New System.Windows.Forms.GroupBox
        Me.cmbMainMeasFilter = New System.Windows.Forms.ComboBox
        Me.cmbMainBlockSelector = New System.Windows.Forms.ComboBox
        Me._Label6_0 = New System.Windows.Forms.Label
        Me._cmdPTBlockControl_0 = New System.Windows.Forms.Button
        Me._Frame13_0 = New System.Windows.Forms.GroupBox
        Me.PTPlotXMax = New System.Windows.Forms.TextBox
        Me.PTPlotRange = New System.Windows.Forms.TextBox
        Me.chkLeadEdge = New System.Windows.Forms.CheckBox
        Me._Label15_0 = New System.Windows.Forms.Label
        Me._Label15_1 = New System.Windows.Forms.Label
        Me._cmdPTBlockControl_1 = New System.Windows.Forms.Button
        Me.Label16 = New System.Windows.Forms.Label
        Me.Frame3 = New System.Windows.Forms.GroupBox
        Me.Run_PowerTest = New System.Windows.Forms.Button
        Me.Button1 = New System.Windows.Forms.Button
        Me.cmdPTBlock = New System.Windows.Forms.Button
        Me.Y1 = New System.Windows.Forms.PictureBox
        Me.lblAxisY3 = New System.Windows.Forms.Label
        Me.Y3 = New System.Windows.Forms.PictureBox
        Me.MAPISession1 = New AxMSMAPI.AxMAPISession
        Me.MAPIMessages1 = New AxMSMAPI.AxMAPIMessages
        Me.SSTab2 = New System.Windows.Forms.TabControl
        Me.DutyTimer = New System.Windows.Forms.Timer(Me.components)
        Me.PowerRampTimer = New System.Windows.Forms.Timer(Me.components)
        Me.TempTimer = New System.Windows.Forms.Timer(Me.components)
        Me.BufferUpdate = New System.Windows.Forms.Timer(Me.components)
        Me.MainMenu1.SuspendLayout()
        CType(Me.Frame13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.OptPTStatShow, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PTBlockTimer, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.X2Lab, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.XLab, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Y2Lab, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.YLab, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbHighlight, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdPTBlockControl, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblPTStat, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblTimeLeft, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.mnuAboutMain, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.mnuHelpFile, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.mnuIOSetup, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.mnuPTSetup, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MenuStrip1.SuspendLayout()
        CType(Me.GroupBoxArray1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LabelArray1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LabelArray2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LabelArray3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LabelArray4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LabelArray5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LabelArray6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RadioButtonArray1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TimerArray1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LabelArray7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LabelArray8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LabelArray9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LabelArray10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ComboBoxArray1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ButtonArray1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LabelArray11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LabelArray12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LabelArray13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ToolStripMenuItemArray1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ToolStripMenuItemArray2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ToolStripMenuItemArray3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ToolStripMenuItemArray4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LabelArray14, System.ComponentModel.ISupportInitialize).BeginInit()
        Me._SSTab2_TabPage4.SuspendLayout()
        Me.Frame2.SuspendLayout()
        Me.StatusInfo.SuspendLayout()
        Me._SSTab2_TabPage0.SuspendLayout()
        Me.Frame1.SuspendLayout()
        CType(Me.X1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.X0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Y2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Y0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.graph, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Frame9.SuspendLayout()
        Me._Frame13_0.SuspendLayout()
        Me.Frame3.SuspendLayout()
        CType(Me.Y1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Y3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MAPISession1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MAPIMessages1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SSTab2.SuspendLayout()
        Me.SuspendLayout()
        '
        'MainMenu1
        '
        Me.MainMenu1.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.MainMenu1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuPTFile, Me.mnuHelp, Me.mnuSetup})
        Me.MainMenu1.Location = New System.Drawing.Point(0, 24)
        Me.MainMenu1.Name = "MainMenu1"
        Me.MainMenu1.Size = New System.Drawing.Size(947, 24)
        Me.MainMenu1.TabIndex = 1
        '
        'mnuPTFile
        '
        Me.mnuPTFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuExport, Me.mnuPTExit})
        Me.mnuPTFile.Name = "mnuPTFile"
        Me.mnuPTFile.Size = New System.Drawing.Size(37, 20)
        Me.mnuPTFile.Text = "File"
        '
        'mnuExport
        '
        Me.mnuExport.Name = "mnuExport"
        Me.mnuExport.Size = New System.Drawing.Size(139, 22)
        Me.mnuExport.Text = "Export Block"
        '
        'mnuPTExit
        '
        Me.mnuPTExit.Name = "mnuPTExit"
        Me.mnuPTExit.Size = New System.Drawing.Size(139, 22)
        Me.mnuPTExit.Text = "E&xit"
        '
        'mnuHelp
        '
        Me.mnuHelp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me._mnuHelpFile_0, Me._mnuAboutMain_1})
        Me.mnuHelp.Name = "mnuHelp"
        Me.mnuHelp.Size = New System.Drawing.Size(44, 20)
        Me.mnuHelp.Text = "Help"
        '
        '_mnuHelpFile_0
        '
        Me.mnuHelpFile.SetIndex(Me._mnuHelpFile_0, CType(0, Short))
        Me._mnuHelpFile_0.Name = "_mnuHelpFile_0"
        Me._mnuHelpFile_0.Size = New System.Drawing.Size(127, 22)
        Me._mnuHelpFile_0.Text = "View Help"
        '
        '_mnuAboutMain_1
        '
        Me.mnuAboutMain.SetIndex(Me._mnuAboutMain_1, CType(1, Short))
        Me._mnuAboutMain_1.Name = "_mnuAboutMain_1"
        Me._mnuAboutMain_1.Size = New System.Drawing.Size(127, 22)
        Me._mnuAboutMain_1.Text = "About"
        '
        'mnuSetup
        '
        Me.mnuSetup.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me._mnuPTSetup_0, Me._mnuIOSetup_1, Me.mnuPTCalibration, Me.mnuPTInputMeters})
        Me.mnuSetup.Name = "mnuSetup"
        Me.mnuSetup.Size = New System.Drawing.Size(49, 20)
        Me.mnuSetup.Text = "Setup"
        '
        '_mnuPTSetup_0
        '
        Me.mnuPTSetup.SetIndex(Me._mnuPTSetup_0, CType(0, Short))
        Me._mnuPTSetup_0.Name = "_mnuPTSetup_0"
        Me._mnuPTSetup_0.Size = New System.Drawing.Size(173, 22)
        Me._mnuPTSetup_0.Text = "General Setup"
        '
        '_mnuIOSetup_1
        '
        Me.mnuIOSetup.SetIndex(Me._mnuIOSetup_1, CType(1, Short))
        Me._mnuIOSetup_1.Name = "_mnuIOSetup_1"
        Me._mnuIOSetup_1.Size = New System.Drawing.Size(173, 22)
        Me._mnuIOSetup_1.Text = "IO Setup"
        '
        'mnuPTCalibration
        '
        Me.mnuPTCalibration.Name = "mnuPTCalibration"
        Me.mnuPTCalibration.Size = New System.Drawing.Size(173, 22)
        Me.mnuPTCalibration.Text = "Calibration"
        '
        'mnuPTInputMeters
        '
        Me.mnuPTInputMeters.Name = "mnuPTInputMeters"
        Me.mnuPTInputMeters.Size = New System.Drawing.Size(173, 22)
        Me.mnuPTInputMeters.Text = "Show Input Meters"
        '
        '_X2Lab_9
        '
        Me._X2Lab_9.BackColor = System.Drawing.SystemColors.Control
        Me._X2Lab_9.Cursor = System.Windows.Forms.Cursors.Default
        Me._X2Lab_9.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._X2Lab_9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.X2Lab.SetIndex(Me._X2Lab_9, CType(9, Short))
        Me._X2Lab_9.Location = New System.Drawing.Point(0, -40)
        Me._X2Lab_9.Name = "_X2Lab_9"
        Me._X2Lab_9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._X2Lab_9.Size = New System.Drawing.Size(21, 21)
        Me._X2Lab_9.TabIndex = 2
        Me._X2Lab_9.Text = "Label13"
        '
        'PlayTimer
        '
        Me.PlayTimer.Interval = 1
        '
        'PTAutoStart
        '
        Me.PTAutoStart.Interval = 1000
        '
        'cmbPTBlocksTimer
        '
        Me.cmbPTBlocksTimer.Interval = 3000
        '
        '_PTBlockTimer_24
        '
        Me.PTBlockTimer.SetIndex(Me._PTBlockTimer_24, CType(24, Short))
        Me._PTBlockTimer_24.Interval = 1
        '
        'MenuStrip1
        '
        Me.MenuStrip1.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem1, Me.HelpToolStripMenuItem, Me.SetupToolStripMenuItem, Me.x})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(947, 24)
        Me.MenuStrip1.TabIndex = 1
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ExportSelectedBlockToolStripMenuItem, Me.ViewArchivedDataToolStripMenuItem, Me.ExitToolStripMenuItem, Me.LogFileToolStripMenuItem})
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(37, 20)
        Me.ToolStripMenuItem1.Text = "File"
        '
        'ExportSelectedBlockToolStripMenuItem
        '
        Me.ExportSelectedBlockToolStripMenuItem.Name = "ExportSelectedBlockToolStripMenuItem"
        Me.ExportSelectedBlockToolStripMenuItem.Size = New System.Drawing.Size(186, 22)
        Me.ExportSelectedBlockToolStripMenuItem.Text = "Export Selected Block"
        '
        'ViewArchivedDataToolStripMenuItem
        '
        Me.ViewArchivedDataToolStripMenuItem.Name = "ViewArchivedDataToolStripMenuItem"
        Me.ViewArchivedDataToolStripMenuItem.Size = New System.Drawing.Size(186, 22)
        Me.ViewArchivedDataToolStripMenuItem.Text = "View Archived Data"
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(186, 22)
        Me.ExitToolStripMenuItem.Text = "Exit"
        '
        'LogFileToolStripMenuItem
        '
        Me.LogFileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ViewToolStripMenuItem, Me.ClearToolStripMenuItem})
        Me.LogFileToolStripMenuItem.Name = "LogFileToolStripMenuItem"
        Me.LogFileToolStripMenuItem.Size = New System.Drawing.Size(186, 22)
        Me.LogFileToolStripMenuItem.Text = "Message Log"
        '
        'ViewToolStripMenuItem
        '
        Me.ViewToolStripMenuItem.Name = "ViewToolStripMenuItem"
        Me.ViewToolStripMenuItem.Size = New System.Drawing.Size(101, 22)
        Me.ViewToolStripMenuItem.Text = "View"
        '
        'ClearToolStripMenuItem
        '
        Me.ClearToolStripMenuItem.Name = "ClearToolStripMenuItem"
        Me.ClearToolStripMenuItem.Size = New System.Drawing.Size(101, 22)
        Me.ClearToolStripMenuItem.Text = "Clear"
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.HelpToolStripMenuItem1, Me.AboutToolStripMenuItem, Me.DownloadUpdateToolStripMenuItem, Me.WriteRelayStatusToolStripMenuItem, Me.SaveLicenseInfoToFileToolStripMenuItem, Me.EnableTroubleShootingToolStripMenuItem})
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.L), System.Windows.Forms.Keys)
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(44, 20)
        Me.HelpToolStripMenuItem.Text = "Help"
        '
        'HelpToolStripMenuItem1
        '
        Me.HelpToolStripMenuItem1.Name = "HelpToolStripMenuItem1"
        Me.HelpToolStripMenuItem1.Size = New System.Drawing.Size(325, 22)
        Me.HelpToolStripMenuItem1.Text = "Users Manual"
        '
        'AboutToolStripMenuItem
        '
        Me.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
        Me.AboutToolStripMenuItem.Size = New System.Drawing.Size(325, 22)
        Me.AboutToolStripMenuItem.Text = "About"
        '
        'DownloadUpdateToolStripMenuItem
        '
        Me.DownloadUpdateToolStripMenuItem.Name = "DownloadUpdateToolStripMenuItem"
        Me.DownloadUpdateToolStripMenuItem.Size = New System.Drawing.Size(325, 22)
        Me.DownloadUpdateToolStripMenuItem.Text = "Download Update"
        '
        'WriteRelayStatusToolStripMenuItem
        '
        Me.WriteRelayStatusToolStripMenuItem.Name = "WriteRelayStatusToolStripMenuItem"
        Me.WriteRelayStatusToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.R), System.Windows.Forms.Keys)
        Me.WriteRelayStatusToolStripMenuItem.Size = New System.Drawing.Size(325, 22)
        Me.WriteRelayStatusToolStripMenuItem.Text = "Write Relay Status"
        Me.WriteRelayStatusToolStripMenuItem.Visible = False
        '
        'SaveLicenseInfoToFileToolStripMenuItem
        '
        Me.SaveLicenseInfoToFileToolStripMenuItem.Name = "SaveLicenseInfoToFileToolStripMenuItem"
        Me.SaveLicenseInfoToFileToolStripMenuItem.Size = New System.Drawing.Size(325, 22)
        Me.SaveLicenseInfoToFileToolStripMenuItem.Text = "Save License Info To File"
        Me.SaveLicenseInfoToFileToolStripMenuItem.Visible = False
        '
        'EnableTroubleShootingToolStripMenuItem
        '
        Me.EnableTroubleShootingToolStripMenuItem.Name = "EnableTroubleShootingToolStripMenuItem"
        Me.EnableTroubleShootingToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.T), System.Windows.Forms.Keys)
        Me.EnableTroubleShootingToolStripMenuItem.Size = New System.Drawing.Size(325, 22)
        Me.EnableTroubleShootingToolStripMenuItem.Text = "Toggle Trouble Shooting (Currently Off)"
        '
        'SetupToolStripMenuItem
        '
        Me.SetupToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.IOSetupToolStripMenuItem, Me.CalibrationToolStripMenuItem, Me.GraphToolStripMenuItem, Me.SignalMakerToolStripMenuItem, Me.SetEmailServerToolStripMenuItem, Me.TempHumidSensorToolStripMenuItem, Me.MultiInterfaceSetupToolStripMenuItem, Me.KillitToolStripMenuItem})
        Me.SetupToolStripMenuItem.Name = "SetupToolStripMenuItem"
        Me.SetupToolStripMenuItem.Size = New System.Drawing.Size(49, 20)
        Me.SetupToolStripMenuItem.Text = "Setup"
        '
        'IOSetupToolStripMenuItem
        '
        Me.IOSetupToolStripMenuItem.Name = "IOSetupToolStripMenuItem"
        Me.IOSetupToolStripMenuItem.Size = New System.Drawing.Size(184, 22)
        Me.IOSetupToolStripMenuItem.Text = "IO Setup"
        '
        'CalibrationToolStripMenuItem
        '
        Me.CalibrationToolStripMenuItem.Name = "CalibrationToolStripMenuItem"
        Me.CalibrationToolStripMenuItem.Size = New System.Drawing.Size(184, 22)
        Me.CalibrationToolStripMenuItem.Text = "Calibration"
        '
        'GraphToolStripMenuItem
        '
        Me.GraphToolStripMenuItem.Name = "GraphToolStripMenuItem"
        Me.GraphToolStripMenuItem.Size = New System.Drawing.Size(184, 22)
        Me.GraphToolStripMenuItem.Text = "Graph"
        '
        'SignalMakerToolStripMenuItem
        '
        Me.SignalMakerToolStripMenuItem.Name = "SignalMakerToolStripMenuItem"
        Me.SignalMakerToolStripMenuItem.Size = New System.Drawing.Size(184, 22)
        Me.SignalMakerToolStripMenuItem.Text = "Signal Maker"
        '
        'SetEmailServerToolStripMenuItem
        '
        Me.SetEmailServerToolStripMenuItem.Name = "SetEmailServerToolStripMenuItem"
        Me.SetEmailServerToolStripMenuItem.Size = New System.Drawing.Size(184, 22)
        Me.SetEmailServerToolStripMenuItem.Text = "General Setup"
        '
        'TempHumidSensorToolStripMenuItem
        '
        Me.TempHumidSensorToolStripMenuItem.Name = "TempHumidSensorToolStripMenuItem"
        Me.TempHumidSensorToolStripMenuItem.Size = New System.Drawing.Size(184, 22)
        Me.TempHumidSensorToolStripMenuItem.Text = "Temp/Humid Sensor"
        '
        'MultiInterfaceSetupToolStripMenuItem
        '
        Me.MultiInterfaceSetupToolStripMenuItem.Name = "MultiInterfaceSetupToolStripMenuItem"
        Me.MultiInterfaceSetupToolStripMenuItem.Size = New System.Drawing.Size(184, 22)
        Me.MultiInterfaceSetupToolStripMenuItem.Text = "Activate"
        '
        'KillitToolStripMenuItem
        '
        Me.KillitToolStripMenuItem.Name = "KillitToolStripMenuItem"
        Me.KillitToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F11), System.Windows.Forms.Keys)
        Me.KillitToolStripMenuItem.Size = New System.Drawing.Size(184, 22)
        Me.KillitToolStripMenuItem.Text = "killit"
        Me.KillitToolStripMenuItem.Visible = False
        '
        'x
        '
        Me.x.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.StatusPanelToolStripMenuItem, Me.SensorMonitorToolStripMenuItem, Me.SSPMonitorToolStripMenuItem})
        Me.x.Name = "x"
        Me.x.Size = New System.Drawing.Size(83, 20)
        Me.x.Text = "Status Panel"
        '
        'StatusPanelToolStripMenuItem
        '
        Me.StatusPanelToolStripMenuItem.Name = "StatusPanelToolStripMenuItem"
        Me.StatusPanelToolStripMenuItem.Size = New System.Drawing.Size(155, 22)
        Me.StatusPanelToolStripMenuItem.Text = "DUT Status"
        '
        'SensorMonitorToolStripMenuItem
        '
        Me.SensorMonitorToolStripMenuItem.Name = "SensorMonitorToolStripMenuItem"
        Me.SensorMonitorToolStripMenuItem.Size = New System.Drawing.Size(155, 22)
        Me.SensorMonitorToolStripMenuItem.Text = "Sensor Monitor"
        '
        'SSPMonitorToolStripMenuItem
        '
        Me.SSPMonitorToolStripMenuItem.Name = "SSPMonitorToolStripMenuItem"
        Me.SSPMonitorToolStripMenuItem.Size = New System.Drawing.Size(155, 22)
        Me.SSPMonitorToolStripMenuItem.Text = "SSP Monitor"
        '
        'Timer1
        '
        Me.TimerArray1.SetIndex(Me.Timer1, CType(8, Short))
        Me.Timer1.Interval = 1
        '
        'Timer2
        '
        Me.TimerArray1.SetIndex(Me.Timer2, CType(7, Short))
        Me.Timer2.Interval = 1
        '
        'Timer3
        '
        Me.TimerArray1.SetIndex(Me.Timer3, CType(6, Short))
        Me.Timer3.Interval = 1
        '
        'Timer4
        '
        Me.TimerArray1.SetIndex(Me.Timer4, CType(5, Short))
        Me.Timer4.Interval = 1
        '
        'Timer5
        '
        Me.TimerArray1.SetIndex(Me.Timer5, CType(4, Short))
        Me.Timer5.Interval = 1
        '
        'Timer6
        '
        Me.TimerArray1.SetIndex(Me.Timer6, CType(3, Short))
        Me.Timer6.Interval = 1
        '
        'Timer7
        '
        Me.TimerArray1.SetIndex(Me.Timer7, CType(2, Short))
        Me.Timer7.Interval = 1
        '
        'Timer8
        '
        Me.TimerArray1.SetIndex(Me.Timer8, CType(1, Short))
        Me.Timer8.Interval = 1
        '
        'Timer9
        '
        Me.TimerArray1.SetIndex(Me.Timer9, CType(0, Short))
        Me.Timer9.Interval = 1
        '
        'Timer10
        '
        Me.Timer10.Interval = 1
        '
        'Timer11
        '
        Me.Timer11.Interval = 1000
        '
        'Timer12
        '
        Me.Timer12.Interval = 3000
        '
        'Timer13
        '
        Me.TimerArray1.SetIndex(Me.Timer13, CType(47, Short))
        Me.Timer13.Interval = 1
        '
        'Timer14
        '
        Me.TimerArray1.SetIndex(Me.Timer14, CType(46, Short))
        Me.Timer14.Interval = 1
        '
        'Timer15
        '
        Me.TimerArray1.SetIndex(Me.Timer15, CType(45, Short))
        Me.Timer15.Interval = 1
        '
        'Timer16
        '
        Me.TimerArray1.SetIndex(Me.Timer16, CType(44, Short))
        Me.Timer16.Interval = 1
        '
        'Timer17
        '
        Me.TimerArray1.SetIndex(Me.Timer17, CType(43, Short))
        Me.Timer17.Interval = 1
        '
        'Timer18
        '
        Me.TimerArray1.SetIndex(Me.Timer18, CType(42, Short))
        Me.Timer18.Interval = 1
        '
        'Timer19
        '
        Me.TimerArray1.SetIndex(Me.Timer19, CType(41, Short))
        Me.Timer19.Interval = 1
        '
        'Timer20
        '
        Me.TimerArray1.SetIndex(Me.Timer20, CType(40, Short))
        Me.Timer20.Interval = 1
        '
        'Timer21
        '
        Me.TimerArray1.SetIndex(Me.Timer21, CType(39, Short))
        Me.Timer21.Interval = 1
        '
        'Timer22
        '
        Me.TimerArray1.SetIndex(Me.Timer22, CType(38, Short))
        Me.Timer22.Interval = 1
        '
        'Timer23
        '
        Me.TimerArray1.SetIndex(Me.Timer23, CType(37, Short))
        Me.Timer23.Interval = 1
        '
        'Timer24
        '
        Me.TimerArray1.SetIndex(Me.Timer24, CType(36, Short))
        Me.Timer24.Interval = 1
        '
        'Timer25
        '
        Me.TimerArray1.SetIndex(Me.Timer25, CType(35, Short))
        Me.Timer25.Interval = 1
        '
        'Timer26
        '
        Me.TimerArray1.SetIndex(Me.Timer26, CType(34, Short))
        Me.Timer26.Interval = 1
        '
        'Timer27
        '
        Me.TimerArray1.SetIndex(Me.Timer27, CType(33, Short))
        Me.Timer27.Interval = 1
        '
        'Timer28
        '
        Me.TimerArray1.SetIndex(Me.Timer28, CType(32, Short))
        Me.Timer28.Interval = 1
        '
        'Timer29
        '
        Me.TimerArray1.SetIndex(Me.Timer29, CType(31, Short))
        Me.Timer29.Interval = 1
        '
        'Timer30
        '
        Me.TimerArray1.SetIndex(Me.Timer30, CType(30, Short))
        Me.Timer30.Interval = 1
        '
        'Timer31
        '
        Me.TimerArray1.SetIndex(Me.Timer31, CType(29, Short))
        Me.Timer31.Interval = 1
        '
        'Timer32
        '
        Me.TimerArray1.SetIndex(Me.Timer32, CType(28, Short))
        Me.Timer32.Interval = 1
        '
        'Timer33
        '
        Me.TimerArray1.SetIndex(Me.Timer33, CType(27, Short))
        Me.Timer33.Interval = 1
        '
        'Timer34
        '
        Me.TimerArray1.SetIndex(Me.Timer34, CType(26, Short))
        Me.Timer34.Interval = 1
        '
        'Timer35
        '
        Me.TimerArray1.SetIndex(Me.Timer35, CType(25, Short))
        Me.Timer35.Interval = 1
        '
        'Timer36
        '
        Me.TimerArray1.SetIndex(Me.Timer36, CType(24, Short))
        Me.Timer36.Interval = 1
        '
        'SSPTimer
        '
        Me.SSPTimer.Interval = 3000
        '
        '_PTBlockTimer_34
        '
        Me._PTBlockTimer_34.Interval = 1
        '
        '_SSTab2_TabPage4
        '
        Me._SSTab2_TabPage4.Controls.Add(Me.Frame2)
        Me._SSTab2_TabPage4.Location = New System.Drawing.Point(4, 4)
        Me._SSTab2_TabPage4.Name = "_SSTab2_TabPage4"
        Me._SSTab2_TabPage4.Size = New System.Drawing.Size(939, 514)
        Me._SSTab2_TabPage4.TabIndex = 4
        Me._SSTab2_TabPage4.Text = "Status"
        '
        'Frame2
        '
        Me.Frame2.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.Frame2.Controls.Add(Me.StatusInfo)
        Me.Frame2.Controls.Add(Me._lblPTStat_0)
        Me.Frame2.Controls.Add(Me._Label21_0)
        Me.Frame2.Controls.Add(Me._Label21_1)
        Me.Frame2.Controls.Add(Me._lblTimeLeft_0)
        Me.Frame2.Controls.Add(Me._lblPTStat_1)
        Me.Frame2.Controls.Add(Me._lblTimeLeft_1)
        Me.Frame2.Controls.Add(Me._lblPTStat_2)
        Me.Frame2.Controls.Add(Me._lblTimeLeft_2)
        Me.Frame2.Controls.Add(Me._lblPTStat_3)
        Me.Frame2.Controls.Add(Me._lblTimeLeft_3)
        Me.Frame2.Controls.Add(Me._lblPTStat_4)
        Me.Frame2.Controls.Add(Me._lblTimeLeft_4)
        Me.Frame2.Controls.Add(Me._lblPTStat_5)
        Me.Frame2.Controls.Add(Me._lblTimeLeft_5)
        Me.Frame2.Controls.Add(Me._lblPTStat_6)
        Me.Frame2.Controls.Add(Me._lblTimeLeft_6)
        Me.Frame2.Controls.Add(Me._lblPTStat_7)
        Me.Frame2.Controls.Add(Me._lblTimeLeft_7)
        Me.Frame2.Controls.Add(Me._lblPTStat_8)
        Me.Frame2.Controls.Add(Me._lblTimeLeft_8)
        Me.Frame2.Controls.Add(Me._lblPTStat_9)
        Me.Frame2.Controls.Add(Me._lblTimeLeft_9)
        Me.Frame2.Controls.Add(Me._lblPTStat_10)
        Me.Frame2.Controls.Add(Me._lblTimeLeft_10)
        Me.Frame2.Controls.Add(Me._lblPTStat_11)
        Me.Frame2.Controls.Add(Me._lblTimeLeft_11)
        Me.Frame2.Controls.Add(Me._Label21_2)
        Me.Frame2.Controls.Add(Me._Label21_3)
        Me.Frame2.Controls.Add(Me.Label20)
        Me.Frame2.Controls.Add(Me._lblTimeLeft_23)
        Me.Frame2.Controls.Add(Me._lblPTStat_23)
        Me.Frame2.Controls.Add(Me._lblTimeLeft_22)
        Me.Frame2.Controls.Add(Me._lblPTStat_22)
        Me.Frame2.Controls.Add(Me._lblTimeLeft_21)
        Me.Frame2.Controls.Add(Me._lblPTStat_21)
        Me.Frame2.Controls.Add(Me._lblTimeLeft_20)
        Me.Frame2.Controls.Add(Me._lblPTStat_20)
        Me.Frame2.Controls.Add(Me._lblTimeLeft_19)
        Me.Frame2.Controls.Add(Me._lblPTStat_19)
        Me.Frame2.Controls.Add(Me._lblTimeLeft_18)
        Me.Frame2.Controls.Add(Me._lblPTStat_18)
        Me.Frame2.Controls.Add(Me._lblTimeLeft_17)
        Me.Frame2.Controls.Add(Me._lblPTStat_17)
        Me.Frame2.Controls.Add(Me._lblTimeLeft_16)
        Me.Frame2.Controls.Add(Me._lblPTStat_16)
        Me.Frame2.Controls.Add(Me._lblTimeLeft_15)
        Me.Frame2.Controls.Add(Me._lblPTStat_15)
        Me.Frame2.Controls.Add(Me._lblTimeLeft_14)
        Me.Frame2.Controls.Add(Me._lblPTStat_14)
        Me.Frame2.Controls.Add(Me._lblTimeLeft_13)
        Me.Frame2.Controls.Add(Me._lblPTStat_13)
        Me.Frame2.Controls.Add(Me._lblTimeLeft_12)
        Me.Frame2.Controls.Add(Me._lblPTStat_12)
        Me.Frame2.Controls.Add(Me._lblPTStat_35)
        Me.Frame2.Controls.Add(Me._lblPTStat_34)
        Me.Frame2.Controls.Add(Me._lblPTStat_33)
        Me.Frame2.Controls.Add(Me._lblPTStat_32)
        Me.Frame2.Controls.Add(Me._lblPTStat_31)
        Me.Frame2.Controls.Add(Me._lblPTStat_30)
        Me.Frame2.Controls.Add(Me._lblPTStat_29)
        Me.Frame2.Controls.Add(Me._lblPTStat_28)
        Me.Frame2.Controls.Add(Me._lblPTStat_27)
        Me.Frame2.Controls.Add(Me._lblPTStat_26)
        Me.Frame2.Controls.Add(Me._lblPTStat_25)
        Me.Frame2.Controls.Add(Me._lblPTStat_24)
        Me.Frame2.Controls.Add(Me._Label21_4)
        Me.Frame2.Controls.Add(Me._Label21_5)
        Me.Frame2.Controls.Add(Me._lblPTStat_36)
        Me.Frame2.Controls.Add(Me._lblPTStat_37)
        Me.Frame2.Controls.Add(Me._lblPTStat_38)
        Me.Frame2.Controls.Add(Me._lblPTStat_39)
        Me.Frame2.Controls.Add(Me._lblPTStat_40)
        Me.Frame2.Controls.Add(Me._lblPTStat_41)
        Me.Frame2.Controls.Add(Me._lblPTStat_42)
        Me.Frame2.Controls.Add(Me._lblPTStat_43)
        Me.Frame2.Controls.Add(Me._lblPTStat_44)
        Me.Frame2.Controls.Add(Me._lblPTStat_45)
        Me.Frame2.Controls.Add(Me._lblPTStat_46)
        Me.Frame2.Controls.Add(Me._lblPTStat_47)
        Me.Frame2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Frame2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame2.Location = New System.Drawing.Point(-2, -3)
        Me.Frame2.Name = "Frame2"
        Me.Frame2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame2.Size = New System.Drawing.Size(943, 517)
        Me.Frame2.TabIndex = 121
        '
        'StatusInfo
        '
        Me.StatusInfo.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.StatusInfo.Controls.Add(Me.XUnitsBtn2)
        Me.StatusInfo.Controls.Add(Me.Button2)
        Me.StatusInfo.Controls.Add(Me.Label1)
        Me.StatusInfo.Controls.Add(Me.cmbMainStatusPageBlockSelector)
        Me.StatusInfo.Controls.Add(Me._Label2_5)
        Me.StatusInfo.Controls.Add(Me._Label4_4)
        Me.StatusInfo.Controls.Add(Me._Label3_0)
        Me.StatusInfo.Controls.Add(Me._Label3_7)
        Me.StatusInfo.Controls.Add(Me._Label4_5)
        Me.StatusInfo.Controls.Add(Me._Label3_8)
        Me.StatusInfo.Controls.Add(Me.lblTestSig)
        Me.StatusInfo.Controls.Add(Me.lblTestLength)
        Me.StatusInfo.Controls.Add(Me.lblPwr)
        Me.StatusInfo.Controls.Add(Me.lblOhms)
        Me.StatusInfo.Controls.Add(Me._Label8_5)
        Me.StatusInfo.Controls.Add(Me._Label8_4)
        Me.StatusInfo.Controls.Add(Me._Label8_2)
        Me.StatusInfo.Controls.Add(Me._Label8_8)
        Me.StatusInfo.Controls.Add(Me._lblDate_9)
        Me.StatusInfo.Controls.Add(Me._Label8_10)
        Me.StatusInfo.Controls.Add(Me.lblCust)
        Me.StatusInfo.Controls.Add(Me.lblSpec)
        Me.StatusInfo.Controls.Add(Me.lblProj)
        Me.StatusInfo.Controls.Add(Me.lblPN)
        Me.StatusInfo.Controls.Add(Me.lblEng)
        Me.StatusInfo.Controls.Add(Me.lblStrtDate)
        Me.StatusInfo.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StatusInfo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.StatusInfo.Location = New System.Drawing.Point(69, 328)
        Me.StatusInfo.Name = "StatusInfo"
        Me.StatusInfo.Padding = New System.Windows.Forms.Padding(0)
        Me.StatusInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StatusInfo.Size = New System.Drawing.Size(780, 168)
        Me.StatusInfo.TabIndex = 122
        Me.StatusInfo.TabStop = False
        Me.StatusInfo.Text = "Block Info"
        '
        'XUnitsBtn2
        '
        Me.XUnitsBtn2.Location = New System.Drawing.Point(248, 39)
        Me.XUnitsBtn2.Name = "XUnitsBtn2"
        Me.XUnitsBtn2.Size = New System.Drawing.Size(47, 19)
        Me.XUnitsBtn2.TabIndex = 149
        Me.XUnitsBtn2.Text = "Button4"
        Me.XUnitsBtn2.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.SystemColors.Control
        Me.Button2.Location = New System.Drawing.Point(256, 132)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(65, 22)
        Me.Button2.TabIndex = 148
        Me.Button2.Text = "Comments"
        Me.Button2.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(439, 115)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(97, 15)
        Me.Label1.TabIndex = 147
        Me.Label1.Text = "Select Block"
        '
        'cmbMainStatusPageBlockSelector
        '
        Me.cmbMainStatusPageBlockSelector.BackColor = System.Drawing.SystemColors.Window
        Me.cmbMainStatusPageBlockSelector.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbMainStatusPageBlockSelector.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbMainStatusPageBlockSelector.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbMainStatusPageBlockSelector.Location = New System.Drawing.Point(439, 133)
        Me.cmbMainStatusPageBlockSelector.Name = "cmbMainStatusPageBlockSelector"
        Me.cmbMainStatusPageBlockSelector.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbMainStatusPageBlockSelector.Size = New System.Drawing.Size(201, 22)
        Me.cmbMainStatusPageBlockSelector.TabIndex = 123
        '
        '_Label2_5
        '
        Me._Label2_5.BackColor = System.Drawing.SystemColors.ScrollBar
        Me._Label2_5.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label2_5.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label2_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label2_5.Location = New System.Drawing.Point(24, 20)
        Me._Label2_5.Name = "_Label2_5"
        Me._Label2_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label2_5.Size = New System.Drawing.Size(77, 17)
        Me._Label2_5.TabIndex = 146
        Me._Label2_5.Text = "Test Signal"
        '
        '_Label4_4
        '
        Me._Label4_4.BackColor = System.Drawing.SystemColors.ScrollBar
        Me._Label4_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label4_4.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label4_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label4_4.Location = New System.Drawing.Point(363, 41)
        Me._Label4_4.Name = "_Label4_4"
        Me._Label4_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label4_4.Size = New System.Drawing.Size(36, 17)
        Me._Label4_4.TabIndex = 145
        Me._Label4_4.Text = "Ohms"
        '
        '_Label3_0
        '
        Me._Label3_0.BackColor = System.Drawing.SystemColors.ScrollBar
        Me._Label3_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label3_0.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label3_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label3_0.Location = New System.Drawing.Point(189, 67)
        Me._Label3_0.Name = "_Label3_0"
        Me._Label3_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label3_0.Size = New System.Drawing.Size(41, 14)
        Me._Label3_0.TabIndex = 144
        Me._Label3_0.Text = "Power"
        Me._Label3_0.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        '_Label3_7
        '
        Me._Label3_7.BackColor = System.Drawing.SystemColors.ScrollBar
        Me._Label3_7.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label3_7.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label3_7.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label3_7.Location = New System.Drawing.Point(301, 20)
        Me._Label3_7.Name = "_Label3_7"
        Me._Label3_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label3_7.Size = New System.Drawing.Size(68, 17)
        Me._Label3_7.TabIndex = 143
        Me._Label3_7.Text = "Nominal Imp."
        Me._Label3_7.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        '_Label4_5
        '
        Me._Label4_5.BackColor = System.Drawing.SystemColors.ScrollBar
        Me._Label4_5.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label4_5.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label4_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label4_5.Location = New System.Drawing.Point(366, 88)
        Me._Label4_5.Name = "_Label4_5"
        Me._Label4_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label4_5.Size = New System.Drawing.Size(26, 13)
        Me._Label4_5.TabIndex = 142
        Me._Label4_5.Text = "W"
        '
        '_Label3_8
        '
        Me._Label3_8.BackColor = System.Drawing.SystemColors.ScrollBar
        Me._Label3_8.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label3_8.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label3_8.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label3_8.Location = New System.Drawing.Point(189, 20)
        Me._Label3_8.Name = "_Label3_8"
        Me._Label3_8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label3_8.Size = New System.Drawing.Size(71, 17)
        Me._Label3_8.TabIndex = 141
        Me._Label3_8.Text = "Test Duration"
        Me._Label3_8.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblTestSig
        '
        Me.lblTestSig.BackColor = System.Drawing.SystemColors.Control
        Me.lblTestSig.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTestSig.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTestSig.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTestSig.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTestSig.Location = New System.Drawing.Point(24, 37)
        Me.lblTestSig.Name = "lblTestSig"
        Me.lblTestSig.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTestSig.Size = New System.Drawing.Size(157, 21)
        Me.lblTestSig.TabIndex = 139
        '
        'lblTestLength
        '
        Me.lblTestLength.BackColor = System.Drawing.SystemColors.Control
        Me.lblTestLength.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTestLength.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTestLength.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTestLength.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTestLength.Location = New System.Drawing.Point(189, 37)
        Me.lblTestLength.Name = "lblTestLength"
        Me.lblTestLength.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTestLength.Size = New System.Drawing.Size(60, 21)
        Me.lblTestLength.TabIndex = 138
        '
        'lblPwr
        '
        Me.lblPwr.BackColor = System.Drawing.SystemColors.Control
        Me.lblPwr.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPwr.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPwr.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPwr.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPwr.Location = New System.Drawing.Point(189, 83)
        Me.lblPwr.Name = "lblPwr"
        Me.lblPwr.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPwr.Size = New System.Drawing.Size(166, 21)
        Me.lblPwr.TabIndex = 137
        '
        'lblOhms
        '
        Me.lblOhms.BackColor = System.Drawing.SystemColors.Control
        Me.lblOhms.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblOhms.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblOhms.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOhms.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblOhms.Location = New System.Drawing.Point(301, 37)
        Me.lblOhms.Name = "lblOhms"
        Me.lblOhms.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblOhms.Size = New System.Drawing.Size(56, 21)
        Me.lblOhms.TabIndex = 136
        '
        '_Label8_5
        '
        Me._Label8_5.BackColor = System.Drawing.SystemColors.ScrollBar
        Me._Label8_5.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label8_5.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label8_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label8_5.Location = New System.Drawing.Point(615, 20)
        Me._Label8_5.Name = "_Label8_5"
        Me._Label8_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label8_5.Size = New System.Drawing.Size(41, 17)
        Me._Label8_5.TabIndex = 135
        Me._Label8_5.Text = "Project"
        '
        '_Label8_4
        '
        Me._Label8_4.BackColor = System.Drawing.SystemColors.ScrollBar
        Me._Label8_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label8_4.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label8_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label8_4.Location = New System.Drawing.Point(439, 67)
        Me._Label8_4.Name = "_Label8_4"
        Me._Label8_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label8_4.Size = New System.Drawing.Size(73, 16)
        Me._Label8_4.TabIndex = 134
        Me._Label8_4.Text = "Specification"
        '
        '_Label8_2
        '
        Me._Label8_2.BackColor = System.Drawing.SystemColors.ScrollBar
        Me._Label8_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label8_2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label8_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label8_2.Location = New System.Drawing.Point(439, 20)
        Me._Label8_2.Name = "_Label8_2"
        Me._Label8_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label8_2.Size = New System.Drawing.Size(97, 17)
        Me._Label8_2.TabIndex = 133
        Me._Label8_2.Text = "Customer Name"
        '
        '_Label8_8
        '
        Me._Label8_8.BackColor = System.Drawing.SystemColors.ScrollBar
        Me._Label8_8.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label8_8.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label8_8.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label8_8.Location = New System.Drawing.Point(615, 67)
        Me._Label8_8.Name = "_Label8_8"
        Me._Label8_8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label8_8.Size = New System.Drawing.Size(73, 16)
        Me._Label8_8.TabIndex = 132
        Me._Label8_8.Text = "Part Number"
        '
        '_lblDate_9
        '
        Me._lblDate_9.BackColor = System.Drawing.SystemColors.ScrollBar
        Me._lblDate_9.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblDate_9.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblDate_9.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblDate_9.Location = New System.Drawing.Point(24, 115)
        Me._lblDate_9.Name = "_lblDate_9"
        Me._lblDate_9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblDate_9.Size = New System.Drawing.Size(57, 17)
        Me._lblDate_9.TabIndex = 131
        Me._lblDate_9.Text = "Start Date"
        '
        '_Label8_10
        '
        Me._Label8_10.BackColor = System.Drawing.SystemColors.ScrollBar
        Me._Label8_10.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label8_10.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label8_10.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label8_10.Location = New System.Drawing.Point(24, 67)
        Me._Label8_10.Name = "_Label8_10"
        Me._Label8_10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label8_10.Size = New System.Drawing.Size(57, 15)
        Me._Label8_10.TabIndex = 130
        Me._Label8_10.Text = "Engineer"
        '
        'lblCust
        '
        Me.lblCust.BackColor = System.Drawing.SystemColors.Control
        Me.lblCust.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblCust.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCust.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCust.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblCust.Location = New System.Drawing.Point(439, 37)
        Me.lblCust.Name = "lblCust"
        Me.lblCust.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCust.Size = New System.Drawing.Size(157, 21)
        Me.lblCust.TabIndex = 129
        '
        'lblSpec
        '
        Me.lblSpec.BackColor = System.Drawing.SystemColors.Control
        Me.lblSpec.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSpec.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSpec.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSpec.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSpec.Location = New System.Drawing.Point(439, 83)
        Me.lblSpec.Name = "lblSpec"
        Me.lblSpec.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSpec.Size = New System.Drawing.Size(157, 21)
        Me.lblSpec.TabIndex = 128
        '
        'lblProj
        '
        Me.lblProj.BackColor = System.Drawing.SystemColors.Control
        Me.lblProj.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblProj.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblProj.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProj.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblProj.Location = New System.Drawing.Point(615, 37)
        Me.lblProj.Name = "lblProj"
        Me.lblProj.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblProj.Size = New System.Drawing.Size(147, 21)
        Me.lblProj.TabIndex = 127
        '
        'lblPN
        '
        Me.lblPN.BackColor = System.Drawing.SystemColors.Control
        Me.lblPN.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPN.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPN.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPN.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPN.Location = New System.Drawing.Point(615, 83)
        Me.lblPN.Name = "lblPN"
        Me.lblPN.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPN.Size = New System.Drawing.Size(147, 21)
        Me.lblPN.TabIndex = 126
        '
        'lblEng
        '
        Me.lblEng.BackColor = System.Drawing.SystemColors.Control
        Me.lblEng.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblEng.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblEng.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEng.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblEng.Location = New System.Drawing.Point(24, 83)
        Me.lblEng.Name = "lblEng"
        Me.lblEng.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblEng.Size = New System.Drawing.Size(157, 21)
        Me.lblEng.TabIndex = 125
        '
        'lblStrtDate
        '
        Me.lblStrtDate.BackColor = System.Drawing.SystemColors.Control
        Me.lblStrtDate.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblStrtDate.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStrtDate.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStrtDate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStrtDate.Location = New System.Drawing.Point(24, 133)
        Me.lblStrtDate.Name = "lblStrtDate"
        Me.lblStrtDate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStrtDate.Size = New System.Drawing.Size(157, 21)
        Me.lblStrtDate.TabIndex = 124
        '
        '_lblPTStat_0
        '
        Me._lblPTStat_0.BackColor = System.Drawing.SystemColors.Control
        Me._lblPTStat_0.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._lblPTStat_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblPTStat_0.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblPTStat_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPTStat.SetIndex(Me._lblPTStat_0, CType(0, Short))
        Me._lblPTStat_0.Location = New System.Drawing.Point(69, 32)
        Me._lblPTStat_0.Name = "_lblPTStat_0"
        Me._lblPTStat_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblPTStat_0.Size = New System.Drawing.Size(121, 22)
        Me._lblPTStat_0.TabIndex = 228
        '
        '_Label21_0
        '
        Me._Label21_0.BackColor = System.Drawing.SystemColors.ScrollBar
        Me._Label21_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label21_0.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label21_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label21_0.Location = New System.Drawing.Point(82, 16)
        Me._Label21_0.Name = "_Label21_0"
        Me._Label21_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label21_0.Size = New System.Drawing.Size(85, 13)
        Me._Label21_0.TabIndex = 227
        Me._Label21_0.Text = "Channel/Status"
        '
        '_Label21_1
        '
        Me._Label21_1.BackColor = System.Drawing.SystemColors.ScrollBar
        Me._Label21_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label21_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label21_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label21_1.Location = New System.Drawing.Point(325, 16)
        Me._Label21_1.Name = "_Label21_1"
        Me._Label21_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label21_1.Size = New System.Drawing.Size(113, 13)
        Me._Label21_1.TabIndex = 226
        Me._Label21_1.Text = "Rem. Time/Curr. Power"
        '
        '_lblTimeLeft_0
        '
        Me._lblTimeLeft_0.BackColor = System.Drawing.SystemColors.Control
        Me._lblTimeLeft_0.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._lblTimeLeft_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblTimeLeft_0.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblTimeLeft_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblTimeLeft_0.Location = New System.Drawing.Point(317, 32)
        Me._lblTimeLeft_0.Name = "_lblTimeLeft_0"
        Me._lblTimeLeft_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblTimeLeft_0.Size = New System.Drawing.Size(121, 22)
        Me._lblTimeLeft_0.TabIndex = 225
        '
        '_lblPTStat_1
        '
        Me._lblPTStat_1.BackColor = System.Drawing.SystemColors.Control
        Me._lblPTStat_1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._lblPTStat_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblPTStat_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblPTStat_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPTStat.SetIndex(Me._lblPTStat_1, CType(1, Short))
        Me._lblPTStat_1.Location = New System.Drawing.Point(69, 56)
        Me._lblPTStat_1.Name = "_lblPTStat_1"
        Me._lblPTStat_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblPTStat_1.Size = New System.Drawing.Size(121, 22)
        Me._lblPTStat_1.TabIndex = 224
        '
        '_lblTimeLeft_1
        '
        Me._lblTimeLeft_1.BackColor = System.Drawing.SystemColors.Control
        Me._lblTimeLeft_1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._lblTimeLeft_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblTimeLeft_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblTimeLeft_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblTimeLeft_1.Location = New System.Drawing.Point(317, 56)
        Me._lblTimeLeft_1.Name = "_lblTimeLeft_1"
        Me._lblTimeLeft_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblTimeLeft_1.Size = New System.Drawing.Size(121, 22)
        Me._lblTimeLeft_1.TabIndex = 223
        '
        '_lblPTStat_2
        '
        Me._lblPTStat_2.BackColor = System.Drawing.SystemColors.Control
        Me._lblPTStat_2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._lblPTStat_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblPTStat_2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblPTStat_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPTStat.SetIndex(Me._lblPTStat_2, CType(2, Short))
        Me._lblPTStat_2.Location = New System.Drawing.Point(69, 80)
        Me._lblPTStat_2.Name = "_lblPTStat_2"
        Me._lblPTStat_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblPTStat_2.Size = New System.Drawing.Size(121, 22)
        Me._lblPTStat_2.TabIndex = 222
        '
        '_lblTimeLeft_2
        '
        Me._lblTimeLeft_2.BackColor = System.Drawing.SystemColors.Control
        Me._lblTimeLeft_2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._lblTimeLeft_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblTimeLeft_2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblTimeLeft_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblTimeLeft_2.Location = New System.Drawing.Point(317, 80)
        Me._lblTimeLeft_2.Name = "_lblTimeLeft_2"
        Me._lblTimeLeft_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblTimeLeft_2.Size = New System.Drawing.Size(121, 22)
        Me._lblTimeLeft_2.TabIndex = 221
        '
        '_lblPTStat_3
        '
        Me._lblPTStat_3.BackColor = System.Drawing.SystemColors.Control
        Me._lblPTStat_3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._lblPTStat_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblPTStat_3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblPTStat_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPTStat.SetIndex(Me._lblPTStat_3, CType(3, Short))
        Me._lblPTStat_3.Location = New System.Drawing.Point(69, 104)
        Me._lblPTStat_3.Name = "_lblPTStat_3"
        Me._lblPTStat_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblPTStat_3.Size = New System.Drawing.Size(121, 22)
        Me._lblPTStat_3.TabIndex = 220
        '
        '_lblTimeLeft_3
        '
        Me._lblTimeLeft_3.BackColor = System.Drawing.SystemColors.Control
        Me._lblTimeLeft_3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._lblTimeLeft_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblTimeLeft_3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblTimeLeft_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblTimeLeft_3.Location = New System.Drawing.Point(317, 104)
        Me._lblTimeLeft_3.Name = "_lblTimeLeft_3"
        Me._lblTimeLeft_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblTimeLeft_3.Size = New System.Drawing.Size(121, 22)
        Me._lblTimeLeft_3.TabIndex = 219
        '
        '_lblPTStat_4
        '
        Me._lblPTStat_4.BackColor = System.Drawing.SystemColors.Control
        Me._lblPTStat_4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._lblPTStat_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblPTStat_4.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblPTStat_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPTStat.SetIndex(Me._lblPTStat_4, CType(4, Short))
        Me._lblPTStat_4.Location = New System.Drawing.Point(69, 128)
        Me._lblPTStat_4.Name = "_lblPTStat_4"
        Me._lblPTStat_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblPTStat_4.Size = New System.Drawing.Size(121, 22)
        Me._lblPTStat_4.TabIndex = 218
        '
        '_lblTimeLeft_4
        '
        Me._lblTimeLeft_4.BackColor = System.Drawing.SystemColors.Control
        Me._lblTimeLeft_4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._lblTimeLeft_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblTimeLeft_4.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblTimeLeft_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblTimeLeft_4.Location = New System.Drawing.Point(317, 128)
        Me._lblTimeLeft_4.Name = "_lblTimeLeft_4"
        Me._lblTimeLeft_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblTimeLeft_4.Size = New System.Drawing.Size(121, 22)
        Me._lblTimeLeft_4.TabIndex = 217
        '
        '_lblPTStat_5
        '
        Me._lblPTStat_5.BackColor = System.Drawing.SystemColors.Control
        Me._lblPTStat_5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._lblPTStat_5.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblPTStat_5.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblPTStat_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPTStat.SetIndex(Me._lblPTStat_5, CType(5, Short))
        Me._lblPTStat_5.Location = New System.Drawing.Point(69, 152)
        Me._lblPTStat_5.Name = "_lblPTStat_5"
        Me._lblPTStat_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblPTStat_5.Size = New System.Drawing.Size(121, 22)
        Me._lblPTStat_5.TabIndex = 216
        '
        '_lblTimeLeft_5
        '
        Me._lblTimeLeft_5.BackColor = System.Drawing.SystemColors.Control
        Me._lblTimeLeft_5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._lblTimeLeft_5.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblTimeLeft_5.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblTimeLeft_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblTimeLeft_5.Location = New System.Drawing.Point(317, 152)
        Me._lblTimeLeft_5.Name = "_lblTimeLeft_5"
        Me._lblTimeLeft_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblTimeLeft_5.Size = New System.Drawing.Size(121, 22)
        Me._lblTimeLeft_5.TabIndex = 215
        '
        '_lblPTStat_6
        '
        Me._lblPTStat_6.BackColor = System.Drawing.SystemColors.Control
        Me._lblPTStat_6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._lblPTStat_6.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblPTStat_6.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblPTStat_6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPTStat.SetIndex(Me._lblPTStat_6, CType(6, Short))
        Me._lblPTStat_6.Location = New System.Drawing.Point(69, 176)
        Me._lblPTStat_6.Name = "_lblPTStat_6"
        Me._lblPTStat_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblPTStat_6.Size = New System.Drawing.Size(121, 22)
        Me._lblPTStat_6.TabIndex = 214
        '
        '_lblTimeLeft_6
        '
        Me._lblTimeLeft_6.BackColor = System.Drawing.SystemColors.Control
        Me._lblTimeLeft_6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._lblTimeLeft_6.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblTimeLeft_6.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblTimeLeft_6.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblTimeLeft_6.Location = New System.Drawing.Point(317, 176)
        Me._lblTimeLeft_6.Name = "_lblTimeLeft_6"
        Me._lblTimeLeft_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblTimeLeft_6.Size = New System.Drawing.Size(121, 22)
        Me._lblTimeLeft_6.TabIndex = 213
        '
        '_lblPTStat_7
        '
        Me._lblPTStat_7.BackColor = System.Drawing.SystemColors.Control
        Me._lblPTStat_7.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._lblPTStat_7.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblPTStat_7.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblPTStat_7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPTStat.SetIndex(Me._lblPTStat_7, CType(7, Short))
        Me._lblPTStat_7.Location = New System.Drawing.Point(69, 200)
        Me._lblPTStat_7.Name = "_lblPTStat_7"
        Me._lblPTStat_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblPTStat_7.Size = New System.Drawing.Size(121, 22)
        Me._lblPTStat_7.TabIndex = 212
        '
        '_lblTimeLeft_7
        '
        Me._lblTimeLeft_7.BackColor = System.Drawing.SystemColors.Control
        Me._lblTimeLeft_7.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._lblTimeLeft_7.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblTimeLeft_7.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblTimeLeft_7.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblTimeLeft_7.Location = New System.Drawing.Point(317, 200)
        Me._lblTimeLeft_7.Name = "_lblTimeLeft_7"
        Me._lblTimeLeft_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblTimeLeft_7.Size = New System.Drawing.Size(121, 22)
        Me._lblTimeLeft_7.TabIndex = 211
        '
        '_lblPTStat_8
        '
        Me._lblPTStat_8.BackColor = System.Drawing.SystemColors.Control
        Me._lblPTStat_8.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._lblPTStat_8.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblPTStat_8.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblPTStat_8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPTStat.SetIndex(Me._lblPTStat_8, CType(8, Short))
        Me._lblPTStat_8.Location = New System.Drawing.Point(69, 224)
        Me._lblPTStat_8.Name = "_lblPTStat_8"
        Me._lblPTStat_8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblPTStat_8.Size = New System.Drawing.Size(121, 22)
        Me._lblPTStat_8.TabIndex = 210
        '
        '_lblTimeLeft_8
        '
        Me._lblTimeLeft_8.BackColor = System.Drawing.SystemColors.Control
        Me._lblTimeLeft_8.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._lblTimeLeft_8.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblTimeLeft_8.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblTimeLeft_8.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblTimeLeft_8.Location = New System.Drawing.Point(317, 224)
        Me._lblTimeLeft_8.Name = "_lblTimeLeft_8"
        Me._lblTimeLeft_8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblTimeLeft_8.Size = New System.Drawing.Size(121, 22)
        Me._lblTimeLeft_8.TabIndex = 209
        '
        '_lblPTStat_9
        '
        Me._lblPTStat_9.BackColor = System.Drawing.SystemColors.Control
        Me._lblPTStat_9.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._lblPTStat_9.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblPTStat_9.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblPTStat_9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPTStat.SetIndex(Me._lblPTStat_9, CType(9, Short))
        Me._lblPTStat_9.Location = New System.Drawing.Point(69, 248)
        Me._lblPTStat_9.Name = "_lblPTStat_9"
        Me._lblPTStat_9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblPTStat_9.Size = New System.Drawing.Size(121, 22)
        Me._lblPTStat_9.TabIndex = 208
        '
        '_lblTimeLeft_9
        '
        Me._lblTimeLeft_9.BackColor = System.Drawing.SystemColors.Control
        Me._lblTimeLeft_9.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._lblTimeLeft_9.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblTimeLeft_9.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblTimeLeft_9.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblTimeLeft_9.Location = New System.Drawing.Point(317, 248)
        Me._lblTimeLeft_9.Name = "_lblTimeLeft_9"
        Me._lblTimeLeft_9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblTimeLeft_9.Size = New System.Drawing.Size(121, 22)
        Me._lblTimeLeft_9.TabIndex = 207
        '
        '_lblPTStat_10
        '
        Me._lblPTStat_10.BackColor = System.Drawing.SystemColors.Control
        Me._lblPTStat_10.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._lblPTStat_10.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblPTStat_10.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblPTStat_10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPTStat.SetIndex(Me._lblPTStat_10, CType(10, Short))
        Me._lblPTStat_10.Location = New System.Drawing.Point(69, 272)
        Me._lblPTStat_10.Name = "_lblPTStat_10"
        Me._lblPTStat_10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblPTStat_10.Size = New System.Drawing.Size(121, 22)
        Me._lblPTStat_10.TabIndex = 206
        '
        '_lblTimeLeft_10
        '
        Me._lblTimeLeft_10.BackColor = System.Drawing.SystemColors.Control
        Me._lblTimeLeft_10.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._lblTimeLeft_10.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblTimeLeft_10.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblTimeLeft_10.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblTimeLeft_10.Location = New System.Drawing.Point(317, 272)
        Me._lblTimeLeft_10.Name = "_lblTimeLeft_10"
        Me._lblTimeLeft_10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblTimeLeft_10.Size = New System.Drawing.Size(121, 22)
        Me._lblTimeLeft_10.TabIndex = 205
        '
        '_lblPTStat_11
        '
        Me._lblPTStat_11.BackColor = System.Drawing.SystemColors.Control
        Me._lblPTStat_11.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._lblPTStat_11.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblPTStat_11.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblPTStat_11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPTStat.SetIndex(Me._lblPTStat_11, CType(11, Short))
        Me._lblPTStat_11.Location = New System.Drawing.Point(69, 296)
        Me._lblPTStat_11.Name = "_lblPTStat_11"
        Me._lblPTStat_11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblPTStat_11.Size = New System.Drawing.Size(121, 22)
        Me._lblPTStat_11.TabIndex = 204
        '
        '_lblTimeLeft_11
        '
        Me._lblTimeLeft_11.BackColor = System.Drawing.SystemColors.Control
        Me._lblTimeLeft_11.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._lblTimeLeft_11.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblTimeLeft_11.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblTimeLeft_11.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblTimeLeft_11.Location = New System.Drawing.Point(317, 296)
        Me._lblTimeLeft_11.Name = "_lblTimeLeft_11"
        Me._lblTimeLeft_11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblTimeLeft_11.Size = New System.Drawing.Size(121, 22)
        Me._lblTimeLeft_11.TabIndex = 203
        '
        '_Label21_2
        '
        Me._Label21_2.BackColor = System.Drawing.SystemColors.ScrollBar
        Me._Label21_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label21_2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label21_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label21_2.Location = New System.Drawing.Point(500, 16)
        Me._Label21_2.Name = "_Label21_2"
        Me._Label21_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label21_2.Size = New System.Drawing.Size(97, 13)
        Me._Label21_2.TabIndex = 202
        Me._Label21_2.Text = "Channel/Status"
        '
        '_Label21_3
        '
        Me._Label21_3.BackColor = System.Drawing.SystemColors.ScrollBar
        Me._Label21_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label21_3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label21_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label21_3.Location = New System.Drawing.Point(736, 16)
        Me._Label21_3.Name = "_Label21_3"
        Me._Label21_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label21_3.Size = New System.Drawing.Size(113, 13)
        Me._Label21_3.TabIndex = 201
        Me._Label21_3.Text = "Rem. Time/Curr. Power"
        '
        'Label20
        '
        Me.Label20.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.Label20.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label20.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label20.Location = New System.Drawing.Point(373, 328)
        Me.Label20.Name = "Label20"
        Me.Label20.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label20.Size = New System.Drawing.Size(193, 17)
        Me.Label20.TabIndex = 199
        Me.Label20.Text = "Click on any ""Red"" box to reset channel"
        Me.Label20.Visible = False
        '
        '_lblTimeLeft_23
        '
        Me._lblTimeLeft_23.BackColor = System.Drawing.SystemColors.Control
        Me._lblTimeLeft_23.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._lblTimeLeft_23.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblTimeLeft_23.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblTimeLeft_23.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblTimeLeft_23.Location = New System.Drawing.Point(729, 296)
        Me._lblTimeLeft_23.Name = "_lblTimeLeft_23"
        Me._lblTimeLeft_23.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblTimeLeft_23.Size = New System.Drawing.Size(121, 22)
        Me._lblTimeLeft_23.TabIndex = 198
        '
        '_lblPTStat_23
        '
        Me._lblPTStat_23.BackColor = System.Drawing.SystemColors.Control
        Me._lblPTStat_23.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._lblPTStat_23.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblPTStat_23.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblPTStat_23.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPTStat.SetIndex(Me._lblPTStat_23, CType(23, Short))
        Me._lblPTStat_23.Location = New System.Drawing.Point(481, 296)
        Me._lblPTStat_23.Name = "_lblPTStat_23"
        Me._lblPTStat_23.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblPTStat_23.Size = New System.Drawing.Size(121, 22)
        Me._lblPTStat_23.TabIndex = 197
        '
        '_lblTimeLeft_22
        '
        Me._lblTimeLeft_22.BackColor = System.Drawing.SystemColors.Control
        Me._lblTimeLeft_22.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._lblTimeLeft_22.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblTimeLeft_22.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblTimeLeft_22.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblTimeLeft_22.Location = New System.Drawing.Point(729, 272)
        Me._lblTimeLeft_22.Name = "_lblTimeLeft_22"
        Me._lblTimeLeft_22.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblTimeLeft_22.Size = New System.Drawing.Size(121, 22)
        Me._lblTimeLeft_22.TabIndex = 196
        '
        '_lblPTStat_22
        '
        Me._lblPTStat_22.BackColor = System.Drawing.SystemColors.Control
        Me._lblPTStat_22.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._lblPTStat_22.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblPTStat_22.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblPTStat_22.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPTStat.SetIndex(Me._lblPTStat_22, CType(22, Short))
        Me._lblPTStat_22.Location = New System.Drawing.Point(481, 272)
        Me._lblPTStat_22.Name = "_lblPTStat_22"
        Me._lblPTStat_22.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblPTStat_22.Size = New System.Drawing.Size(121, 22)
        Me._lblPTStat_22.TabIndex = 195
        '
        '_lblTimeLeft_21
        '
        Me._lblTimeLeft_21.BackColor = System.Drawing.SystemColors.Control
        Me._lblTimeLeft_21.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._lblTimeLeft_21.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblTimeLeft_21.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblTimeLeft_21.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblTimeLeft_21.Location = New System.Drawing.Point(729, 248)
        Me._lblTimeLeft_21.Name = "_lblTimeLeft_21"
        Me._lblTimeLeft_21.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblTimeLeft_21.Size = New System.Drawing.Size(121, 22)
        Me._lblTimeLeft_21.TabIndex = 194
        '
        '_lblPTStat_21
        '
        Me._lblPTStat_21.BackColor = System.Drawing.SystemColors.Control
        Me._lblPTStat_21.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._lblPTStat_21.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblPTStat_21.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblPTStat_21.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPTStat.SetIndex(Me._lblPTStat_21, CType(21, Short))
        Me._lblPTStat_21.Location = New System.Drawing.Point(481, 248)
        Me._lblPTStat_21.Name = "_lblPTStat_21"
        Me._lblPTStat_21.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblPTStat_21.Size = New System.Drawing.Size(121, 22)
        Me._lblPTStat_21.TabIndex = 193
        '
        '_lblTimeLeft_20
        '
        Me._lblTimeLeft_20.BackColor = System.Drawing.SystemColors.Control
        Me._lblTimeLeft_20.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._lblTimeLeft_20.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblTimeLeft_20.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblTimeLeft_20.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblTimeLeft_20.Location = New System.Drawing.Point(729, 224)
        Me._lblTimeLeft_20.Name = "_lblTimeLeft_20"
        Me._lblTimeLeft_20.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblTimeLeft_20.Size = New System.Drawing.Size(121, 22)
        Me._lblTimeLeft_20.TabIndex = 192
        '
        '_lblPTStat_20
        '
        Me._lblPTStat_20.BackColor = System.Drawing.SystemColors.Control
        Me._lblPTStat_20.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._lblPTStat_20.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblPTStat_20.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblPTStat_20.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPTStat.SetIndex(Me._lblPTStat_20, CType(20, Short))
        Me._lblPTStat_20.Location = New System.Drawing.Point(481, 224)
        Me._lblPTStat_20.Name = "_lblPTStat_20"
        Me._lblPTStat_20.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblPTStat_20.Size = New System.Drawing.Size(121, 22)
        Me._lblPTStat_20.TabIndex = 191
        '
        '_lblTimeLeft_19
        '
        Me._lblTimeLeft_19.BackColor = System.Drawing.SystemColors.Control
        Me._lblTimeLeft_19.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._lblTimeLeft_19.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblTimeLeft_19.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblTimeLeft_19.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblTimeLeft_19.Location = New System.Drawing.Point(729, 200)
        Me._lblTimeLeft_19.Name = "_lblTimeLeft_19"
        Me._lblTimeLeft_19.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblTimeLeft_19.Size = New System.Drawing.Size(121, 22)
        Me._lblTimeLeft_19.TabIndex = 190
        '
        '_lblPTStat_19
        '
        Me._lblPTStat_19.BackColor = System.Drawing.SystemColors.Control
        Me._lblPTStat_19.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._lblPTStat_19.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblPTStat_19.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblPTStat_19.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPTStat.SetIndex(Me._lblPTStat_19, CType(19, Short))
        Me._lblPTStat_19.Location = New System.Drawing.Point(481, 200)
        Me._lblPTStat_19.Name = "_lblPTStat_19"
        Me._lblPTStat_19.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblPTStat_19.Size = New System.Drawing.Size(121, 22)
        Me._lblPTStat_19.TabIndex = 189
        '
        '_lblTimeLeft_18
        '
        Me._lblTimeLeft_18.BackColor = System.Drawing.SystemColors.Control
        Me._lblTimeLeft_18.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._lblTimeLeft_18.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblTimeLeft_18.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblTimeLeft_18.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblTimeLeft_18.Location = New System.Drawing.Point(729, 176)
        Me._lblTimeLeft_18.Name = "_lblTimeLeft_18"
        Me._lblTimeLeft_18.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblTimeLeft_18.Size = New System.Drawing.Size(121, 22)
        Me._lblTimeLeft_18.TabIndex = 188
        '
        '_lblPTStat_18
        '
        Me._lblPTStat_18.BackColor = System.Drawing.SystemColors.Control
        Me._lblPTStat_18.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._lblPTStat_18.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblPTStat_18.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblPTStat_18.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPTStat.SetIndex(Me._lblPTStat_18, CType(18, Short))
        Me._lblPTStat_18.Location = New System.Drawing.Point(481, 176)
        Me._lblPTStat_18.Name = "_lblPTStat_18"
        Me._lblPTStat_18.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblPTStat_18.Size = New System.Drawing.Size(121, 22)
        Me._lblPTStat_18.TabIndex = 187
        '
        '_lblTimeLeft_17
        '
        Me._lblTimeLeft_17.BackColor = System.Drawing.SystemColors.Control
        Me._lblTimeLeft_17.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._lblTimeLeft_17.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblTimeLeft_17.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblTimeLeft_17.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblTimeLeft_17.Location = New System.Drawing.Point(729, 152)
        Me._lblTimeLeft_17.Name = "_lblTimeLeft_17"
        Me._lblTimeLeft_17.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblTimeLeft_17.Size = New System.Drawing.Size(121, 22)
        Me._lblTimeLeft_17.TabIndex = 186
        '
        '_lblPTStat_17
        '
        Me._lblPTStat_17.BackColor = System.Drawing.SystemColors.Control
        Me._lblPTStat_17.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._lblPTStat_17.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblPTStat_17.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblPTStat_17.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPTStat.SetIndex(Me._lblPTStat_17, CType(17, Short))
        Me._lblPTStat_17.Location = New System.Drawing.Point(481, 152)
        Me._lblPTStat_17.Name = "_lblPTStat_17"
        Me._lblPTStat_17.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblPTStat_17.Size = New System.Drawing.Size(121, 22)
        Me._lblPTStat_17.TabIndex = 185
        '
        '_lblTimeLeft_16
        '
        Me._lblTimeLeft_16.BackColor = System.Drawing.SystemColors.Control
        Me._lblTimeLeft_16.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._lblTimeLeft_16.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblTimeLeft_16.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblTimeLeft_16.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblTimeLeft_16.Location = New System.Drawing.Point(729, 128)
        Me._lblTimeLeft_16.Name = "_lblTimeLeft_16"
        Me._lblTimeLeft_16.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblTimeLeft_16.Size = New System.Drawing.Size(121, 22)
        Me._lblTimeLeft_16.TabIndex = 184
        '
        '_lblPTStat_16
        '
        Me._lblPTStat_16.BackColor = System.Drawing.SystemColors.Control
        Me._lblPTStat_16.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._lblPTStat_16.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblPTStat_16.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblPTStat_16.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPTStat.SetIndex(Me._lblPTStat_16, CType(16, Short))
        Me._lblPTStat_16.Location = New System.Drawing.Point(481, 128)
        Me._lblPTStat_16.Name = "_lblPTStat_16"
        Me._lblPTStat_16.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblPTStat_16.Size = New System.Drawing.Size(121, 22)
        Me._lblPTStat_16.TabIndex = 183
        '
        '_lblTimeLeft_15
        '
        Me._lblTimeLeft_15.BackColor = System.Drawing.SystemColors.Control
        Me._lblTimeLeft_15.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._lblTimeLeft_15.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblTimeLeft_15.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblTimeLeft_15.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblTimeLeft_15.Location = New System.Drawing.Point(729, 104)
        Me._lblTimeLeft_15.Name = "_lblTimeLeft_15"
        Me._lblTimeLeft_15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblTimeLeft_15.Size = New System.Drawing.Size(121, 22)
        Me._lblTimeLeft_15.TabIndex = 182
        '
        '_lblPTStat_15
        '
        Me._lblPTStat_15.BackColor = System.Drawing.SystemColors.Control
        Me._lblPTStat_15.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._lblPTStat_15.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblPTStat_15.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblPTStat_15.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPTStat.SetIndex(Me._lblPTStat_15, CType(15, Short))
        Me._lblPTStat_15.Location = New System.Drawing.Point(481, 104)
        Me._lblPTStat_15.Name = "_lblPTStat_15"
        Me._lblPTStat_15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblPTStat_15.Size = New System.Drawing.Size(121, 22)
        Me._lblPTStat_15.TabIndex = 181
        '
        '_lblTimeLeft_14
        '
        Me._lblTimeLeft_14.BackColor = System.Drawing.SystemColors.Control
        Me._lblTimeLeft_14.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._lblTimeLeft_14.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblTimeLeft_14.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblTimeLeft_14.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblTimeLeft_14.Location = New System.Drawing.Point(729, 80)
        Me._lblTimeLeft_14.Name = "_lblTimeLeft_14"
        Me._lblTimeLeft_14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblTimeLeft_14.Size = New System.Drawing.Size(121, 22)
        Me._lblTimeLeft_14.TabIndex = 180
        '
        '_lblPTStat_14
        '
        Me._lblPTStat_14.BackColor = System.Drawing.SystemColors.Control
        Me._lblPTStat_14.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._lblPTStat_14.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblPTStat_14.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblPTStat_14.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPTStat.SetIndex(Me._lblPTStat_14, CType(14, Short))
        Me._lblPTStat_14.Location = New System.Drawing.Point(481, 80)
        Me._lblPTStat_14.Name = "_lblPTStat_14"
        Me._lblPTStat_14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblPTStat_14.Size = New System.Drawing.Size(121, 22)
        Me._lblPTStat_14.TabIndex = 179
        '
        '_lblTimeLeft_13
        '
        Me._lblTimeLeft_13.BackColor = System.Drawing.SystemColors.Control
        Me._lblTimeLeft_13.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._lblTimeLeft_13.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblTimeLeft_13.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblTimeLeft_13.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblTimeLeft_13.Location = New System.Drawing.Point(729, 56)
        Me._lblTimeLeft_13.Name = "_lblTimeLeft_13"
        Me._lblTimeLeft_13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblTimeLeft_13.Size = New System.Drawing.Size(121, 22)
        Me._lblTimeLeft_13.TabIndex = 178
        '
        '_lblPTStat_13
        '
        Me._lblPTStat_13.BackColor = System.Drawing.SystemColors.Control
        Me._lblPTStat_13.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._lblPTStat_13.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblPTStat_13.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblPTStat_13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPTStat.SetIndex(Me._lblPTStat_13, CType(13, Short))
        Me._lblPTStat_13.Location = New System.Drawing.Point(481, 56)
        Me._lblPTStat_13.Name = "_lblPTStat_13"
        Me._lblPTStat_13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblPTStat_13.Size = New System.Drawing.Size(121, 22)
        Me._lblPTStat_13.TabIndex = 177
        '
        '_lblTimeLeft_12
        '
        Me._lblTimeLeft_12.BackColor = System.Drawing.SystemColors.Control
        Me._lblTimeLeft_12.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._lblTimeLeft_12.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblTimeLeft_12.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblTimeLeft_12.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblTimeLeft_12.Location = New System.Drawing.Point(729, 32)
        Me._lblTimeLeft_12.Name = "_lblTimeLeft_12"
        Me._lblTimeLeft_12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblTimeLeft_12.Size = New System.Drawing.Size(121, 22)
        Me._lblTimeLeft_12.TabIndex = 176
        '
        '_lblPTStat_12
        '
        Me._lblPTStat_12.BackColor = System.Drawing.SystemColors.Control
        Me._lblPTStat_12.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._lblPTStat_12.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblPTStat_12.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblPTStat_12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPTStat.SetIndex(Me._lblPTStat_12, CType(12, Short))
        Me._lblPTStat_12.Location = New System.Drawing.Point(481, 32)
        Me._lblPTStat_12.Name = "_lblPTStat_12"
        Me._lblPTStat_12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblPTStat_12.Size = New System.Drawing.Size(121, 22)
        Me._lblPTStat_12.TabIndex = 175
        '
        '_lblPTStat_35
        '
        Me._lblPTStat_35.BackColor = System.Drawing.SystemColors.Control
        Me._lblPTStat_35.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._lblPTStat_35.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblPTStat_35.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblPTStat_35.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblPTStat_35.Location = New System.Drawing.Point(193, 296)
        Me._lblPTStat_35.Name = "_lblPTStat_35"
        Me._lblPTStat_35.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblPTStat_35.Size = New System.Drawing.Size(121, 22)
        Me._lblPTStat_35.TabIndex = 174
        '
        '_lblPTStat_34
        '
        Me._lblPTStat_34.BackColor = System.Drawing.SystemColors.Control
        Me._lblPTStat_34.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._lblPTStat_34.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblPTStat_34.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblPTStat_34.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblPTStat_34.Location = New System.Drawing.Point(193, 272)
        Me._lblPTStat_34.Name = "_lblPTStat_34"
        Me._lblPTStat_34.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblPTStat_34.Size = New System.Drawing.Size(121, 22)
        Me._lblPTStat_34.TabIndex = 173
        '
        '_lblPTStat_33
        '
        Me._lblPTStat_33.BackColor = System.Drawing.SystemColors.Control
        Me._lblPTStat_33.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._lblPTStat_33.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblPTStat_33.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblPTStat_33.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblPTStat_33.Location = New System.Drawing.Point(193, 248)
        Me._lblPTStat_33.Name = "_lblPTStat_33"
        Me._lblPTStat_33.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblPTStat_33.Size = New System.Drawing.Size(121, 22)
        Me._lblPTStat_33.TabIndex = 172
        '
        '_lblPTStat_32
        '
        Me._lblPTStat_32.BackColor = System.Drawing.SystemColors.Control
        Me._lblPTStat_32.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._lblPTStat_32.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblPTStat_32.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblPTStat_32.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblPTStat_32.Location = New System.Drawing.Point(193, 224)
        Me._lblPTStat_32.Name = "_lblPTStat_32"
        Me._lblPTStat_32.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblPTStat_32.Size = New System.Drawing.Size(121, 22)
        Me._lblPTStat_32.TabIndex = 171
        '
        '_lblPTStat_31
        '
        Me._lblPTStat_31.BackColor = System.Drawing.SystemColors.Control
        Me._lblPTStat_31.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._lblPTStat_31.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblPTStat_31.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblPTStat_31.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblPTStat_31.Location = New System.Drawing.Point(193, 200)
        Me._lblPTStat_31.Name = "_lblPTStat_31"
        Me._lblPTStat_31.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblPTStat_31.Size = New System.Drawing.Size(121, 22)
        Me._lblPTStat_31.TabIndex = 170
        '
        '_lblPTStat_30
        '
        Me._lblPTStat_30.BackColor = System.Drawing.SystemColors.Control
        Me._lblPTStat_30.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._lblPTStat_30.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblPTStat_30.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblPTStat_30.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblPTStat_30.Location = New System.Drawing.Point(193, 176)
        Me._lblPTStat_30.Name = "_lblPTStat_30"
        Me._lblPTStat_30.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblPTStat_30.Size = New System.Drawing.Size(121, 22)
        Me._lblPTStat_30.TabIndex = 169
        '
        '_lblPTStat_29
        '
        Me._lblPTStat_29.BackColor = System.Drawing.SystemColors.Control
        Me._lblPTStat_29.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._lblPTStat_29.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblPTStat_29.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblPTStat_29.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblPTStat_29.Location = New System.Drawing.Point(193, 152)
        Me._lblPTStat_29.Name = "_lblPTStat_29"
        Me._lblPTStat_29.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblPTStat_29.Size = New System.Drawing.Size(121, 22)
        Me._lblPTStat_29.TabIndex = 168
        '
        '_lblPTStat_28
        '
        Me._lblPTStat_28.BackColor = System.Drawing.SystemColors.Control
        Me._lblPTStat_28.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._lblPTStat_28.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblPTStat_28.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblPTStat_28.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblPTStat_28.Location = New System.Drawing.Point(193, 128)
        Me._lblPTStat_28.Name = "_lblPTStat_28"
        Me._lblPTStat_28.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblPTStat_28.Size = New System.Drawing.Size(121, 22)
        Me._lblPTStat_28.TabIndex = 167
        '
        '_lblPTStat_27
        '
        Me._lblPTStat_27.BackColor = System.Drawing.SystemColors.Control
        Me._lblPTStat_27.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._lblPTStat_27.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblPTStat_27.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblPTStat_27.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblPTStat_27.Location = New System.Drawing.Point(193, 104)
        Me._lblPTStat_27.Name = "_lblPTStat_27"
        Me._lblPTStat_27.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblPTStat_27.Size = New System.Drawing.Size(121, 22)
        Me._lblPTStat_27.TabIndex = 166
        '
        '_lblPTStat_26
        '
        Me._lblPTStat_26.BackColor = System.Drawing.SystemColors.Control
        Me._lblPTStat_26.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._lblPTStat_26.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblPTStat_26.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblPTStat_26.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblPTStat_26.Location = New System.Drawing.Point(193, 80)
        Me._lblPTStat_26.Name = "_lblPTStat_26"
        Me._lblPTStat_26.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblPTStat_26.Size = New System.Drawing.Size(121, 22)
        Me._lblPTStat_26.TabIndex = 165
        '
        '_lblPTStat_25
        '
        Me._lblPTStat_25.BackColor = System.Drawing.SystemColors.Control
        Me._lblPTStat_25.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._lblPTStat_25.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblPTStat_25.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblPTStat_25.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblPTStat_25.Location = New System.Drawing.Point(193, 56)
        Me._lblPTStat_25.Name = "_lblPTStat_25"
        Me._lblPTStat_25.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblPTStat_25.Size = New System.Drawing.Size(121, 22)
        Me._lblPTStat_25.TabIndex = 164
        '
        '_lblPTStat_24
        '
        Me._lblPTStat_24.BackColor = System.Drawing.SystemColors.Control
        Me._lblPTStat_24.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._lblPTStat_24.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblPTStat_24.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblPTStat_24.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblPTStat_24.Location = New System.Drawing.Point(193, 32)
        Me._lblPTStat_24.Name = "_lblPTStat_24"
        Me._lblPTStat_24.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblPTStat_24.Size = New System.Drawing.Size(121, 22)
        Me._lblPTStat_24.TabIndex = 163
        '
        '_Label21_4
        '
        Me._Label21_4.BackColor = System.Drawing.SystemColors.ScrollBar
        Me._Label21_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label21_4.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label21_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label21_4.Location = New System.Drawing.Point(238, 15)
        Me._Label21_4.Name = "_Label21_4"
        Me._Label21_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label21_4.Size = New System.Drawing.Size(57, 13)
        Me._Label21_4.TabIndex = 162
        Me._Label21_4.Text = "DUT ID"
        '
        '_Label21_5
        '
        Me._Label21_5.BackColor = System.Drawing.SystemColors.ScrollBar
        Me._Label21_5.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label21_5.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label21_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me._Label21_5.Location = New System.Drawing.Point(648, 16)
        Me._Label21_5.Name = "_Label21_5"
        Me._Label21_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label21_5.Size = New System.Drawing.Size(53, 13)
        Me._Label21_5.TabIndex = 161
        Me._Label21_5.Text = "DUT ID"
        '
        '_lblPTStat_36
        '
        Me._lblPTStat_36.BackColor = System.Drawing.SystemColors.Control
        Me._lblPTStat_36.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._lblPTStat_36.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblPTStat_36.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblPTStat_36.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblPTStat_36.Location = New System.Drawing.Point(605, 32)
        Me._lblPTStat_36.Name = "_lblPTStat_36"
        Me._lblPTStat_36.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblPTStat_36.Size = New System.Drawing.Size(121, 22)
        Me._lblPTStat_36.TabIndex = 160
        '
        '_lblPTStat_37
        '
        Me._lblPTStat_37.BackColor = System.Drawing.SystemColors.Control
        Me._lblPTStat_37.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._lblPTStat_37.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblPTStat_37.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblPTStat_37.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblPTStat_37.Location = New System.Drawing.Point(605, 56)
        Me._lblPTStat_37.Name = "_lblPTStat_37"
        Me._lblPTStat_37.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblPTStat_37.Size = New System.Drawing.Size(121, 22)
        Me._lblPTStat_37.TabIndex = 159
        '
        '_lblPTStat_38
        '
        Me._lblPTStat_38.BackColor = System.Drawing.SystemColors.Control
        Me._lblPTStat_38.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._lblPTStat_38.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblPTStat_38.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblPTStat_38.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblPTStat_38.Location = New System.Drawing.Point(605, 80)
        Me._lblPTStat_38.Name = "_lblPTStat_38"
        Me._lblPTStat_38.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblPTStat_38.Size = New System.Drawing.Size(121, 22)
        Me._lblPTStat_38.TabIndex = 158
        '
        '_lblPTStat_39
        '
        Me._lblPTStat_39.BackColor = System.Drawing.SystemColors.Control
        Me._lblPTStat_39.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._lblPTStat_39.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblPTStat_39.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblPTStat_39.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblPTStat_39.Location = New System.Drawing.Point(605, 104)
        Me._lblPTStat_39.Name = "_lblPTStat_39"
        Me._lblPTStat_39.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblPTStat_39.Size = New System.Drawing.Size(121, 22)
        Me._lblPTStat_39.TabIndex = 157
        '
        '_lblPTStat_40
        '
        Me._lblPTStat_40.BackColor = System.Drawing.SystemColors.Control
        Me._lblPTStat_40.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._lblPTStat_40.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblPTStat_40.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblPTStat_40.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblPTStat_40.Location = New System.Drawing.Point(605, 128)
        Me._lblPTStat_40.Name = "_lblPTStat_40"
        Me._lblPTStat_40.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblPTStat_40.Size = New System.Drawing.Size(121, 22)
        Me._lblPTStat_40.TabIndex = 156
        '
        '_lblPTStat_41
        '
        Me._lblPTStat_41.BackColor = System.Drawing.SystemColors.Control
        Me._lblPTStat_41.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._lblPTStat_41.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblPTStat_41.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblPTStat_41.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblPTStat_41.Location = New System.Drawing.Point(605, 152)
        Me._lblPTStat_41.Name = "_lblPTStat_41"
        Me._lblPTStat_41.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblPTStat_41.Size = New System.Drawing.Size(121, 22)
        Me._lblPTStat_41.TabIndex = 155
        '
        '_lblPTStat_42
        '
        Me._lblPTStat_42.BackColor = System.Drawing.SystemColors.Control
        Me._lblPTStat_42.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._lblPTStat_42.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblPTStat_42.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblPTStat_42.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblPTStat_42.Location = New System.Drawing.Point(605, 176)
        Me._lblPTStat_42.Name = "_lblPTStat_42"
        Me._lblPTStat_42.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblPTStat_42.Size = New System.Drawing.Size(121, 22)
        Me._lblPTStat_42.TabIndex = 154
        '
        '_lblPTStat_43
        '
        Me._lblPTStat_43.BackColor = System.Drawing.SystemColors.Control
        Me._lblPTStat_43.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._lblPTStat_43.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblPTStat_43.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblPTStat_43.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblPTStat_43.Location = New System.Drawing.Point(605, 200)
        Me._lblPTStat_43.Name = "_lblPTStat_43"
        Me._lblPTStat_43.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblPTStat_43.Size = New System.Drawing.Size(121, 22)
        Me._lblPTStat_43.TabIndex = 153
        '
        '_lblPTStat_44
        '
        Me._lblPTStat_44.BackColor = System.Drawing.SystemColors.Control
        Me._lblPTStat_44.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._lblPTStat_44.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblPTStat_44.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblPTStat_44.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblPTStat_44.Location = New System.Drawing.Point(605, 224)
        Me._lblPTStat_44.Name = "_lblPTStat_44"
        Me._lblPTStat_44.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblPTStat_44.Size = New System.Drawing.Size(121, 22)
        Me._lblPTStat_44.TabIndex = 152
        '
        '_lblPTStat_45
        '
        Me._lblPTStat_45.BackColor = System.Drawing.SystemColors.Control
        Me._lblPTStat_45.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._lblPTStat_45.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblPTStat_45.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblPTStat_45.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblPTStat_45.Location = New System.Drawing.Point(605, 248)
        Me._lblPTStat_45.Name = "_lblPTStat_45"
        Me._lblPTStat_45.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblPTStat_45.Size = New System.Drawing.Size(121, 22)
        Me._lblPTStat_45.TabIndex = 151
        '
        '_lblPTStat_46
        '
        Me._lblPTStat_46.BackColor = System.Drawing.SystemColors.Control
        Me._lblPTStat_46.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._lblPTStat_46.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblPTStat_46.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblPTStat_46.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblPTStat_46.Location = New System.Drawing.Point(605, 272)
        Me._lblPTStat_46.Name = "_lblPTStat_46"
        Me._lblPTStat_46.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblPTStat_46.Size = New System.Drawing.Size(121, 22)
        Me._lblPTStat_46.TabIndex = 150
        '
        '_lblPTStat_47
        '
        Me._lblPTStat_47.BackColor = System.Drawing.SystemColors.Control
        Me._lblPTStat_47.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me._lblPTStat_47.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblPTStat_47.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._lblPTStat_47.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblPTStat_47.Location = New System.Drawing.Point(605, 296)
        Me._lblPTStat_47.Name = "_lblPTStat_47"
        Me._lblPTStat_47.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblPTStat_47.Size = New System.Drawing.Size(121, 22)
        Me._lblPTStat_47.TabIndex = 149
        '
        '_SSTab2_TabPage0
        '
        Me._SSTab2_TabPage0.BackColor = System.Drawing.SystemColors.ScrollBar
        Me._SSTab2_TabPage0.Controls.Add(Me.Frame1)
        Me._SSTab2_TabPage0.Location = New System.Drawing.Point(4, 4)
        Me._SSTab2_TabPage0.Name = "_SSTab2_TabPage0"
        Me._SSTab2_TabPage0.Size = New System.Drawing.Size(939, 514)
        Me._SSTab2_TabPage0.TabIndex = 0
        Me._SSTab2_TabPage0.Text = "Measurement"
        '
        'Frame1
        '
        Me.Frame1.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.Frame1.Controls.Add(Me.Button3)
        Me.Frame1.Controls.Add(Me.lblAxisY1)
        Me.Frame1.Controls.Add(Me.ErrBtn)
        Me.Frame1.Controls.Add(Me.lblAxisX1)
        Me.Frame1.Controls.Add(Me.lblAxisX0)
        Me.Frame1.Controls.Add(Me.lblAxisY0)
        Me.Frame1.Controls.Add(Me.lblAxisY2)
        Me.Frame1.Controls.Add(Me.txtGraphLabel)
        Me.Frame1.Controls.Add(Me.X1)
        Me.Frame1.Controls.Add(Me.X0)
        Me.Frame1.Controls.Add(Me.Y2)
        Me.Frame1.Controls.Add(Me.Y0)
        Me.Frame1.Controls.Add(Me.graph)
        Me.Frame1.Controls.Add(Me.XUnitsBtn)
        Me.Frame1.Controls.Add(Me.Frame9)
        Me.Frame1.Controls.Add(Me.Frame3)
        Me.Frame1.Controls.Add(Me.Y1)
        Me.Frame1.Controls.Add(Me.lblAxisY3)
        Me.Frame1.Controls.Add(Me.Y3)
        Me.Frame1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Frame1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame1.ForeColor = System.Drawing.Color.Black
        Me.Frame1.Location = New System.Drawing.Point(-2, -4)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(945, 509)
        Me.Frame1.TabIndex = 4
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(591, 470)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(45, 19)
        Me.Button3.TabIndex = 56
        Me.Button3.Text = "1"
        Me.Button3.UseVisualStyleBackColor = True
        Me.Button3.Visible = False
        '
        'lblAxisY1
        '
        Me.lblAxisY1.AutoSize = True
        Me.lblAxisY1.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.lblAxisY1.Location = New System.Drawing.Point(570, 16)
        Me.lblAxisY1.Name = "lblAxisY1"
        Me.lblAxisY1.Size = New System.Drawing.Size(39, 14)
        Me.lblAxisY1.TabIndex = 51
        Me.lblAxisY1.Text = "Label3"
        Me.lblAxisY1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblAxisY1.Visible = False
        '
        'ErrBtn
        '
        Me.ErrBtn.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ErrBtn.Location = New System.Drawing.Point(5, 468)
        Me.ErrBtn.Name = "ErrBtn"
        Me.ErrBtn.Size = New System.Drawing.Size(88, 24)
        Me.ErrBtn.TabIndex = 55
        Me.ErrBtn.Text = "Message"
        Me.ErrBtn.UseVisualStyleBackColor = False
        Me.ErrBtn.Visible = False
        '
        'lblAxisX1
        '
        Me.lblAxisX1.AutoSize = True
        Me.lblAxisX1.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.lblAxisX1.Location = New System.Drawing.Point(466, 466)
        Me.lblAxisX1.Name = "lblAxisX1"
        Me.lblAxisX1.Size = New System.Drawing.Size(39, 14)
        Me.lblAxisX1.TabIndex = 54
        Me.lblAxisX1.Text = "Label2"
        '
        'lblAxisX0
        '
        Me.lblAxisX0.AutoSize = True
        Me.lblAxisX0.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.lblAxisX0.Location = New System.Drawing.Point(193, 466)
        Me.lblAxisX0.Name = "lblAxisX0"
        Me.lblAxisX0.Size = New System.Drawing.Size(39, 14)
        Me.lblAxisX0.TabIndex = 53
        Me.lblAxisX0.Text = "Label1"
        '
        'lblAxisY0
        '
        Me.lblAxisY0.AutoSize = True
        Me.lblAxisY0.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.lblAxisY0.Location = New System.Drawing.Point(39, 15)
        Me.lblAxisY0.Name = "lblAxisY0"
        Me.lblAxisY0.Size = New System.Drawing.Size(39, 14)
        Me.lblAxisY0.TabIndex = 50
        Me.lblAxisY0.Text = "Label2"
        Me.lblAxisY0.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblAxisY2
        '
        Me.lblAxisY2.AutoSize = True
        Me.lblAxisY2.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.lblAxisY2.Location = New System.Drawing.Point(602, 15)
        Me.lblAxisY2.Name = "lblAxisY2"
        Me.lblAxisY2.Size = New System.Drawing.Size(39, 14)
        Me.lblAxisY2.TabIndex = 49
        Me.lblAxisY2.Text = "Label1"
        Me.lblAxisY2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtGraphLabel
        '
        Me.txtGraphLabel.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtGraphLabel.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.txtGraphLabel.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtGraphLabel.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.txtGraphLabel.ForeColor = System.Drawing.Color.Red
        Me.txtGraphLabel.Location = New System.Drawing.Point(148, 25)
        Me.txtGraphLabel.Name = "txtGraphLabel"
        Me.txtGraphLabel.Size = New System.Drawing.Size(402, 13)
        Me.txtGraphLabel.TabIndex = 48
        '
        'X1
        '
        Me.X1.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.X1.Location = New System.Drawing.Point(74, 440)
        Me.X1.Name = "X1"
        Me.X1.Size = New System.Drawing.Size(506, 24)
        Me.X1.TabIndex = 47
        Me.X1.TabStop = False
        '
        'X0
        '
        Me.X0.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.X0.Location = New System.Drawing.Point(74, 416)
        Me.X0.Name = "X0"
        Me.X0.Size = New System.Drawing.Size(506, 24)
        Me.X0.TabIndex = 46
        Me.X0.TabStop = False
        '
        'Y2
        '
        Me.Y2.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.Y2.Location = New System.Drawing.Point(605, 32)
        Me.Y2.Name = "Y2"
        Me.Y2.Size = New System.Drawing.Size(33, 382)
        Me.Y2.TabIndex = 44
        Me.Y2.TabStop = False
        '
        'Y0
        '
        Me.Y0.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.Y0.Location = New System.Drawing.Point(45, 32)
        Me.Y0.Name = "Y0"
        Me.Y0.Size = New System.Drawing.Size(33, 382)
        Me.Y0.TabIndex = 42
        Me.Y0.TabStop = False
        '
        'graph
        '
        Me.graph.BackColor = System.Drawing.Color.White
        Me.graph.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.graph.Location = New System.Drawing.Point(79, 37)
        Me.graph.Name = "graph"
        Me.graph.Size = New System.Drawing.Size(493, 373)
        Me.graph.TabIndex = 41
        Me.graph.TabStop = False
        '
        'XUnitsBtn
        '
        Me.XUnitsBtn.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.XUnitsBtn.Cursor = System.Windows.Forms.Cursors.Default
        Me.XUnitsBtn.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Cyan
        Me.XUnitsBtn.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.XUnitsBtn.ForeColor = System.Drawing.Color.Black
        Me.XUnitsBtn.Location = New System.Drawing.Point(246, 463)
        Me.XUnitsBtn.Name = "XUnitsBtn"
        Me.XUnitsBtn.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.XUnitsBtn.Size = New System.Drawing.Size(137, 21)
        Me.XUnitsBtn.TabIndex = 40
        Me.XUnitsBtn.Text = "Command1"
        Me.XUnitsBtn.UseVisualStyleBackColor = False
        '
        'Frame9
        '
        Me.Frame9.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.Frame9.Controls.Add(Me.cmbMainMeasFilter)
        Me.Frame9.Controls.Add(Me.cmbMainBlockSelector)
        Me.Frame9.Controls.Add(Me._Label6_0)
        Me.Frame9.Controls.Add(Me._cmdPTBlockControl_0)
        Me.Frame9.Controls.Add(Me._Frame13_0)
        Me.Frame9.Controls.Add(Me._cmdPTBlockControl_1)
        Me.Frame9.Controls.Add(Me.Label16)
        Me.Frame9.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame9.ForeColor = System.Drawing.Color.Black
        Me.Frame9.Location = New System.Drawing.Point(670, 32)
        Me.Frame9.Name = "Frame9"
        Me.Frame9.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame9.Size = New System.Drawing.Size(209, 313)
        Me.Frame9.TabIndex = 10
        Me.Frame9.TabStop = False
        Me.Frame9.Text = "LifeTest Control"
        '
        'cmbMainMeasFilter
        '
        Me.cmbMainMeasFilter.FormattingEnabled = True
        Me.cmbMainMeasFilter.Location = New System.Drawing.Point(28, 247)
        Me.cmbMainMeasFilter.Name = "cmbMainMeasFilter"
        Me.cmbMainMeasFilter.Size = New System.Drawing.Size(153, 22)
        Me.cmbMainMeasFilter.TabIndex = 10
        '
        'cmbMainBlockSelector
        '
        Me.cmbMainBlockSelector.BackColor = System.Drawing.SystemColors.Window
        Me.cmbMainBlockSelector.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbMainBlockSelector.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbMainBlockSelector.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbMainBlockSelector.Location = New System.Drawing.Point(28, 165)
        Me.cmbMainBlockSelector.Name = "cmbMainBlockSelector"
        Me.cmbMainBlockSelector.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbMainBlockSelector.Size = New System.Drawing.Size(153, 22)
        Me.cmbMainBlockSelector.TabIndex = 16
        '
        '_Label6_0
        '
        Me._Label6_0.BackColor = System.Drawing.SystemColors.ScrollBar
        Me._Label6_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label6_0.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label6_0.ForeColor = System.Drawing.Color.Black
        Me._Label6_0.Location = New System.Drawing.Point(28, 227)
        Me._Label6_0.Name = "_Label6_0"
        Me._Label6_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label6_0.Size = New System.Drawing.Size(141, 17)
        Me._Label6_0.TabIndex = 9
        Me._Label6_0.Text = "Show Only Meas #"
        '
        '_cmdPTBlockControl_0
        '
        Me._cmdPTBlockControl_0.BackColor = System.Drawing.SystemColors.Control
        Me._cmdPTBlockControl_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmdPTBlockControl_0.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cmdPTBlockControl_0.ForeColor = System.Drawing.Color.Black
        Me._cmdPTBlockControl_0.Location = New System.Drawing.Point(28, 193)
        Me._cmdPTBlockControl_0.Name = "_cmdPTBlockControl_0"
        Me._cmdPTBlockControl_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmdPTBlockControl_0.Size = New System.Drawing.Size(69, 22)
        Me._cmdPTBlockControl_0.TabIndex = 15
        Me._cmdPTBlockControl_0.Text = "Pause"
        Me._cmdPTBlockControl_0.UseVisualStyleBackColor = False
        '
        '_Frame13_0
        '
        Me._Frame13_0.BackColor = System.Drawing.SystemColors.ScrollBar
        Me._Frame13_0.Controls.Add(Me.PTPlotXMax)
        Me._Frame13_0.Controls.Add(Me.PTPlotRange)
        Me._Frame13_0.Controls.Add(Me.chkLeadEdge)
        Me._Frame13_0.Controls.Add(Me._Label15_0)
        Me._Frame13_0.Controls.Add(Me._Label15_1)
        Me._Frame13_0.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Frame13_0.ForeColor = System.Drawing.Color.Black
        Me._Frame13_0.Location = New System.Drawing.Point(24, 26)
        Me._Frame13_0.Name = "_Frame13_0"
        Me._Frame13_0.Padding = New System.Windows.Forms.Padding(0)
        Me._Frame13_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Frame13_0.Size = New System.Drawing.Size(157, 101)
        Me._Frame13_0.TabIndex = 17
        Me._Frame13_0.TabStop = False
        Me._Frame13_0.Text = "X Axis Scale"
        '
        'PTPlotXMax
        '
        Me.PTPlotXMax.Location = New System.Drawing.Point(81, 34)
        Me.PTPlotXMax.Name = "PTPlotXMax"
        Me.PTPlotXMax.Size = New System.Drawing.Size(47, 20)
        Me.PTPlotXMax.TabIndex = 24
        '
        'PTPlotRange
        '
        Me.PTPlotRange.Location = New System.Drawing.Point(16, 34)
        Me.PTPlotRange.Name = "PTPlotRange"
        Me.PTPlotRange.Size = New System.Drawing.Size(47, 20)
        Me.PTPlotRange.TabIndex = 23
        '
        'chkLeadEdge
        '
        Me.chkLeadEdge.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.chkLeadEdge.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkLeadEdge.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkLeadEdge.ForeColor = System.Drawing.Color.Black
        Me.chkLeadEdge.Location = New System.Drawing.Point(16, 68)
        Me.chkLeadEdge.Name = "chkLeadEdge"
        Me.chkLeadEdge.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkLeadEdge.Size = New System.Drawing.Size(125, 17)
        Me.chkLeadEdge.TabIndex = 18
        Me.chkLeadEdge.Text = "Track Lead Edge"
        Me.chkLeadEdge.UseVisualStyleBackColor = False
        '
        '_Label15_0
        '
        Me._Label15_0.BackColor = System.Drawing.SystemColors.ScrollBar
        Me._Label15_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label15_0.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label15_0.ForeColor = System.Drawing.Color.Black
        Me._Label15_0.Location = New System.Drawing.Point(88, 20)
        Me._Label15_0.Name = "_Label15_0"
        Me._Label15_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label15_0.Size = New System.Drawing.Size(33, 17)
        Me._Label15_0.TabIndex = 22
        Me._Label15_0.Text = "Max"
        '
        '_Label15_1
        '
        Me._Label15_1.BackColor = System.Drawing.SystemColors.ScrollBar
        Me._Label15_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label15_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label15_1.ForeColor = System.Drawing.Color.Black
        Me._Label15_1.Location = New System.Drawing.Point(16, 16)
        Me._Label15_1.Name = "_Label15_1"
        Me._Label15_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label15_1.Size = New System.Drawing.Size(41, 17)
        Me._Label15_1.TabIndex = 21
        Me._Label15_1.Text = "Range"
        '
        '_cmdPTBlockControl_1
        '
        Me._cmdPTBlockControl_1.BackColor = System.Drawing.SystemColors.Control
        Me._cmdPTBlockControl_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._cmdPTBlockControl_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._cmdPTBlockControl_1.ForeColor = System.Drawing.Color.Black
        Me._cmdPTBlockControl_1.Location = New System.Drawing.Point(105, 193)
        Me._cmdPTBlockControl_1.Name = "_cmdPTBlockControl_1"
        Me._cmdPTBlockControl_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._cmdPTBlockControl_1.Size = New System.Drawing.Size(69, 22)
        Me._cmdPTBlockControl_1.TabIndex = 14
        Me._cmdPTBlockControl_1.Text = "Reset"
        Me._cmdPTBlockControl_1.UseVisualStyleBackColor = False
        '
        'Label16
        '
        Me.Label16.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.Label16.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label16.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.ForeColor = System.Drawing.Color.Black
        Me.Label16.Location = New System.Drawing.Point(28, 145)
        Me.Label16.Name = "Label16"
        Me.Label16.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label16.Size = New System.Drawing.Size(145, 17)
        Me.Label16.TabIndex = 23
        Me.Label16.Text = "Block Selector"
        '
        'Frame3
        '
        Me.Frame3.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.Frame3.Controls.Add(Me.Run_PowerTest)
        Me.Frame3.Controls.Add(Me.Button1)
        Me.Frame3.Controls.Add(Me.cmdPTBlock)
        Me.Frame3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame3.ForeColor = System.Drawing.Color.Black
        Me.Frame3.Location = New System.Drawing.Point(670, 359)
        Me.Frame3.Name = "Frame3"
        Me.Frame3.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame3.Size = New System.Drawing.Size(209, 105)
        Me.Frame3.TabIndex = 7
        Me.Frame3.TabStop = False
        '
        'Run_PowerTest
        '
        Me.Run_PowerTest.BackColor = System.Drawing.SystemColors.Control
        Me.Run_PowerTest.Cursor = System.Windows.Forms.Cursors.Default
        Me.Run_PowerTest.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Run_PowerTest.ForeColor = System.Drawing.Color.Black
        Me.Run_PowerTest.Location = New System.Drawing.Point(20, 75)
        Me.Run_PowerTest.Name = "Run_PowerTest"
        Me.Run_PowerTest.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Run_PowerTest.Size = New System.Drawing.Size(157, 21)
        Me.Run_PowerTest.TabIndex = 6
        Me.Run_PowerTest.Text = "Run LifeTest"
        Me.Run_PowerTest.UseVisualStyleBackColor = False
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.SystemColors.Control
        Me.Button1.Location = New System.Drawing.Point(20, 47)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(157, 22)
        Me.Button1.TabIndex = 11
        Me.Button1.Text = "Comments"
        Me.Button1.UseVisualStyleBackColor = False
        '
        'cmdPTBlock
        '
        Me.cmdPTBlock.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPTBlock.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdPTBlock.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPTBlock.ForeColor = System.Drawing.Color.Black
        Me.cmdPTBlock.Location = New System.Drawing.Point(20, 16)
        Me.cmdPTBlock.Name = "cmdPTBlock"
        Me.cmdPTBlock.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdPTBlock.Size = New System.Drawing.Size(157, 25)
        Me.cmdPTBlock.TabIndex = 12
        Me.cmdPTBlock.Text = "Define Test Blocks"
        Me.cmdPTBlock.UseVisualStyleBackColor = False
        '
        'Y1
        '
        Me.Y1.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.Y1.Location = New System.Drawing.Point(573, 32)
        Me.Y1.Name = "Y1"
        Me.Y1.Size = New System.Drawing.Size(33, 382)
        Me.Y1.TabIndex = 43
        Me.Y1.TabStop = False
        Me.Y1.Visible = False
        '
        'lblAxisY3
        '
        Me.lblAxisY3.AutoSize = True
        Me.lblAxisY3.BackColor = System.Drawing.SystemColors.ControlLight
        Me.lblAxisY3.Location = New System.Drawing.Point(702, 73)
        Me.lblAxisY3.Name = "lblAxisY3"
        Me.lblAxisY3.Size = New System.Drawing.Size(39, 14)
        Me.lblAxisY3.TabIndex = 52
        Me.lblAxisY3.Text = "Label4"
        Me.lblAxisY3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblAxisY3.Visible = False
        '
        'Y3
        '
        Me.Y3.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.Y3.Location = New System.Drawing.Point(675, 58)
        Me.Y3.Name = "Y3"
        Me.Y3.Size = New System.Drawing.Size(33, 271)
        Me.Y3.TabIndex = 45
        Me.Y3.TabStop = False
        Me.Y3.Visible = False
        '
        'MAPISession1
        '
        Me.MAPISession1.Enabled = True
        Me.MAPISession1.Location = New System.Drawing.Point(0, 0)
        Me.MAPISession1.Name = "MAPISession1"
        Me.MAPISession1.TabIndex = 0
        '
        'MAPIMessages1
        '
        Me.MAPIMessages1.Enabled = True
        Me.MAPIMessages1.Location = New System.Drawing.Point(0, 0)
        Me.MAPIMessages1.Name = "MAPIMessages1"
        Me.MAPIMessages1.TabIndex = 0
        '
        'SSTab2
        '
        Me.SSTab2.Alignment = System.Windows.Forms.TabAlignment.Bottom
        Me.SSTab2.Controls.Add(Me._SSTab2_TabPage0)
        Me.SSTab2.Controls.Add(Me._SSTab2_TabPage4)
        Me.SSTab2.Font = New System.Drawing.Font("Arial", 8.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SSTab2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.SSTab2.ItemSize = New System.Drawing.Size(42, 18)
        Me.SSTab2.Location = New System.Drawing.Point(0, 24)
        Me.SSTab2.Name = "SSTab2"
        Me.SSTab2.SelectedIndex = 4
        Me.SSTab2.Size = New System.Drawing.Size(947, 540)
        Me.SSTab2.TabIndex = 0
        '
        'DutyTimer
        '
        Me.DutyTimer.Interval = 3000
        '
        'PowerRampTimer
        '
        Me.PowerRampTimer.Interval = 3000
        '
        'TempTimer
        '
        Me.TempTimer.Interval = 3000
        '
        'BufferUpdate
        '
        Me.BufferUpdate.Interval = 20000
        '
        'PTMainForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(11.0!, 23.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.ClientSize = New System.Drawing.Size(947, 570)
        Me.Controls.Add(Me.SSTab2)
        Me.Controls.Add(Me.MainMenu1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial Black", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(4, -113)
        Me.Name = "PTMainForm"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Brightline Labs LifeTest"
        Me.MainMenu1.ResumeLayout(False)
        Me.MainMenu1.PerformLayout()
        CType(Me.Frame13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.OptPTStatShow, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PTBlockTimer, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.X2Lab, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.XLab, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Y2Lab, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.YLab, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbHighlight, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdPTBlockControl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblPTStat, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblTimeLeft, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.mnuAboutMain, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.mnuHelpFile, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.mnuIOSetup, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.mnuPTSetup, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        CType(Me.GroupBoxArray1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LabelArray1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LabelArray2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LabelArray3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LabelArray4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LabelArray5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LabelArray6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RadioButtonArray1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TimerArray1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LabelArray7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LabelArray8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LabelArray9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LabelArray10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ComboBoxArray1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ButtonArray1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LabelArray11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LabelArray12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LabelArray13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ToolStripMenuItemArray1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ToolStripMenuItemArray2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ToolStripMenuItemArray3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ToolStripMenuItemArray4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LabelArray14, System.ComponentModel.ISupportInitialize).EndInit()
        Me._SSTab2_TabPage4.ResumeLayout(False)
        Me.Frame2.ResumeLayout(False)
        Me.StatusInfo.ResumeLayout(False)
        Me._SSTab2_TabPage0.ResumeLayout(False)
        Me.Frame1.ResumeLayout(False)
        Me.Frame1.PerformLayout()
        CType(Me.X1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.X0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Y2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Y0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.graph, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Frame9.ResumeLayout(False)
        Me._Frame13_0.ResumeLayout(False)
        Me._Frame13_0.PerformLayout()
        Me.Frame3.ResumeLayout(False)
        CType(Me.Y1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Y3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MAPISession1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MAPIMessages1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SSTab2.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

	End Sub
#End Region 
End Class
