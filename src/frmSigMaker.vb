' This partial form class declares the form's designer controls and the native functions of a
' hardware key library, with that library's command, code and error constants. It also holds the
' form's state for signal generation, spectrum data, filter sections, graphing and sound playback.
' The constructor is the only executable code here; it runs the field initializers and then
' InitializeComponent.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmSigMaker
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses bind handlers to these controls, and each field stays
    ''' Nothing until a control is assigned to it.
    ''' </summary>
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cmbHPSlope As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtHP3dBFreq As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents cmbLPSlope As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtLP3dBFreq As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents btnSaveWave As System.Windows.Forms.Button
    Friend WithEvents btnListen As System.Windows.Forms.Button
    Friend WithEvents btnGenSig As System.Windows.Forms.Button

#Region "AuthorizationCodes"

    Public Declare Function KFUNC Lib "KL2DLL32.DLL" Alias "_KFUNC@16" (ByVal Arg1 As Integer, ByVal Arg2 As Integer, ByVal Arg3 As Integer, ByVal Arg4 As Integer) As Integer
    Public Declare Function KEYBD Lib "KL2DLL32.DLL" Alias "_KEYBD@4" (ByVal Arg1 As Integer) As Short
    Public Declare Function GETLASTKEYERROR Lib "KL2DLL32.DLL" Alias "_GETLASTKEYERROR@0" () As Integer

    Public ReturnValue1 As Integer
    Public ReturnValue2 As Integer
    Public Port As Int16
    Public TBCF As Single
    Public GCode1 As Integer, GCode2 As Integer, GCode3 As Integer, GCode4 As Integer

    Public GAddress As Int16

    ''' <summary>
    ''' The command numbers run from 1 to 18. The S suffix makes &amp;HFFFFS a Short whose bits are
    ''' all ones, so TERMINATE equals -1.
    ''' </summary>
    Public Const LocalMachine As Int16 = 0
    Public Const TERMINATE As Int16 = &HFFFFS
    Public Const KLCHECK As Int16 = 1
    Public Const READAUTH As Int16 = 2
    Public Const GETSerialNumber As Int16 = 3
    Public Const GETVARWORD As Int16 = 4
    Public Const WRITEAUTHCODE As Int16 = 5
    Public Const WRITEVARWORD As Int16 = 6
    Public Const DECREMENTMEM As Int16 = 7

    Public Const GETEXPDATE As Int16 = 8
    Public Const CKLEASEDATE As Int16 = 9
    Public Const SETEXPIREDATE As Int16 = 10
    Public Const SETMAXUSERS As Int16 = 11
    Public Const GETMAXUSERS As Int16 = 12

    Public Const REMOTEUPDUPT1 As Int16 = 13
    Public Const REMOTEUPDUPT2 As Int16 = 14
    Public Const REMOTEUPDUPT3 As Int16 = 15
    Public Const REMOTEUPDCPT1 As Int16 = 16
    Public Const REMOTEUPDCPT2 As Int16 = 17
    Public Const REMOTEUPDCPT3 As Int16 = 18

    Public Const BaseYear As Int16 = 1990

    ' Security Codes

    Public Const ValidateCode1 As Integer = 25489
    Public Const ValidateCode2 As Integer = 10421
    Public Const ValidateCode3 As Integer = -4905

    Public Const ClientIDCode1 As Integer = -28844
    Public Const ClientIDCode2 As Integer = 17450

    Public Const READCODE1 As Integer = 3417
    Public Const READCODE2 As Integer = -27856
    Public Const READCODE3 As Integer = -1029

    Public Const WRITECODE1 As Integer = 26486
    Public Const WRITECODE2 As Integer = 9890
    Public Const WRITECODE3 As Integer = 19752

    ' Remote patch file commands

    Public Const REMOTEADD As Int16 = 0
    ''' <summary>
    ''' The remote commands run from 0 to 7, and REMOTEINVALID takes the next value, 8.
    ''' </summary>
    Public Const REMOTEDATEEXTEND As Int16 = 1
    Public Const REMOTEOR As Int16 = 2
    Public Const REMOTEREPLACE As Int16 = 3
    Public Const REMOTEGETMEMORY As Int16 = 4
    Public Const REMOTESETUSERCOUNT As Int16 = 5
    Public Const REMOTEGETUSERCOUNT As Int16 = 6
    Public Const REMOTEGETDATE As Int16 = 7
    Public Const REMOTEINVALID As Int16 = &H8
#End Region

#Region " Error Codes "
    '***************************************************************
    ' Returned Error Codes
    '***************************************************************
    Public Const KEY_ERROR_NOERROR As Long = 0&
    ''' <summary>
    ''' These constants are 64-bit Long values, while GETLASTKEYERROR returns a 32-bit Integer. A
    ''' comparison widens the Integer, and every value here is positive in both widths (for example
    ''' &amp;H20000001 is 536870913).
    ''' </summary>
    Public Const KEY_ERROR_NOKEYLOK_ALSO As Long = 2&
    Public Const KEY_ERROR_NO_SESSIONS As Long = 5&
    Public Const KEY_ERROR_NOKEYLOK As Long = &H20000001
    Public Const KEY_ERROR_BADVERSION As Long = &H20000002
    Public Const KEY_ERROR_BADFUNC As Long = &H20000003
    Public Const KEY_ERROR_WRONGKEYLOK As Long = &H20000004
    Public Const KEY_ERROR_NOREADAUTH As Long = &H20000005
    Public Const KEY_ERROR_NOWRITEAUTH As Long = &H20000006
    Public Const KEY_ERROR_INVALIDADDRESS As Long = &H20000007
    Public Const KEY_ERROR_NOCOUNTSLEFT As Long = &H20000008
    Public Const KEY_ERROR_WRITETIMEOUT As Long = &H20000009
    Public Const KEY_ERROR_NOKEYTAG As Long = &H2000000A
    ''' <summary>
    ''' The codes skip from &amp;H2000000A to &amp;H20000010, so &amp;H2000000B to &amp;H2000000F
    ''' have no names here.
    ''' </summary>
    Public Const KEY_ERROR_LEASEOVER As Long = &H20000010
    Public Const KEY_ERROR_SYSDATESETBK As Long = &H20000011
    Public Const KEY_ERROR_NOLEASEDATE As Long = &H20000012
    Public Const KEY_ERROR_LEASEDATEBAD As Long = &H20000013
    Public Const KEY_ERROR_FSDATEBAD As Long = &H20000014
#End Region
    Private FromAddTones As Boolean
    ''' <summary>
    ''' VB array bounds are upper indexes, so this is 19 by 3 elements and the next array is 33 by
    ''' 3.
    ''' </summary>
    Private RS426BResp(18, 2) As Single
    Private IEC268_1(32, 2) As Single
    Private AuthorizationConfirmed As Boolean = False
    Private UpdateEQFile As Boolean
    ''' <summary>
    ''' With no As clause this field is typed Object, because inference does not apply to fields, so
    ''' arithmetic with it is late-bound. The value 6.28318 is 2π to five decimals.
    ''' </summary>
    Private TwoPi = 6.28318
    Private TimeDataInt16() As Int16
    ''' <summary>
    ''' This is the spacing between samples at 44,100 per second, about 22.68 microseconds, stored
    ''' as a Single.
    ''' </summary>
    Private DeltaT As Single = 1 / 44100.0!
    Private FFTOrder As Integer
    ''' <summary>
    ''' These two fields bound FFTOrder between 12 and 30.
    ''' </summary>
    Private MinFFTOrder As Integer = 12
    Private MaxFFTOrder As Integer = 30
    Private MaxBin As Integer
    Private MaxGridBin As Integer
    Private DeltaF As Single
    Public Grph_BM As Bitmap
    Public Y_BM() As Bitmap
    Public X_BM() As Bitmap
    Private MaxYAxis As Int16 = 1
    Public XData(,,) As Single
    Public YData(,,) As Single
    Private SFData(,,) As Single    'Spectrum File Data
    Private SYDataMag(,,) As Single
    Private SYDataPhas(,,) As Single
    Private SpectrumMag() As Single
    Private Spectrum3rdOctMag() As Single
    Private Spectrum3rdOctFreq() As Single
    Private SpectrumFreq() As Single
    ''' <summary>
    ''' These are parallel arrays indexed 0 to 100, so each has 101 entries, and the Ready flags
    ''' start False for every index.
    ''' </summary>
    Public BQuadQ(100) As Single
    Public BQuadG(100) As Single
    Public BQuadF(100) As Single
    Public BQReady(100) As Boolean
    Public BQReal(100) As Single
    Public BQImag(100) As Single
    Public PZType(100) As String
    Public PZF(100) As Single
    Public PZReady(100) As Boolean
    ''' <summary>
    ''' This array and the data arrays above have no bounds here, so they stay Nothing until they
    ''' are ReDim'd.
    ''' </summary>
    Public CurveInfo(,) As CurveInf
    Public Const MaxGraphs As Int16 = 2
    Public Const MaxCurves As Int16 = 24
    Public Const AX As Int16 = 0
    ''' <summary>
    ''' Each instance creates its own pens when its fields initialize. The MyBrush fields are Pen
    ''' objects too, not brushes.
    ''' </summary>
    Public MypenY0 As New Pen(Color.BlueViolet)
    Public MypenY1 As New Pen(Color.Magenta)
    Public MypenY2 As New Pen(Color.Green)
    Public MypenY3 As New Pen(Color.Orange)
    Public MyBrushY0 As New Pen(Color.BlueViolet)
    Public MyBrushY1 As New Pen(Color.Magenta)
    Public MyBrushY2 As New Pen(Color.Green)
    Public MyBrushY3 As New Pen(Color.Orange)
    Public MyBrushX0 As New Pen(Color.BlueViolet)
    Public MyBrushX1 As New Pen(Color.Black)
    Public myGraphic As Drawing.Graphics
    Public GSU As AxInfo2
    Public Axisinfo As AxIno
    Private FormLoading As Boolean
    ''' <summary>
    ''' The DirectSound device and secondary buffer are Nothing until they are created.
    ''' </summary>
    Private _dev As Microsoft.DirectX.DirectSound.Device
    Private _buffer As Microsoft.DirectX.DirectSound.SecondaryBuffer
    Private GN As Int16 = 1
    Private MTBins() As Int32
    Private MTPhase() As Single
    Private MTLevel() As Single
    Private ChangingGrid As Boolean = False

    ''' <summary>
    ''' VB runs the field initializers after the implicit base constructor and before this body, so
    ''' the pens and constants already exist when InitializeComponent runs.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
