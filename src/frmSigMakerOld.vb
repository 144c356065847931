' Holds the state behind a Windows form for tone and timing settings: its designer-placed
' controls, fields for sample timing and FFT sizing, and a DirectSound device and buffer for
' playback. The constructor runs InitializeComponent first, and Dispose releases the designer
' component container before handing off to the base Form.
Option Strict On

Imports System

Imports Microsoft.DirectX.DirectSound

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmSigMakerOld
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Each control is declared WithEvents so handler methods can attach through Handles clauses;
    ''' these fields stay Nothing until InitializeComponent assigns them, so they must not be used
    ''' before the constructor has run.
    ''' </summary>
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents chkUseHeatingTone As System.Windows.Forms.CheckBox
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents txtToneFreq As System.Windows.Forms.TextBox
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents txtSRHighFreq As System.Windows.Forms.TextBox
    Friend WithEvents txtSRLowFreq As System.Windows.Forms.TextBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents txtToneLevel As System.Windows.Forms.TextBox
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents txtTBRepeat As System.Windows.Forms.TextBox
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents txtTBCycles As System.Windows.Forms.TextBox
    Friend WithEvents txtTBFreq As System.Windows.Forms.TextBox
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents RadioButton4 As System.Windows.Forms.RadioButton
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents lblFilterLoss As System.Windows.Forms.Label
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents lblFilterVoltageLoss As System.Windows.Forms.Label
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents txtRampTime As System.Windows.Forms.TextBox
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents chkUseTBHeatingTone As System.Windows.Forms.CheckBox
    Friend WithEvents Label45 As System.Windows.Forms.Label
    Friend WithEvents txtTBToneFreq As System.Windows.Forms.TextBox
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents txtTBToneLevel As System.Windows.Forms.TextBox
    Friend WithEvents Label48 As System.Windows.Forms.Label
    Friend WithEvents Label59 As System.Windows.Forms.Label
    Friend WithEvents Label58 As System.Windows.Forms.Label
    Friend WithEvents Label57 As System.Windows.Forms.Label
    Friend WithEvents Label56 As System.Windows.Forms.Label
    Friend WithEvents Label55 As System.Windows.Forms.Label
    Friend WithEvents Label54 As System.Windows.Forms.Label
    Friend WithEvents Label53 As System.Windows.Forms.Label
    Friend WithEvents Label52 As System.Windows.Forms.Label
    Friend WithEvents Label51 As System.Windows.Forms.Label
    Friend WithEvents Label50 As System.Windows.Forms.Label
    Friend WithEvents Label49 As System.Windows.Forms.Label

    ''' <summary>
    ''' Time between samples at a fixed rate, so one second of audio spans 44100 steps, and a block
    ''' of 4096 samples lasts about 4096 × 0.000022675737 ≈ 0.0929 seconds.
    ''' </summary>
    Dim DeltaT As Single = 0.000022675737F '1/(44100 Hz)
    Dim FFTOrder As Integer
    ''' <summary>
    ''' MinFFTOrder and MaxFFTOrder are inclusive limits of 12 and 30 for FFTOrder, which itself
    ''' starts at 0 (below the minimum) until something assigns it.
    ''' </summary>
    Dim MinFFTOrder As Integer = 12
    Dim MaxFFTOrder As Integer = 30
    Dim MaxBin As Integer
    Dim MaxGridBin As Int32

    Dim DeltaF As Single
    ''' <summary>
    ''' These three-dimensional arrays are declared without bounds, so they are Nothing until ReDim
    ''' or New sizes them, and any index read before that throws.
    ''' </summary>
    Dim SFData(,,) As Single
    Dim SYDataMag(,,) As Single
    Dim SYDataPhas(,,) As Single
    Dim GN As Short = 1
    ''' <summary>
    ''' Also unsized and Nothing until allocated, so the same rule holds for these three arrays.
    ''' </summary>
    Dim MTBins() As Integer
    Dim MTPhase() As Single
    Dim MTLevel() As Single

    Dim ChangingGrid As Boolean = False

#Region "SOUND"
    ''' <summary>
    ''' Managed DirectX playback objects: a Device for the sound hardware and a SecondaryBuffer that
    ''' holds audio data; both are Nothing until created.
    ''' </summary>
    Private _dev As Device
    Private _buffer As SecondaryBuffer
#End Region

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes the base Form dispose run even if disposing the container
        ' throws; components is disposed only on an explicit Dispose (disposing True), not during
        ' finalization, and is skipped when it was never created.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
