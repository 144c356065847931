' Declares the controls and designer plumbing for a Windows Forms dialog, along with a loading
' flag and Windows multimedia API entry points. The constructor builds every declared control
' through InitializeComponent, and Dispose releases them through the components container. The
' numbered text boxes come in voltage, current and impedance sets sharing an index suffix, and
' each is declared WithEvents so handler methods can bind to them. The winmm declarations give
' other members of this class direct access to sound playback, MCI command strings and error-text
' lookup.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Runtime.InteropServices
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class IOSetup
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		' Disposing is True only on an explicit Dispose call, so the component container is
		' touched only then and never from the finalizer path.
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		' The base call runs on both paths, so the form's window handle and child controls are
		' released even when components is Nothing.
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents mnuExitIO As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents MainMenu1 As System.Windows.Forms.MenuStrip
	''' <summary>
	''' Suffixes 0 through 8 each have one MaxVolts, MaxCurrent and MinImp box, while suffix 9 has
	''' only _MinImp_9.
	''' </summary>
	Public WithEvents _MaxVolts_0 As System.Windows.Forms.TextBox
	Public WithEvents _MaxCurrent_0 As System.Windows.Forms.TextBox
	Public WithEvents _MinImp_0 As System.Windows.Forms.TextBox
	Public WithEvents _MinImp_1 As System.Windows.Forms.TextBox
	Public WithEvents _MaxCurrent_1 As System.Windows.Forms.TextBox
	Public WithEvents _MaxVolts_1 As System.Windows.Forms.TextBox
	Public WithEvents _MinImp_2 As System.Windows.Forms.TextBox
	Public WithEvents _MaxCurrent_2 As System.Windows.Forms.TextBox
	Public WithEvents _MaxVolts_2 As System.Windows.Forms.TextBox
	Public WithEvents _MinImp_3 As System.Windows.Forms.TextBox
	Public WithEvents _MaxCurrent_3 As System.Windows.Forms.TextBox
	Public WithEvents _MaxVolts_3 As System.Windows.Forms.TextBox
	Public WithEvents _MinImp_4 As System.Windows.Forms.TextBox
	Public WithEvents _MaxCurrent_4 As System.Windows.Forms.TextBox
	Public WithEvents _MaxVolts_4 As System.Windows.Forms.TextBox
	Public WithEvents _MinImp_5 As System.Windows.Forms.TextBox
	Public WithEvents _MaxCurrent_5 As System.Windows.Forms.TextBox
	Public WithEvents _MaxVolts_5 As System.Windows.Forms.TextBox
	Public WithEvents _MinImp_6 As System.Windows.Forms.TextBox
	Public WithEvents _MaxCurrent_6 As System.Windows.Forms.TextBox
	Public WithEvents _MaxVolts_6 As System.Windows.Forms.TextBox
	Public WithEvents _MinImp_7 As System.Windows.Forms.TextBox
	Public WithEvents _MaxCurrent_7 As System.Windows.Forms.TextBox
	Public WithEvents _MaxVolts_7 As System.Windows.Forms.TextBox
	Public WithEvents _MinImp_8 As System.Windows.Forms.TextBox
	Public WithEvents _MaxCurrent_8 As System.Windows.Forms.TextBox
	Public WithEvents _MaxVolts_8 As System.Windows.Forms.TextBox
	Public WithEvents _MinImp_9 As System.Windows.Forms.TextBox
	Public CommonDialog1Open As System.Windows.Forms.OpenFileDialog
	Public CommonDialog1Save As System.Windows.Forms.SaveFileDialog
	Public CommonDialog1Font As System.Windows.Forms.FontDialog
	Public CommonDialog1Color As System.Windows.Forms.ColorDialog
	Public CommonDialog1Print As System.Windows.Forms.PrintDialog
	Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
#End Region

	''' <summary>
	''' Public and starting at False, so code outside the form can read or set it.
	''' </summary>
	Public LoadingIOSetup As Boolean = False

	
	'****************************************************************************************
	'********************************* WINDOWS API ******************************************
	'****************************************************************************************

	Private Declare Function sndPlaySound Lib "winmm.dll" Alias "sndPlaySoundA" (ByVal lpszSoundName As String, ByVal uFlags As Integer) As Integer
	''' <summary>
	''' Declare with ByVal String marshals as an ANSI buffer that the API writes into, so the caller
	''' must pass a string already padded to the size given in uSize.
	''' </summary>
	Private Declare Function waveInGetErrorText Lib "winmm.dll" Alias "waveInGetErrorTextA" (ByVal err_Renamed As Integer, ByVal lpText As String, ByVal uSize As Integer) As Integer
	''' <summary>
	''' A nonzero return is an MCI error code, which can be passed to mciGetErrorString to get
	''' readable text.
	''' </summary>
	Private Declare Function mciSendString Lib "winmm.dll" Alias "mciSendStringA" (ByVal lpstrCommand As String, ByVal lpstrReturnString As String, ByVal uReturnLength As Integer, ByVal hwndCallback As Integer) As Integer
	Private Declare Function mciGetErrorString Lib "winmm.dll" Alias "mciGetErrorStringA" (ByVal dwError As Integer, ByVal lpstrBuffer As String, ByVal uLength As Integer) As Integer

	
End Class
