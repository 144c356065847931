' Declares shared, process-wide state for the rest of the program: native FFT entry points in
' FFT.dll, per-channel sample, relay, limit and sensor arrays, measurement metadata, graph pens
' and bitmaps, and fixed-width strings. The only code here that runs is the field initializers.
' They execute once, when the module is first touched, so the fixed-size arrays, pens and
' DataStoreRoot exist from then on. Every array declared without bounds stays Nothing until some
' code ReDims it. Because every field is Public in a module, any code can read or overwrite it, so
' a value depends on the order in which other code runs. Option Strict Off is what allows the
' late-bound Object fields such as objUSB and WaveSamples.
Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.Compatibility

Partial Module GlobalsMod
    Public LongestShortWaveFile As Short = 5
    ''' <summary>
    ''' Long is 64-bit in Visual Basic .NET. The array has no bounds, so it is Nothing until ReDim
    ''' sizes it.
    ''' </summary>
    Public CurrentWaveFilePlayPosition() As Long
    ''' <summary>
    ''' Starts at -99 rather than 0, as PauseBlock below does. Until it is assigned, it matches none
    ''' of the non-negative indices that the zero-based per-channel arrays in this module accept.
    ''' </summary>
    Public ResetBlock As Short = -99
    Public PauseBlock As Short = -99
    ''' <summary>
    ''' Each ByRef buffer parameter marshals as the address of a single Double. A whole block of
    ''' samples reaches the native routine only when the caller passes the first element of an
    ''' array, with NumSamples passed alongside.
    ''' </summary>
    Public Declare Sub FFTDouble Lib "FFT.dll" Alias "fft_double" (ByVal NumSamples As Integer, ByVal InverseTransform As Boolean, ByRef RealIn As Double, ByRef ImagIn As Double, ByRef RealOut As Double, ByRef ImagOut As Double)
    ''' <summary>
    ''' Same argument order as FFTDouble, but on Single buffers. A Double element passed here would
    ''' be converted into a temporary copy, so only that one value, and not the array, would reach
    ''' the routine.
    ''' </summary>
    Public Declare Sub FFTSingle Lib "FFT.dll" Alias "fft_float" (ByVal NumSamples As Integer, ByVal InverseTransform As Boolean, ByRef RealIn As Single, ByRef ImagIn As Single, ByRef RealOut As Single, ByRef ImagOut As Single)
    ''' <summary>
    ''' Int32 is the same 32-bit type as the Integer sample counts in the two transform declarations
    ''' above.
    ''' </summary>
    Public Declare Function IndexToFrequency Lib "FFT.dll" Alias "Index_to_frequency" (ByVal NumSamples As Int32, ByVal Index As Int32) As Double
    Public MTGlobalRecSamps As Integer = &H4000 'MT only static value 16384
    ''' <summary>
    ''' Declared (24), so it holds 25 flags, indices 0 through 24. That is one more than the 24
    ''' sample buffers Ch0SampBuff to Ch23SampBuff below.
    ''' </summary>
    Public BlockNotSaveYet(24) As Boolean
    Public ActualCh As Short = 8
    Public SetUpAudioDevicesPos As String
    Public SimCh9to25 As Boolean = False

    Public FTHandle0 As Integer
    Public FTHandle1 As Integer
    Public FTHandle2 As Integer
    Public BaseChannel As Short
    Public UserManualToLoad As String
    Public MainScreenSelectedBlockIndex As Short

    Public ArchiveVer As Short = 3

    Public ReadingOrChangingBlock As Boolean = False

    ''' <summary>
    ''' Like the other per-channel arrays declared (24), these two each have 25 entries. RelayMask
    ''' stores 32-bit Integer values.
    ''' </summary>
    Public RelayIsClosed(24) As Boolean
    Public RelayMask(24) As Integer
    Public RelayMaskB1 As Integer
    Public RelayMaskB2 As Integer
    Public SkipLastPointForThisChannel As Short
    Public RestartLoop As Boolean
    Public SaveVoltage As Single
    Public SaveCF As Single
    Public VThreshold As Single
    Public AutoReset As Boolean = False
    Public AutoResetNow As Boolean = False
    Public AutoResetPeriod As Single
    Public ResetTimerRemainingPeriod As Long
    ''' <summary>
    ''' An unassigned Date holds the earliest value Date can represent, so comparing it against the
    ''' clock before it is set sees a time far in the past.
    ''' </summary>
    Public ClockTimeForReset As Date
    Public autoresetting As Boolean
    ''' <summary>
    ''' Bounds (23, 100) give 24 rows by 101 columns. The second bound matches the 101 entries of
    ''' PlayThisSignalFromList on the next line.
    ''' </summary>
    Public SignalListArray(23, 100) As String
    Public PlayThisSignalFromList(100) As Short
    Public KTString As String = ""
    Public TestIO As Boolean = False
    ' Set by the Stop button while the test is being stopped, so the run loop ends.
    Public AbortPT As Boolean = False
    ' First index of XData: the test time of each point.
    Public Const PressureIndex As Short = 0
    Public writerelaystatus As Boolean = False
    ''' <summary>
    ''' Object elements start as Nothing and, with Option Strict Off, are late bound. Whatever type
    ''' is stored in a slot decides how arithmetic and comparisons on it behave.
    ''' </summary>
    Public LastPTLogFileWritePoint(24) As Object
    Public LastPtExceedingMinMaxLimit(24) As Object

    ''' <summary>
    ''' None of these buffers has bounds here. Each is Nothing until ReDim gives it a size, and
    ''' indexing one before that throws NullReferenceException.
    ''' </summary>
    Public SBuff() As Short
    Public PlayBufSim() As Short
    Public Ch0SampBuff() As Short
    Public Ch1SampBuff() As Short
    Public Ch2SampBuff() As Short
    Public Ch3SampBuff() As Short
    Public Ch4SampBuff() As Short
    Public Ch5SampBuff() As Short
    Public Ch6SampBuff() As Short
    Public Ch7SampBuff() As Short
    Public Ch8SampBuff() As Short
    Public Ch9SampBuff() As Short
    Public Ch10SampBuff() As Short
    Public Ch11SampBuff() As Short
    Public Ch12SampBuff() As Short
    Public Ch13SampBuff() As Short
    Public Ch14SampBuff() As Short
    Public Ch15SampBuff() As Short
    Public Ch16SampBuff() As Short
    Public Ch17SampBuff() As Short
    Public Ch18SampBuff() As Short
    Public Ch19SampBuff() As Short
    Public Ch20SampBuff() As Short
    Public Ch21SampBuff() As Short
    Public Ch22SampBuff() As Short
    Public Ch23SampBuff() As Short

    Public SSPWindow() As Single
    Public PlotVData As Boolean = False
    Public PlotPower As Boolean = False
    Public CalWindow() As Single

    ''' <summary>
    ''' Two-dimensional and unallocated. Both bounds come from a later ReDim, and ReDim Preserve may
    ''' only change the second one.
    ''' </summary>
    Public VoltageMeasurements(,) As Single

    Public MemName(4) As String
    Public InfoChannel As Object
    Public MeasType(10) As String
    Public BoardID(3) As String
    ''' <summary>
    ''' Each label, value and units array is declared (20), giving 21 entries apiece. The P-prefixed
    ''' set below has the same size.
    ''' </summary>
    Public MeasInfoLab(20) As String
    Public MeasInfoVal(20) As String
    Public MeasInfoUnits(20) As String
    Public PMeasInfoLab(20) As String
    Public PMeasInfoVal(20) As String
    Public PMeasInfoUnits(20) As String
    Public SSPMeasuringChannel As Short
    Public SetupPassword As String
    Public HeaderLabel As String
    Public MaxFFTSize As Integer
    Public RecordSecs As Integer
    Public ExerciseDelay As Integer
    Public UpDateSensorsNow As Boolean = False
    Public ChangeCurveHighlight As Boolean
    Public SetScaleToApSetting As Boolean
    Public VandI As Boolean = True
    Public TestSigOutCh As Short
    Public QSignalPlaying As Boolean
    Public TSignalPlaying As Boolean
    Public FirstSpeaker As Boolean
    Public CheckingAgain As Boolean
    Public RecalcEQ As Boolean
    Public SkipDelta As Boolean
    Public MeasPath As String
    Public SettingsPath As String
    Public Testt As Boolean
    Public OpeningMeas As Boolean
    Public MergingData As Boolean
    Public MadeMTFile As Boolean
    Public NoUSB As Boolean = False
    Public EOLAvailable As Boolean
    Public SaveFromPFEditor As Boolean
    Public XTSAvg As Single
    Public XFSAvg As Single

    Public ReMeas As Boolean
    Public ZMinBlock As Short
    Public GNN As Short
    Public SaveWave As String
    Public SaveVol As Integer
    Public ZMinVFactor As Single

    Public SoundCardFailure As Boolean = False

    ''' <summary>
    ''' Three-dimensional and unallocated. ReDim Preserve can resize only the last dimension, so the
    ''' first two are fixed by whichever ReDim first sizes the array without Preserve.
    ''' </summary>
    Public SSPImpMeas(,,) As Single
    Public SSPImpModel(,,) As Single
    Public PToneImp(,,) As Single

    Public ViewingArchiveData As Boolean = False
    Public TempUnitsInFarenheight As Boolean
    Public AxisInfo As AxInfo
    Public LongFileInfo As LongFileInf
    Public Grph_BM() As Bitmap
    Public Y_BM(,) As Bitmap
    Public X_BM(,) As Bitmap
    ''' <summary>
    ''' MaxGraphs is 2 and myGraphic is declared (2), which gives three Graphics slots, indices 0 to
    ''' MaxGraphs.
    ''' </summary>
    Public Const MaxGraphs As Short = 2
    Public Const MaxYAxis As Short = 2
    Public Const MaxCurves As Short = 24
    Public Const AX As Short = 0
    Public GSU As AxInfo2
    ''' <summary>
    ''' Each of these per-channel arrays is declared (24), giving 25 entries, 0 to 24.
    ''' </summary>
    Public NextEmailReportTime(24) As Single
    Public NextRemoteReportTime(24) As Single
    Public PTPlayList(24) As String
    Public PlaySSPSignal(24) As Boolean
    Public MuteChannel(24) As Boolean
    Public PilotTonePlayingThisChannel(24) As Boolean
    Public PilotToneAvgCounterChannel(24) As Short
    ''' <summary>
    ''' Evaluated during module initialization, so from the first access it names the folder of the
    ''' running application's executable. It is a plain field, so other code can point it elsewhere.
    ''' </summary>
    Public DataStoreRoot As String = My.Application.Info.DirectoryPath
    Public NextImpMeasTimeInMinutes(24) As Single
    ''' <summary>
    ''' These pens are created once, at module initialization, with the default width of 1 and are
    ''' shared for the life of the process. Disposing one would break every later draw that uses it.
    ''' </summary>
    Public MypenY0 As New Pen(Color.BlueViolet)
    Public MypenY1 As New Pen(Color.Magenta)
    Public MypenY2 As New Pen(Color.Green)
    Public MypenY3 As New Pen(Color.Orange)
    ''' <summary>
    ''' Declared As Pen like the set above, so these draw lines in the given colour rather than
    ''' filling areas.
    ''' </summary>
    Public MyBrushY0 As New Pen(Color.BlueViolet)
    Public MyBrushY1 As New Pen(Color.Magenta)
    Public MyBrushY2 As New Pen(Color.Green)
    Public MyBrushY3 As New Pen(Color.Orange)
    Public MyBrushX0 As New Pen(Color.BlueViolet)
    Public MyBrushX1 As New Pen(Color.Black)
    Public myGraphic(2) As Graphics
    Public RefreshGraph As Boolean = True
    Public EOLInfo As EOLInf
    Public PFTSSP As PFSSP
    Public ModDistInProgress As Boolean
    Public CtrlDown As Boolean
    Public VOutputCorrection As Single
    Public WaveInfo As WaveInf
    Public TSP As Params
    Public MeasNum() As Short
    Public Y1Data(,) As Single
    Public Y2Data(,) As Single
    Public X1TData(,) As Integer
    Public SensCalcFreqs() As Single
    Public NumSensCalcFreqs As Short
    Public SensOrNomImp() As Single
    Public MakingMicCorrectionCurves As Boolean
    Public CompressionInSequence As Boolean
    Public DBState As DBStat
    Public SkipResetMsg As Boolean
    Public PriMem() As Single
    Public SecMem() As Single
    Public MemX() As Single
    Public ColTop As Short
    Public ColLeft As Short
    Public UseTrig As Short
    Public UseAWgt As Short
    Public TrigInProgress As Boolean
    Public TrigChannel As Short
    Public TimSwpArrayRightReal() As Single
    Public SaveAvg As Boolean
    Public NewColor As Short
    Public ViewOnly As Boolean
    Public FFTBinFreqNum() As Integer

    Public GlobalComment As String
    Public PGlobalComment As String

    Public MeasDate() As String
    Public MeasTime() As String
    Public MeasOper() As String
    Public MeasCMT() As String
    Public SpkrVoltage() As String
    Public Polarity() As String
    Public Level() As String
    Public Chnnl() As String
    Public Fsa() As Single

    Public CounterVal As Short 'Used for counting number in array...

    Public ClickStart As Integer

    ''' <summary>
    ''' Private to the module. It sizes SampleArrayLeft and SampleArrayRight, each declared (500000)
    ''' and so holding 500001 Short samples. At 2 bytes each that is 1000002 bytes apiece, allocated
    ''' at module initialization.
    ''' </summary>
    Const StartLength As Integer = 500000
    Public ProcessFile As Boolean

    Public ProcessFileName As String

    Public SaveWaveFileName As String

    Public PassFailTestFile As String
    Public PFTFile As String
    Public SettingsFile As String
    Public PFTLoaded As Boolean

    Public CPFPrim As String
    Public CPFSec As String
    Public FailMessagesPrim(100) As String
    Public FailMessagesSec(100) As String

    Public SSPFailMsg(100) As String
    Public PFsecValMsg(100) As String
    Public PFPriValMsg(100) As String

    Public SSPErr As String

    Public OpenWithMeasurement As Boolean
    Public OpenFromDB As Boolean

    Public SampleArrayLeft(StartLength) As Short
    Public SampleArrayRight(StartLength) As Short
    ''' <summary>
    ''' Declared (30), so it holds 31 factors, indices 0 to 30, all zero until assigned.
    ''' </summary>
    Public CalFact(30) As Single

    ''' <summary>
    ''' Unbounded counterparts of the two sample arrays above. These are Nothing until ReDim, unlike
    ''' SampleArrayLeft and SampleArrayRight, which exist from startup.
    ''' </summary>
    Public SampleArrLeft() As Short
    Public SampleArrRight() As Short
    Public PlayTime As Integer

    Public SignalLength As Single
    Public PlayLevel As Integer
    Public LogSwpRefSweepInReal() As Single 'Log Sweep

    Public VOutScale As Short
    Public TestSignal As String
    Public TType As String
    Public Amp1VLevel As Single

    Public FreqRes As Single

    Public Const CalFFTSize As Integer = &H10000 '65536
    Public Const OneVoltLevel As Short = &HCCD 'Calibration for current....3277

    Public CalCh As Short
    Public MeasVolts As String
    Public OperatorName As String
    Public LastSave As String 'Last Save....time and date
    Public TestFile As String
    Public TestName As String
    Public Notes As String
    Public MicDist As String
    Public TestSettings As String

    Public SavingEOLTest As Boolean
    Public EOLTestName As String
    Public MeasComment() As String
    Public DUTList() As String
    Public ShowMeas() As String
    Public SpkrNum(100) As Short

    Public TimeDataLoaded As Boolean
    Public MaxDataPoint As Integer
    Public MaxPFTDataPoint As Integer

    Public ReadingSettings As Boolean
    Public FFTAnalInProgress As Boolean
    Public FFTAnalFFTSize As Integer

    Public NewSignal As Boolean
    Public ValidImpulseData As Boolean
    Public MeteringInProgress As Boolean
    Public MeterFormOpen As Boolean
    Public PTMeterFormOpen As Boolean
    Public SkipRedim As Boolean

    Public CancelSweep As Boolean
    Public AppendMeas As Boolean
    ''' <summary>
    ''' Private constant. SeqTask gets 101 entries (0 to 100) and SeqParam 11 by 101, so a task
    ''' index equal to MaxSeqTasks is still in range.
    ''' </summary>
    Const MaxSeqTasks As Short = 100 'Maximum number in a sequence

    Public ProductionSpkrNumber As Short

    Public FailLabel As String

    Public SeqTaskNum As Short
    Public SeqInProgress As Boolean
    Public TotSeqTasks As Short
    Public SeqTask(MaxSeqTasks) As String
    Public SeqParam(10, MaxSeqTasks) As String
    ''' <summary>
    ''' TS holds 101 strings. FileList is declared (1000), so it holds 1001 names, indices 0 to
    ''' 1000.
    ''' </summary>
    Public TS(100) As String
    Public FileList(1000) As String

    Public FirstSeqRun As Boolean
    Public SaveSeqName As String
    Public Reprocess As Boolean
    Public ExtFileName As String
    Public OpenRecent As Boolean
    Public SeqWaveFile As String
    Public SeqFileDefault As String
    Public FineImpSweep As Boolean
    Public TSPInProgress As Boolean
    Public FreeAir As Boolean
    Public DCRTemp As Single
    Public CalR As Boolean
    Public CalRVal As Single
    Public ImpCalFactor As Single
    Public CurrentSenseRVal As Single
    Public TestLeadResistance As Single
    Public AbortTest As Boolean
    Public RevNum As Short
    Public PFRevNum As Short

    Public ImpScaleR As Single
    Public ImpScaleL As Single
    Public VActualL As Single
    Public VActualR As Single

    Public MasterWav As Boolean
    Public MasterWavOpen As Boolean
    Public MasterWavName As String
    Public MasterWavLength As Integer
    Public MasterWavSampCnt As Integer
    Public MasterFileLastFileLoc As Integer
    Public FirstMasterWavSignal As Boolean
    Public ReadingSettings2 As Boolean
    Public skiptest As Boolean

    Public LogLength As Integer
    Public LogSwpRefFFTLength As Integer 'Log Sweep
    Public MC() As Single 'Mic correction curves
    Public Hi2Correct() As Single
    Public Hi2Ref As Single

    ''' <summary>
    ''' Each FixedLengthString keeps exactly the width passed to its constructor. A shorter value is
    ''' padded with spaces and a longer one is cut: with SwpStrtFreqString at 20, a 25-character
    ''' value keeps only its first 20 characters.
    ''' </summary>
    Public SensCalcFreqString As New VB6.FixedLengthString(200)
    Public LVVString As New VB6.FixedLengthString(20)
    Public RVVString As New VB6.FixedLengthString(20)
    Public SwpStrtFreqString As New VB6.FixedLengthString(20)
    Public SwpStpFreqString As New VB6.FixedLengthString(20)
    Public swpfresString As New VB6.FixedLengthString(20)
    Public TTypeString As New VB6.FixedLengthString(200)
    Public FFTSizeString As New VB6.FixedLengthString(20)
    Public MTFFTSizeString As New VB6.FixedLengthString(20)
    Public RTAResString As New VB6.FixedLengthString(200)
    Public FFTAvgsString As New VB6.FixedLengthString(20)
    Public BoardIDString As New VB6.FixedLengthString(20)
    Public GUIDStr As New VB6.FixedLengthString(400)
    Public SignalNameStr As New VB6.FixedLengthString(200)
    Public BlockNameStr As New VB6.FixedLengthString(200)
    Public FutureString200 As New VB6.FixedLengthString(200)
    Public StationNameStr As New VB6.FixedLengthString(200)
    Public LogNameStr As New VB6.FixedLengthString(200)
    Public CommentStr As New VB6.FixedLengthString(300)
    Public CustNameStr As New VB6.FixedLengthString(200)
    Public SpecStr As New VB6.FixedLengthString(200)
    Public EngNameStr As New VB6.FixedLengthString(200)
    Public StartDateStr As New VB6.FixedLengthString(200)
    Public ProjectStr As New VB6.FixedLengthString(200)
    Public PartNumStr As New VB6.FixedLengthString(200)
    Public EMailAddressStr As New VB6.FixedLengthString(200)
    Public EMailAddressStr255 As New VB6.FixedLengthString(255)
    ''' <summary>
    ''' Width 16. A 10-character ID read back through Value comes with 6 trailing spaces.
    ''' </summary>
    Public SpkrIDD As New VB6.FixedLengthString(16)
    Public THSensorID As New VB6.FixedLengthString(16)
    Public PwrStepUnitsStr As New VB6.FixedLengthString(4)
    Public PowerUnitsStr As New VB6.FixedLengthString(5)
    Public TestTimeUnitsStr As New VB6.FixedLengthString(5)

    'sound card add
    Public Top16Handle(2) As Integer 'Stores handle for each board
    ''' <summary>
    ''' Three entries, 0 to 2, matching the bound of Top16Handle above.
    ''' </summary>
    Public Top16SN(2) As Integer
    Public msg As New VB6.FixedLengthString(200)
    ''' <summary>
    ''' Fixed at 2000 characters, ten times the width of msg, and padded or cut to that length on
    ''' assignment.
    ''' </summary>
    Public cmt As New VB6.FixedLengthString(2000)
    Public maxchannels As Short = 8
    ''' <summary>
    ''' Declared (49), so it holds 50 flags, indices 0 to 49.
    ''' </summary>
    Public SignalChange(49) As Boolean
    Public Top16BoardNames(20) As String
    Public numDevs As Short
    Public RecError As Boolean
    Public MinOffset As Single
    Public EOffset As Single
    Public ExtProcess As Boolean
    Public FFF As String

    Public NormFileOpen As Boolean
    Public LevelSortString As String
    Public PolSortString As String
    Public CmmtSortString As String
    Public DutSortString As String
    Public ChannelSortString As String
    Public ExcludeCurves As Boolean
    Public SortCurves As Boolean
    Public ExtractAverageCurves As Boolean
    Public MouseX As Short

    ''' <summary>
    ''' Has no As clause, which Option Strict Off allows. It is therefore an Object whose members
    ''' are resolved at run time, and it is Nothing until assigned.
    ''' </summary>
    Public objUSB
    Public FFTAnalSamples As Integer

    ''' <summary>
    ''' Long is 64-bit here, while SampsPerBuffer is a 16-bit Short that cannot exceed 32767.
    ''' </summary>
    Public NBuffers As Long
    Public SampsPerBuffer As Short

    Public LongFiles As Boolean
    Public AWF() As Single

    Public TotLogSwpTones As Short
    Public LogSwpSwpFreq() As Single
    Public LSMag() As Single
    Public LogSwpRefSweepOutReal() As Single
    Public LogSwpRefSweepOutImag() As Single
    Public ImpPlotStep As Short

    Public MaxImpulseDataPoint As Integer
    Public ProductionMode As Boolean
    Public DontHighlight As Boolean

    Public GoodCount As Integer
    Public BadCount As Integer
    Public BurnIn As Boolean
    Public NFResponse As Boolean
    'Power Test Variables
    Public SPLTimerStart, ImpTimerStart As Single

    Public TimerPoint As Integer
    Public CurCh As Short
    Public RelayState() As Short
    Public RefreshPTGraph As Boolean

    Public LogStrtFreq As Single
    Public LogStopFreq As Single
    ''' <summary>
    ''' Three-dimensional and unallocated, like the ZEQ and VEQ tables below, so each is Nothing
    ''' until ReDim sizes it.
    ''' </summary>
    Public IEQTable(,,) As Single 'Current response current eq curve
    Public VEQTable(,,) As Single 'Voltage response voltage eq curve
    Public ZEQTable(,,) As Single 'Reference Impedance
    Public FillZBlock As String
    Public PowerTest As Boolean
    Public Slave2Path As String
    Public Slave1Path As String
    Public PTSlaveCommand As Boolean
    Public SkipCheck As Boolean
    Public PTDBug As Boolean
    Public PTDBug2 As Boolean
    Public PTProVersion As Boolean
    Public TimeArrayImag() As Single
    Public FreqArrayReal() As Single
    Public FreqArrayImag() As Single
    Public TimeArrayRealRight() As Single
    Public TimeArrayRealLeft() As Single
    Public FailData() As Short

    Public ChangingOutput As Boolean
    Public PTLog As Boolean

    Public RecCount As Integer
    Public RecSecs As Integer
    Public SignalError As Boolean
    Public PTSlaveReadError As Boolean
    Public ResetChannel As Short
    Public ResetMeas() As Boolean
    Public ChannelNotValid As Boolean

    ''' <summary>
    ''' Every InData array is unallocated and stays Nothing until ReDim, so each must be sized
    ''' before any read or write.
    ''' </summary>
    Public InData0102() As Short
    Public InData0304() As Short
    Public InData0506() As Short
    Public InData0708() As Short
    Public InData0910() As Short
    Public InData1112() As Short
    Public InData1314() As Short
    Public InData1516() As Short
    Public InData1718() As Short
    Public InData1920() As Short
    Public InData2122() As Short
    Public InData2324() As Short
    Public InData2526() As Short
    Public InData2728() As Short
    Public InData2930() As Short
    Public InData3132() As Short
    Public InData3334() As Short
    Public InData3536() As Short
    Public InData3738() As Short
    Public InData3940() As Short
    Public InData4142() As Short
    Public InData4344() As Short

    Public InData12A() As Short
    Public InData12B() As Short
    Public InData12C() As Short
    Public InData12D() As Short

    Public InData34A() As Short
    Public InData34D() As Short
    Public InData34C() As Short

    Public InData56A() As Short
    Public InData56C() As Short
    Public InData56D() As Short

    Public InData78A() As Short
    Public InData78C() As Short
    Public InData78D() As Short

    Public InData34B() As Short
    Public InData56B() As Short
    Public InData78B() As Short

    Public InData2() As Short
    Public InData() As Short


    ''' <summary>
    ''' The OutData arrays follow the same rule as the InData arrays: they have no bounds until
    ''' ReDim sizes them.
    ''' </summary>
    Public OutData0102() As Short
    Public OutData0304() As Short
    Public OutData0506() As Short
    Public OutData0708() As Short
    Public OutData0910() As Short
    Public OutData1112() As Short
    Public OutData1314() As Short
    Public OutData1516() As Short
    Public OutData1718() As Short
    Public OutData1920() As Short
    Public OutData2122() As Short
    Public OutData2324() As Short
    Public OutData2526() As Short
    Public OutData2728() As Short
    Public OutData2930() As Short
    Public OutData3132() As Short

    Public NumOutputDevices As Short
    Public NumInputDevices As Short
    ''' <summary>
    ''' Declared (50), giving 51 slots each. DeviceNames has 41 entries, and the input and output
    ''' name lists have 25 each.
    ''' </summary>
    Public InpDeviceNum(50) As Short
    Public DXInpDeviceNum(50) As Short
    Public OutputDeviceNum(50) As Short
    Public DXOutputDeviceNum(50) As Short
    ''' <summary>
    ''' Allocated at module initialization as 401 by 501 Singles. That is 200901 values, or 803604
    ''' bytes, all zero until filled.
    ''' </summary>
    Public CSXFrmrCorr(400, 500) As Single
    Public DeviceNames(40) As String
    Public InputDeviceNames(24) As String
    Public OutputDeviceNames(24) As String
    Public MinImpedance(24) As Single
    Public MaxCurr(24) As Single
    Public MaxVoltage(24) As Single
    Public FNum(4) As Short
    Public ChannelName(24) As String
    Public LastTimePoint(100) As Integer
    Public PTAmp1VLeveldB(24) As Single
    Public PTChannelIScale(24) As Single
    Public PTChannelVScale(24) As Single
    Public CSXFmrCornerFreq(24) As Single
    Public CurrentCompLevel As Single

    Public Windoww(,) As Double
    Public WaveFreqResp(,) As Double
    Public MTFreqResp(,) As Double

    Public WaveComplexConjugate(,) As Complex
    Public IEQLookUp(,) As Double

    Public ZEQLookUp(,) As Double
    Public VEQLookUp(,) As Double
    Public IMTEQLookUp(,) As Double
    Public VMTEQLookUp(,) As Double
    Public MSDTargTempByte() As Byte
    Public MSDTargTempInt() As Short

    Public MSDTargReal() As Single
    Public MSDTargImag() As Single
    Public MSDPeakFreq() As Single
    Public MSDPeakVal() As Single
    Public MSDEQVal() As Single
    Public MTPeakFreqBins() As Single
    Public MTHarmFreqBins() As Single
    Public MTIMFreqBins() As Single
    ''' <summary>
    ''' Rounded to ten significant digits, so it differs from 2 times Math.PI by about 8e-10. pi
    ''' below differs from Math.PI by about 4e-10.
    ''' </summary>
    Public Const TwoPi As Double = 6.283185308
    Public Const pi As Double = 3.141592654
    Public Const rho As Double = 1.21
    ''' <summary>
    ''' Declared Short, so it holds whole numbers only. In an expression with Double operands it
    ''' widens to Double.
    ''' </summary>
    Public Const C As Short = 343

    Public SaveVolumeA As Integer
    Public SaveVolumeB As Integer
    Public SaveVolumeX As Integer
    'Gating
    Public AStartTime As Integer
    Public BStartTime As Integer
    Public XStartTime As Integer
    Public ListenChannelsA As Short
    Public ListenChannelsB As Short
    Public ADelayTime As Integer
    Public BDelayTime As Integer
    Public XDelayTime As Integer
    Public XisA As Boolean
    Public WavePath As String
    Public NumTrials As Short
    Public MaxTrials As Short
    Public DUTTemp As String

    ''' <summary>
    ''' These 24 two-dimensional arrays, Chn0 through Chn23, are unallocated. ReDim Preserve on any
    ''' of them can change only the second bound.
    ''' </summary>
    Public THSensorDataChn0(,) As Single
    Public THSensorDataChn1(,) As Single
    Public THSensorDataChn2(,) As Single
    Public THSensorDataChn3(,) As Single
    Public THSensorDataChn4(,) As Single
    Public THSensorDataChn5(,) As Single
    Public THSensorDataChn6(,) As Single
    Public THSensorDataChn7(,) As Single
    Public THSensorDataChn8(,) As Single
    Public THSensorDataChn9(,) As Single
    Public THSensorDataChn10(,) As Single
    Public THSensorDataChn11(,) As Single
    Public THSensorDataChn12(,) As Single
    Public THSensorDataChn13(,) As Single
    Public THSensorDataChn14(,) As Single
    Public THSensorDataChn15(,) As Single
    Public THSensorDataChn16(,) As Single
    Public THSensorDataChn17(,) As Single
    Public THSensorDataChn18(,) As Single
    Public THSensorDataChn19(,) As Single
    Public THSensorDataChn20(,) As Single
    Public THSensorDataChn21(,) As Single
    Public THSensorDataChn22(,) As Single
    Public THSensorDataChn23(,) As Single

    Public SensorValues() As Single
    Public PilotWaveFile() As String
    Public SSPWaveFile() As String

    ''' <summary>
    ''' Has no As clause, so this is a three-dimensional array of Object. Once the array is
    ''' ReDimmed, each element starts as Nothing and is late bound.
    ''' </summary>
    Public WaveSamples(,,)

    ''' <summary>
    ''' The brackets only escape the type name, so [Boolean] is exactly Boolean and these fields
    ''' start False.
    ''' </summary>
    Public WriteDebugInfo As [Boolean]
    Public AuthorizationConfirmed As [Boolean]
    Public ActivateNow As [Boolean]
    Public ActCodeString As String
    Public SeltetiaTemp As [Boolean]
    Public CMonOnly As [Boolean]
    Public NewBlockName As String
    Public WriteDCFailInfo As [Boolean] 'boolean set by user to save/log power test dc failure readings
End Module
