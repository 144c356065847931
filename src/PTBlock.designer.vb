Partial Friend Class PTBlock
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		THSensorTemporaryCheck = New Boolean(23) {}
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Sub Dispose(ByVal Disposing As Boolean)
		Static ax As Boolean
		If Disposing Then
			If Not ax Then ax = True
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
    Public WithEvents mnuExit As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents MainMenu1 As System.Windows.Forms.MenuStrip
    Public WithEvents _Label3_0 As System.Windows.Forms.Label
	Public WithEvents _Label4_1 As System.Windows.Forms.Label
    Public WithEvents _PowerUnits_0 As System.Windows.Forms.Label
    Public WithEvents Pwr As System.Windows.Forms.TextBox
    Public WithEvents NomImp As System.Windows.Forms.TextBox
    Public WithEvents chkSyncRampDuty As System.Windows.Forms.CheckBox
	Public WithEvents btnPowerStep As System.Windows.Forms.Button
    Public WithEvents chkPwrRamp As System.Windows.Forms.CheckBox
	Public WithEvents fpwr As System.Windows.Forms.TextBox
	Public WithEvents PStep As System.Windows.Forms.TextBox
	Public WithEvents StepDur As System.Windows.Forms.TextBox
    Public WithEvents _TimeUnits_0 As System.Windows.Forms.Label
    Public WithEvents _PowerUnits_1 As System.Windows.Forms.Label
    Public WithEvents _Label3_5 As System.Windows.Forms.Label
    Public WithEvents _Label3_6 As System.Windows.Forms.Label
    Public WithEvents _Label3_7 As System.Windows.Forms.Label
	Public WithEvents Frame4 As System.Windows.Forms.GroupBox
	Public WithEvents Power As System.Windows.Forms.TabPage
    Public WithEvents _Label3_2 As System.Windows.Forms.Label
	Public WithEvents _TimeUnits_5 As System.Windows.Forms.Label
	Public WithEvents TestTime As System.Windows.Forms.TextBox
    Public WithEvents chkDutyCycling As System.Windows.Forms.CheckBox
    Public WithEvents DutyOn As System.Windows.Forms.TextBox
	Public WithEvents DutyOff As System.Windows.Forms.TextBox
	Public WithEvents _TimeUnits_2 As System.Windows.Forms.Label
    Public WithEvents _TimeUnits_1 As System.Windows.Forms.Label
    Public WithEvents _Label3_3 As System.Windows.Forms.Label
    Public WithEvents _Label3_4 As System.Windows.Forms.Label
    Public WithEvents Frame6 As System.Windows.Forms.GroupBox
    Public WithEvents Timing As System.Windows.Forms.TabPage
    Public WithEvents _Label3_8 As System.Windows.Forms.Label
    Public WithEvents _TimeUnits_3 As System.Windows.Forms.Label
    Public WithEvents SmoothEveryMins As System.Windows.Forms.TextBox
    Public WithEvents chkDataSmooth As System.Windows.Forms.CheckBox
    Public WithEvents DataReduce As System.Windows.Forms.TabPage
	Public WithEvents SSTab1 As System.Windows.Forms.TabControl
	Public WithEvents Frame3 As System.Windows.Forms.GroupBox
	Public WithEvents _Command1_4 As System.Windows.Forms.Button
    Public WithEvents _Command1_1 As System.Windows.Forms.Button
    Public WithEvents _Command1_3 As System.Windows.Forms.Button
	Public WithEvents _Command1_2 As System.Windows.Forms.Button
	Public WithEvents cmbBlockName As System.Windows.Forms.ComboBox
	Public WithEvents cmdDelBlock As System.Windows.Forms.Button
	Public WithEvents cmdEditBlock As System.Windows.Forms.Button
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents Frame2 As System.Windows.Forms.GroupBox
	Public WithEvents _Fsa_0 As System.Windows.Forms.TextBox
    Public WithEvents _Fsa_1 As System.Windows.Forms.TextBox
    Public WithEvents _Label4_3 As System.Windows.Forms.Label
	Public WithEvents _Frame1_0 As System.Windows.Forms.GroupBox
	Public WithEvents CF As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
	Public WithEvents Check1 As Microsoft.VisualBasic.Compatibility.VB6.CheckBoxArray
	Public WithEvents Command1 As Microsoft.VisualBasic.Compatibility.VB6.ButtonArray
	Public WithEvents Frame1 As Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray
    Public WithEvents Frame11 As Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray
    Public WithEvents Fsa As Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray
    Public WithEvents Impp As Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray
    Public WithEvents Label3 As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
    Public WithEvents Label4 As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
	Public WithEvents Label5 As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
    Public WithEvents Label6 As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
    Public WithEvents Label8 As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
    Public WithEvents PowerUnits As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
    Public WithEvents SpkrID As Microsoft.VisualBasic.Compatibility.VB6.TextBoxArray
#End Region 
End Class
