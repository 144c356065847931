Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.Compatibility
Imports System.Drawing
Imports Microsoft.DirectX.DirectSound
Imports Exocortex.DSP
Imports System.Threading

Partial Friend Class PTMainForm
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	''' <summary>
	''' MyBase.New runs first, then the field initializers below, then InitializeComponent. The
	''' designer-built controls declared in this region stay Nothing until InitializeComponent
	''' returns, so any code in this constructor that touches them must come after that call.
	''' </summary>
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		' A Static local in an instance method keeps one value per form instance, so the flag
		' stays set between Dispose calls on the same form.
		Static AlreadyDisposed As Boolean
		' Disposing is True when Dispose is called from code and False on the finalizer path.
		' Other managed objects are touched only when it is True, because during finalization they
		' may already have been finalized.
		If Disposing Then
			If Not AlreadyDisposed Then
				AlreadyDisposed = True
			End If
			' components is Nothing when the designer registered nothing in the container. This
			' check stops a NullReferenceException in that case.
			If Not components Is Nothing Then
				' Disposing the container also disposes each component the designer added to it,
				' so those components must not be used after this call.
				components.Dispose()
			End If
		End If
		' The base form is released on both the disposing and the finalizer path; only the
		' component container is limited to the disposing path.
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	''' <summary>
	''' WithEvents lets handler methods bind to these fields with Handles clauses. Assigning a new
	''' object to a field moves those handlers from the old object to the new one.
	''' </summary>
	Public WithEvents mnuExport As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuPTExit As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuPTFile As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents _mnuHelpFile_0 As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents _mnuAboutMain_1 As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuHelp As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents _mnuPTSetup_0 As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents _mnuIOSetup_1 As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuPTCalibration As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuPTInputMeters As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents mnuSetup As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents MainMenu1 As System.Windows.Forms.MenuStrip
	''' <summary>
	''' A Windows Forms Timer raises Tick on the UI thread through the message loop, so its handler
	''' can update controls directly without Invoke. A long-running handler freezes the form and
	''' delays the Tick events of every other timer on it.
	''' </summary>
	Public WithEvents PlayTimer As System.Windows.Forms.Timer
	Public WithEvents PTAutoStart As System.Windows.Forms.Timer
	Public WithEvents _X2Lab_9 As System.Windows.Forms.Label
	Public WithEvents cmbPTBlocksTimer As System.Windows.Forms.Timer
	Public WithEvents _PTBlockTimer_24 As System.Windows.Forms.Timer
	''' <summary>
	''' These compatibility arrays group controls by index. A handler bound to an array receives the
	''' events of all its members and can find the sender's index with the array's GetIndex method,
	''' so one handler serves every indexed control.
	''' </summary>
	Public WithEvents Frame13 As Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray
	Public WithEvents Label15 As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
	Public WithEvents Label2 As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
	Public WithEvents Label21 As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
	Public WithEvents Label3 As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
	Public WithEvents Label4 As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
	Public WithEvents Label5 As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
	Public WithEvents Label6 As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
	Public WithEvents Label8 As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
	Public WithEvents OptPTStatShow As Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray
	Public WithEvents PTBlockTimer As Microsoft.VisualBasic.Compatibility.VB6.TimerArray
	Public WithEvents X2Lab As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
	Public WithEvents XLab As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
	Public WithEvents Y2Lab As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
	Public WithEvents YLab As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
	Public WithEvents cmbHighlight As Microsoft.VisualBasic.Compatibility.VB6.ComboBoxArray
	Public WithEvents cmdPTBlockControl As Microsoft.VisualBasic.Compatibility.VB6.ButtonArray
	Public WithEvents lblDate As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
	Public WithEvents lblPTStat As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
	Public WithEvents lblTimeLeft As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
	Public WithEvents mnuAboutMain As Microsoft.VisualBasic.Compatibility.VB6.ToolStripMenuItemArray
	Public WithEvents mnuHelpFile As Microsoft.VisualBasic.Compatibility.VB6.ToolStripMenuItemArray
	Public WithEvents mnuIOSetup As Microsoft.VisualBasic.Compatibility.VB6.ToolStripMenuItemArray
	Public WithEvents mnuPTSetup As Microsoft.VisualBasic.Compatibility.VB6.ToolStripMenuItemArray
	''' <summary>
	''' ToolTip1 is not declared WithEvents, so Handles clauses cannot bind to its events. Use
	''' AddHandler if one is needed.
	''' </summary>
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
	Public WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents ExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents HelpToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents AboutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents SetupToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents IOSetupToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
	Public WithEvents CalibrationToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
	''' <summary>
	''' Timer1 through Timer36 are 36 separate timer fields. Each one raises its own Tick, and none
	''' of them is part of a TimerArray.
	''' </summary>
	Public WithEvents Timer1 As System.Windows.Forms.Timer
	Public WithEvents Timer2 As System.Windows.Forms.Timer
	Public WithEvents Timer3 As System.Windows.Forms.Timer
	Public WithEvents Timer4 As System.Windows.Forms.Timer
	Public WithEvents Timer5 As System.Windows.Forms.Timer
	Public WithEvents Timer6 As System.Windows.Forms.Timer
	Public WithEvents Timer7 As System.Windows.Forms.Timer
	Public WithEvents Timer8 As System.Windows.Forms.Timer
	Public WithEvents Timer9 As System.Windows.Forms.Timer
	Public WithEvents Timer10 As System.Windows.Forms.Timer
	Public WithEvents Timer11 As System.Windows.Forms.Timer
	Public WithEvents Timer12 As System.Windows.Forms.Timer
	Public WithEvents Timer13 As System.Windows.Forms.Timer
	Public WithEvents Timer14 As System.Windows.Forms.Timer
	Public WithEvents Timer15 As System.Windows.Forms.Timer
	Public WithEvents Timer16 As System.Windows.Forms.Timer
	Public WithEvents Timer17 As System.Windows.Forms.Timer
	Public WithEvents Timer18 As System.Windows.Forms.Timer
	Public WithEvents Timer19 As System.Windows.Forms.Timer
	Public WithEvents Timer20 As System.Windows.Forms.Timer
	Public WithEvents Timer21 As System.Windows.Forms.Timer
	Public WithEvents Timer22 As System.Windows.Forms.Timer
	Public WithEvents Timer23 As System.Windows.Forms.Timer
	Public WithEvents Timer24 As System.Windows.Forms.Timer
	Public WithEvents Timer25 As System.Windows.Forms.Timer
	Public WithEvents Timer26 As System.Windows.Forms.Timer
	Public WithEvents Timer27 As System.Windows.Forms.Timer
	Public WithEvents Timer28 As System.Windows.Forms.Timer
	Public WithEvents Timer29 As System.Windows.Forms.Timer
	Public WithEvents Timer30 As System.Windows.Forms.Timer
	Public WithEvents Timer31 As System.Windows.Forms.Timer
	Public WithEvents Timer32 As System.Windows.Forms.Timer
	Public WithEvents Timer33 As System.Windows.Forms.Timer
	Public WithEvents Timer34 As System.Windows.Forms.Timer
	Public WithEvents Timer35 As System.Windows.Forms.Timer
	Public WithEvents Timer36 As System.Windows.Forms.Timer
	Public WithEvents GroupBoxArray1 As Microsoft.VisualBasic.Compatibility.VB6.GroupBoxArray
	Public WithEvents LabelArray1 As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
	Public WithEvents LabelArray2 As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
	Public WithEvents LabelArray3 As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
	Public WithEvents LabelArray4 As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
	Public WithEvents LabelArray5 As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
	Public WithEvents LabelArray6 As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
	Public WithEvents RadioButtonArray1 As Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray
	Public WithEvents TimerArray1 As Microsoft.VisualBasic.Compatibility.VB6.TimerArray
	Public WithEvents LabelArray7 As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
	Public WithEvents LabelArray8 As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
	Public WithEvents LabelArray9 As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
	Public WithEvents LabelArray10 As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
	Public WithEvents ComboBoxArray1 As Microsoft.VisualBasic.Compatibility.VB6.ComboBoxArray
	Public WithEvents ButtonArray1 As Microsoft.VisualBasic.Compatibility.VB6.ButtonArray
	Public WithEvents LabelArray11 As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
	Public WithEvents LabelArray12 As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
	Public WithEvents LabelArray13 As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
	Public WithEvents ToolStripMenuItemArray1 As Microsoft.VisualBasic.Compatibility.VB6.ToolStripMenuItemArray
	Public WithEvents ToolStripMenuItemArray2 As Microsoft.VisualBasic.Compatibility.VB6.ToolStripMenuItemArray
	Public WithEvents ToolStripMenuItemArray3 As Microsoft.VisualBasic.Compatibility.VB6.ToolStripMenuItemArray
	Public WithEvents ToolStripMenuItemArray4 As Microsoft.VisualBasic.Compatibility.VB6.ToolStripMenuItemArray
	Public WithEvents LabelArray14 As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
	''' <summary>
	''' The New here runs as a field initializer, before InitializeComponent, so lblReadings is
	''' never Nothing when the constructor body runs. It is not declared WithEvents, so its events
	''' need AddHandler.
	''' </summary>
	Public lblReadings As New System.Windows.Forms.Label
#End Region 

    ''' <summary>
    ''' VB runs these initializers right after MyBase.New and before InitializeComponent. Any
    ''' control event raised while the form is being built therefore already sees these starting
    ''' values.
    ''' </summary>
    Public SaveLicenseInfo As Boolean = True
    Public SkipIt As Boolean = False
    Public ChangingXUnits As Boolean = False
    Public AlreadyUpdatingHighLight As Boolean = False
    ' Set while CalcSSPs works on the second channel of a pair.
    Private DoingSecondChannel As Boolean = False
    ' Retry state of the SSP fit in GetParamsFromMultiTone, kept across calls until a fit succeeds.
    Private FitRetried As Boolean = False
    ''' <summary>
    ''' FitRestarted starts False for every new form, like FitRetried above. Because both are
    ''' instance fields, two open forms never share retry state.
    ''' </summary>
    Private FitRestarted As Boolean = False

    Private GN As Short = 0 'GraphPT number 0 or 1 in the table, not control number

    ''' <summary>
    ''' Upper bound 24 gives 25 slots, indices 0 to 24, one per block; the per-block arrays below
    ''' use the same bound, so an index valid here is valid there.
    ''' </summary>
    Private LastRecStart(24) As Integer
    ''' <summary>
    ''' Upper bound 16383 gives 16384 = 2^14 elements, a power of two as a radix-2 FFT length must
    ''' be.
    ''' </summary>
    Public IFFTData(16383) As Exocortex.DSP.Complex
    ''' <summary>
    ''' VFFTData has the same bounds as IFFTData, so index i addresses the same position in both
    ''' arrays. Complex is a structure, so each element starts with zero real and imaginary parts
    ''' rather than as Nothing.
    ''' </summary>
    Public VFFTData(16383) As Exocortex.DSP.Complex

    ''' <summary>
    ''' The second pair has the same 16384 length as the first, so data can move between the two
    ''' sets without resizing.
    ''' </summary>
    Public IFFTData2(16383) As Exocortex.DSP.Complex
    ''' <summary>
    ''' VFFTData2 matches IFFTData2 element for element, and both start zeroed just like the first
    ''' pair.
    ''' </summary>
    Public VFFTData2(16383) As Exocortex.DSP.Complex
    ''' <summary>
    ''' Boolean array elements start False, so no block is flagged until code sets its entry. The
    ''' bound 24 matches LastRecStart, so the same block index works in both arrays.
    ''' </summary>
    Public ResartRecAfterSSP(24) As Boolean

    ''' <summary>
    ''' Like the array above, this holds one False-initialized flag per block index from 0 to 24.
    ''' </summary>
    Public CalcPilotToneImpNow(24) As Boolean

    ''' <summary>
    ''' PToneCurrent, PToneVoltage and PToneReadingTime share the same block index, so entry k of
    ''' each array describes the same block. Every entry starts at 0.
    ''' </summary>
    Public PToneCurrent(24) As Single
    Public PToneVoltage(24) As Single
    Public PToneReadingTime(24) As Single
    ''' <summary>
    ''' This uses Double rather than Single, so a time value keeps its fraction as it grows. For
    ''' example, a Single near 100000 can only step by 2^-7 = 0.0078125, while a Double keeps about
    ''' 15 significant digits at that size.
    ''' </summary>
    Public NextDataReduceTime(24) As Double

    ''' <summary>
    ''' Starts False for each new form. Because it is an instance field, separate forms keep
    ''' separate values.
    ''' </summary>
    Public fff As Boolean = False 'AutoScale flag for charts
    ''' <summary>
    ''' Declared with upper bound maxchannels, so it holds maxchannels + 1 entries, index 0
    ''' included.
    ''' </summary>
    Public LastStep(maxchannels) As Single

End Class
