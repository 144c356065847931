Option Strict Off
Option Explicit On
Partial Friend Class frmPTCal
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	''' <summary>
	''' Runs the base Form constructor first, then InitializeComponent, so the controls exist before
	''' the Load handler or any other handler can use them.
	''' </summary>
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		' Disposing is True only for an explicit Dispose call, not for finalization, so the
		' component container is released only in that case.
		If Disposing Then
			' The container may be Nothing, so it is checked before being disposed.
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		' The base Form is disposed in both cases, after the container is released.
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	''' <summary>
	''' The click handlers for Button1 and Button2 only show help message boxes.
	''' </summary>
	Public WithEvents Button1 As System.Windows.Forms.Button
	Public WithEvents Button2 As System.Windows.Forms.Button
	Public WithEvents MainMenu1 As System.Windows.Forms.MenuStrip
	''' <summary>
	''' Its click handler stops a running test tone before closing the form.
	''' </summary>
	Public WithEvents mnuExit As System.Windows.Forms.ToolStripMenuItem
	''' <summary>
	''' These are 24 option buttons, 0 to 23. The Load handler addresses 24 channel options through
	''' Option1, labels the first maxchannels and hides the rest.
	''' </summary>
	Public WithEvents _Option1_0 As System.Windows.Forms.RadioButton
	Public WithEvents _Option1_1 As System.Windows.Forms.RadioButton
	Public WithEvents _Option1_2 As System.Windows.Forms.RadioButton
	Public WithEvents _Option1_3 As System.Windows.Forms.RadioButton
	Public WithEvents _Option1_4 As System.Windows.Forms.RadioButton
	Public WithEvents _Option1_5 As System.Windows.Forms.RadioButton
	Public WithEvents _Option1_6 As System.Windows.Forms.RadioButton
	Public WithEvents _Option1_7 As System.Windows.Forms.RadioButton
	Public WithEvents _Option1_8 As System.Windows.Forms.RadioButton
	Public WithEvents _Option1_9 As System.Windows.Forms.RadioButton
	Public WithEvents _Option1_10 As System.Windows.Forms.RadioButton
	Public WithEvents _Option1_11 As System.Windows.Forms.RadioButton
	Public WithEvents _Option1_12 As System.Windows.Forms.RadioButton
	Public WithEvents _Option1_13 As System.Windows.Forms.RadioButton
	Public WithEvents _Option1_14 As System.Windows.Forms.RadioButton
	Public WithEvents _Option1_15 As System.Windows.Forms.RadioButton
	Public WithEvents _Option1_16 As System.Windows.Forms.RadioButton
	Public WithEvents _Option1_17 As System.Windows.Forms.RadioButton
	Public WithEvents _Option1_18 As System.Windows.Forms.RadioButton
	Public WithEvents _Option1_19 As System.Windows.Forms.RadioButton
	Public WithEvents _Option1_20 As System.Windows.Forms.RadioButton
	Public WithEvents _Option1_21 As System.Windows.Forms.RadioButton
	Public WithEvents _Option1_22 As System.Windows.Forms.RadioButton
	Public WithEvents _Option1_23 As System.Windows.Forms.RadioButton
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents Label3 As System.Windows.Forms.Label
	Public WithEvents txtCalToneLevel As System.Windows.Forms.TextBox
#End Region
End Class
