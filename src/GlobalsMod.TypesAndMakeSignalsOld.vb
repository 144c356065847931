Option Strict Off

Imports System
Imports FTD2XX_NET
Imports System.Data.OleDb

Partial Module GlobalsMod

    Structure Complex
        Dim R As Single      'real part.
        Dim i As Single      'imaginary part.
    End Structure

#Region " Changes in Block Define Mode - still in use. "

    Enum DeltaType As Short
        mass
        comp
        FsaQts
        SPL
    End Enum

    ''' <summary>
    ''' Members start at 1, so a value left at its default of 0 matches no member.
    ''' </summary>
    Enum CalcStatus As Short
        ok = 1
        CheckAgain = 2
    End Enum

#End Region

    Enum CHState As Short
        Mute = 0
        Play = 1
    End Enum

    'Used for Turntables only.  Should be continuous CAv for LP. NTSC linked to channel polarity. ProSoft to slow speed.
    'And used for freq scraping.
    Enum CShape As Short 'Center spindle rotation type
        Circ
        Elliptical
        Rectangular
    End Enum

    'Types of Host Computers
    Enum ComputerType As Short
        Master = 0
        slave1 = 16
        slave2 = 32
    End Enum

    Enum DataSaveMode As Short
        SaveNone
        SaveFailOnly
        SaveAll
    End Enum

    Enum ColMode As Short
        same
        Arb
    End Enum

    Enum ControlLimits As Short
        Percentt
        Absolute
        StdDev
    End Enum

    ''' <summary>
    ''' Members start at 1, so a default 0 matches neither Edit nor Locked.
    ''' </summary>
    Enum DBStat As Short
        Edit = 1
        Locked = 2
    End Enum

    Enum HAxis As Short
        FRQ
        TIM
        Pwr
    End Enum

    Enum HeatToneMode As Short
        DontPlay
        After1Only
        AfterAll
    End Enum

    Enum HeatVoltOption As Short
        SweepVlt
        ConstVlt
    End Enum

    Enum Inpt As Short
        leftt
        Rightt
    End Enum

    Enum PTBlockStatus As Short
        Blockpaused
        BlockInProgress
        NewBlock
    End Enum

    Enum AllorFirstOnly As Short
        All
        CheckFirstOnly
    End Enum

    Structure EOLInf
        Dim AutoPF As Boolean
        Dim WarnPF As Boolean
        Dim PFRemeas As Boolean
        Dim PFID As Boolean
        Dim optDataSaveMode As Short
        Dim PromptOpName As Boolean
        Dim OpName As String
        Dim PromptShiftName As Boolean
        Dim ShiftName As String
        Dim PromptAssyID As Boolean
        Dim AssyID As String
        Dim IDPrefix As String
    End Structure

    Structure LongFileInf
        Dim MaxShortFileLength As Long
        Dim SamplesPerWriteChunk As Long
        Dim WriteNextBlockWhenPastThisSample() As Long
        Dim SampNumbToStartWithForNextWaveChunk() As Long
        Dim LowSampleNextUpdate() As Long
        Dim HighSampleNextUpdate() As Long
        Dim TestSignalIsLong() As Boolean
        Dim WB() As Short
        Dim CB() As Short
    End Structure

    Structure PFSSP 'Pass/Fail structure
        Dim re As Single
        Dim fs As Single
        Dim qts As Single
        Dim qms As Single 'double check calculations
        Dim qes As Single
        Dim SPL As Single
        Dim Zmin As Single
        Dim reMax As Single
        Dim fsMax As Single
        Dim qtsMax As Single
        Dim qmsMax As Single 'double check calculations
        Dim qesMax As Single
        Dim SPLMax As Single
        Dim ZminMax As Single
        Dim reMin As Single
        Dim fsMin As Single
        Dim qtsMin As Single
        Dim qmsMin As Single 'double check calculations
        Dim qesMin As Single
        Dim SPLMin As Single
        Dim ZminMin As Single
    End Structure

    Structure AxInfo
        Dim NSensCalcFreqs As Short
        Dim SensAdjust As Single
        Dim XUnits As String
        Dim YUnits As String
        Dim XLabel As String
        Dim YLabel As String
        Dim XUM As Single
        Dim Y2Label As String
        Dim XMax As Single
        Dim XMin As Single
        Dim XMaxTime As Single
        Dim XMinTime As Single
        Dim XLastMaxFreq As Single
        Dim XLastMinFreq As Single
        Dim XLastMaxTime As Single
        Dim XLastMinTime As Single
        Dim YMax As Single
        Dim YMin As Single
        Dim NMeas As Short
        Dim CurrentMeas As Short
        Dim NumMeas As Short
        Dim Y2Max As Single
        Dim Y2Min As Single
        Dim Y2Units As String
        Dim XLog As Boolean
        Dim Y2Show As Boolean
        Dim MaxPointsAx1 As Short
        Dim MaxPointsAx2 As Short
        Dim SecAvg As Boolean
        Dim PriAvg As Boolean
        Dim ShowSecLimitsLCL As Boolean
        Dim ShowSecLimitsUCL As Boolean
        Dim ShowPriLimitsLCL As Boolean
        Dim ShowPriLimitsUCL As Boolean
        Dim SecLimitsLCLVal As Single
        Dim PriLimitsLCLVal As Single
        Dim SecLimitsUCLVal As Single
        Dim PriLimitsUCLVal As Single
        Dim ShowSecPFLimitsLCL As Boolean
        Dim ShowSecPFLimitsUCL As Boolean
        Dim ShowPriPFLimitsLCL As Boolean
        Dim ShowPriPFLimitsUCL As Boolean
        Dim PFAutoCheck As Boolean
        Dim SecLimits As ControlLimits
        Dim PriLimits As ControlLimits
        Dim PriHLColor As Short
        Dim PriBkColor() As Short
        Dim PriColorMode As Short
        Dim PriStColor As Short
        Dim SecHLColor As Short
        Dim SecBkColor() As Short
        Dim SecColorMode As Short
        Dim SecStColor As Short
        Dim Overlay As Boolean
        Dim MainTitle As String
        Dim SecVisible As Boolean
        Dim PriVisible As Boolean
        Dim SecMovAvg As Boolean
        Dim PriMovAvg As Boolean
        Dim SecAvgPnts As Short
        Dim PriAvgPnts As Short
        Dim ShowPolarity As Boolean
        Dim FindFsa As Boolean
        Dim DataSets As Short
        Dim HorizAxis As Short
        Dim PrimAxisInput As Short
        Dim SecAxisInput As Short
        Dim NormSecAxis As Boolean
        Dim NormPriAxis As Boolean
        Dim NormPriCurv As Short
        Dim NormSecCurv As Short
        Dim XTF As Boolean
        Dim CalcImpulse As Boolean
        Dim LogSweepRate As Single
        Dim LogSweepTime As Single
        Dim TOF() As Single
        Dim MaxHarmonic As Short
        Dim CurrentMeasType As String
        Dim spliceFreq As Single
        Dim SpliceMode As Short
        Dim AutoSplice As Boolean
        Dim HOHMin As Short
        Dim OffAxisStartAng As Single
        Dim OffAxisStopAng As Single
        Dim OffAxisInc As Single
        Dim CurrentAngle As Single
        Dim CurrentOffAxisDUTNum As Short
        Dim ImpLowFreq As Single
        Dim ImpHighFreq As Single
        Dim PridBOffset As Single
        Dim SecdBOffset As Single
        Dim secInverse As Boolean
        Dim priInverse As Boolean
        Dim FFTFreqMult As Single
        Dim FFTNumBinFreq As Integer
        Dim TrigLev As Single
        Dim TrigFreq As Single
        ''' <summary>
        ''' VBFixedArray(4) means bounds 0 to 4. The array is only allocated when Initialize runs,
        ''' and until then Memory is Nothing.
        ''' </summary>
        <VBFixedArray(4)> Public Memory() As Short
        Dim SPLAx1 As Single
        Dim SPLAx2 As Single
        Dim SPLLabel() As String
        Dim PlotMemory As Boolean
        Dim MCStartFreq As Short
        Dim MCStopFreq As Short
        Dim MaxMCCurve As Short
        Dim NLevels As Short
        Dim StartLevel As Single
        Dim StopLevel As Single
        Dim LevelStep As Single
        Dim LevelTime As Single
        Dim MultiLev As Boolean
        Dim CompStep As Short
        Dim CalcEQCurve As Boolean
        Dim EQPeakLevel As Single
        ''' <summary>
        ''' Fixed at 200 chars for VB6-style file layout and marshalling.
        ''' </summary>
        <VBFixedString(200), System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.ByValArray, SizeConst:=200)> Public EQTarget() As Char
        Dim MaxFreqErr As Single
        Dim PeaksToEq As Short
        Dim EQMaxPeakFreq As Single
        Dim EQRangeMin As Single
        Dim EQRangeMax As Single
        Dim MaxEQCorr As Single
        Dim TimeGate As Boolean
        Dim CursorFreqVal As Single
        Dim CursorTimeVal As Single
        Dim CursorFreqVal2 As Single
        Dim CursorTimeVal2 As Single
        Dim ImpLength As Single
        Dim RefImpAx1 As Single
        Dim RefImpAx2 As Single
        Dim FreeRun As Boolean
        Dim PeakHold As Boolean
        Dim StatsIfShownOnly As Boolean
        Dim SSGateTime As Single
        Dim MinSSCycles As Short
        Dim MTFFTSize As Integer
        Dim MTPeaks As Short
        Dim MTPeakLev As Single
        Dim MTFile As String
        Dim MTError As Boolean
        Dim TrigToneFreq As Single
        Dim TrigToneLev As Single
        Dim HeatToneFreq As Single
        Dim PlayHeatTone As Boolean
        Dim ClicksInRight As Boolean
        Dim Hi2MinRefFreq As Single
        Dim Hi2MaxRefFreq As Single
        Dim MaxTHDHarm As Short
        Dim XLastMaxPwr As Single
        Dim XLastMinPwr As Single
        Dim PwrStartVolts As Single
        Dim PwrStopVolts As Single
        Dim PwrMaxPwr As Single
        Dim PwrMaxTHD As Single
        Dim PwrStepVolts As Single
        Dim PwrAddorMult As Short
        Dim PwrTestFreq As Single
        Dim SSPQtsFsaOnly As Boolean
        Dim SSPFromSPL As Boolean
        Dim PlayHeatToneVal As Short
        Dim HeatToneVolts As Single
        Dim PlayHeatToneVoltOptVal As Short
        Dim VCTempInitSamp As Single
        Dim VCTempFinalSamp As Single
        Dim VCTempLogInc As Boolean
        Dim VCTempSampMult As Single
        Dim VCT0 As Single
        Dim VCTotalSamples As Integer
        Dim VCTotMeasTime As Single
        Dim MTHarmFreqs As Short
        Dim MTShowIM As Boolean
        Dim MaxMTIMProduct As Short
        Dim MaxMTHarm As Short
        Dim MinMTIMProduct As Short
        Dim MinMTHarm As Short
        Dim MTShowHarms As Boolean
        Dim MTIMDFreqs As Single
        Dim PFPriLowCheckFreq As Single
        Dim PFPriHighCheckFreq As Single
        Dim PFSecLowCheckFreq As Single
        Dim PFSecHighCheckFreq As Single
        Dim PFPriValLowFreq As Single
        Dim PFPriValHighFreq As Single
        Dim PFSecValLowFreq As Single
        Dim PFSecValHighFreq As Single
        Dim PFPriValLow As Single
        Dim PFPriValHigh As Single
        Dim PFSecValLow As Single
        Dim PFSecValHigh As Single
        Dim PFSecValCheckMode As Short
        Dim PFPriValCheckMode As Short
        Dim VCheckVLevel As Single
        Dim VCheck As Boolean
        Dim VCheckChn As Short
        Dim VCheckAllorFirstOnly As Short
        Dim VCheckFreq As Single
        Dim SampRate As SRate
        Dim ModDistF As Single
        Dim ModDistV As Single
        Dim StartDelay As Single

        Public Sub Initialize()
            ReDim Memory(4)
        End Sub
    End Structure

    ''' <summary>
    ''' Every array member is Nothing in a fresh PTInfo and must be ReDimmed before use. Block,
    ''' SignalName and Voltage are indexed by channel. Arrays looked up through Block(chn) are
    ''' indexed by block number.
    ''' </summary>
    Structure PTInfo
        'Arrays to save fixtures so not reading/writing as often.
        Dim MeasureVCTemp() As Boolean
        Dim VCWireTempCoef() As Single
        Dim VCWireType() As Short
        Dim VCR0_Old() As Short 'not used only saved back to old option
        Dim VCT0() As Single
        Dim futureShort() As Short
        Dim RefImpAvgs() As Short 'amount of data taken when averaging Ref Imp
        Dim VCR0() As Single
        Dim FutureBool() As Boolean
        Dim FutureSingle() As Single
        Dim VCRO_FirstReReading() As Single
        Dim VCRO_FirstRefImpReading() As Single

        Dim NumChannels As Short 'Obsolete. Just use MaxBlocks.  Keep for back compat.
        Dim TotSamples() As Integer 'total samples collected so far in test
        Dim ChStatus() As PTStatus
        Dim NomImp() As Single 'Now what user enters for the block.
        Dim LowCurrentLimit() As Single 'max current.  obsolete
        Dim HighCurrentLimit() As Single ' min current  obsolete
        Dim BlkLowCurrentLimit() As Single 'max current per block.  obsolete
        Dim BlkHighCurrentLimit() As Single 'min current per block   obsolete
        Dim SignalName() As String 'name of test signal per channel
        Dim FinalPwr() As Single 'max power the sweep will reach
        Dim DutyOn() As Single 'duration of signal
        Dim DutyOff() As Single 'duration of signal
        Dim PwrStep() As Single 'dB step size per dutyon/time period
        Dim NextAvgTime() As Single 'next averaging time (min)
        Dim LastDataRedTime() As Single 'last time data was reduced
        Dim SSPLastDataRedTime() As Integer 'last time data was reduced
        Dim BlkVoltage() As Single 'number of measurements channel read so far Repeats for each block.

        Dim Block() As Short 'Block identifier per channel
        Dim View() As Boolean 'checks which channels to show
        Dim BlockName() As String 'texts for drop table box for channel setup
        Dim TotBlocks As Short 'Obsolete. Tottal num blocks used.  Just use MaxBlocks
        Dim Config() As PTWireConfig 'wire config per channel
        Dim TotTestTime() As Single 'Block total test time in minutes
        Dim TestStartTime() As Double 'Maybe obsolete.  In TotTestTime perhaps
        Dim TotPauseTime() As Single 'Total pause time per channel in minutes
        Dim TestLastTime() As Double ' start time of last pause period Becomes the test start time when test resumes
        Dim TimerPointNum() As Integer 'Block Setpoint (sweep, ssp, acc) updates
        Dim BlockStartTime() As Double 'Block Start Time
        Dim BlockMaxTimerPoint() As Integer 'Block Setpoint (sweep, ssp, acc) updates
        Dim WriteInterval As Short 'Interval when written to array  (every nth time called)
        Dim NextWriteAddress() As Integer
        Dim MaxPTDataPoint As Integer

        'Related to Startup screens
        Dim LogName() As String ' name for each ]file  this is datafile with path.
        Dim Comment() As String 'comments per file

        'Fsa and impedance limits
        Dim MinFFTBin() As Integer 'lowest data point to search for Fsa
        Dim MaxFFTBin() As Integer 'highest data point to search for Fsa
        Dim MinFsaSearchBin() As Short
        Dim MaxFsaSearchBin() As Short
        Dim FullSSPModel() As Short 'If 1, use only full model to fit resonate peak.  Use for motor tests.

        Dim MinImpSearchBin() As Short 'lowest data point to search for impedance
        Dim MaxImpSearchBin() As Short 'lowest data point to search for impedance

        Dim NomRes() As Single
        Dim CustName() As String
        Dim Spec() As String
        Dim EngName() As String
        Dim StartDate() As String
        Dim Project() As String
        Dim PartNum() As String

        Dim SlaveOffset As ComputerType
        Dim FileRev As Single

        Dim ViewBlock As Short 'Active Block
        Dim Slave1InUse As Boolean
        Dim Slave2InUse As Boolean
        Dim EMailAvailable As Boolean
        Dim EMailAddress() As String

        Dim ResetMode As Short
        Dim UseCurrMon() As Short
        Dim AutoAdjCurrMon() As Short
        Dim ReadError As Boolean
        Dim PTError As Boolean 'global error for log file
        Dim ChannelState() As CHState
        Dim BlockStatus() As Short
        Dim RecSamples() As Integer

        Dim ReduceExportData As Short
        Dim SmoothExport As Boolean

        Dim volume As Integer

        Dim StepDur() As Single
        Dim TBCycles() As Single
        Dim TBFreq() As Single

        Dim TBBurstSamples() As Single
        Dim SmoothAfterMins() As Single
        Dim SmoothEveryMins() As Single
        Dim DontSmoothEnd() As Single

        Dim ReduceToPeak() As Boolean
        Dim TBPeakV() As Single
        Dim InitPower() As Single
        Dim DutyCycleOn() As Boolean
        Dim CurrentVolumeLevel() As Integer
        Dim SpkrID() As String

        Dim NextDutyOnChangeInMinutes() As Single
        Dim NextDutyOffChangeInMinutes() As Single
        Dim NextPowerLevelChangeInMinutes() As Single

        Dim SyncPwrRampAndDutyOn() As Boolean
        Dim UsePwrRamp() As Boolean
        Dim UseDutyCycle() As Boolean
        Dim UseDataSmooth() As Boolean
        Dim PwrStepUnits() As String
        Dim CurrentPowerLevel() As Single
        Dim FollowDutyCycle() As Boolean

        Dim CrestFactorDB() As Single
        Dim BlkCrestFactorDB() As Single
        Dim MeterMinLabel As Single
        Dim MeterMaxLabel As Single

        'Single Message Channel
        Dim MTSigCol() As Short
        Dim TimeUnitsMult() As Single
        Dim PowerUnits() As String
        Dim SavePowerProfile() As Boolean

        Dim TestTimeUnits() As String

        '1 = test start
        '2 = SSP Date Received
        Dim TestStatus As Short
        Dim StartYear() As Short

        Dim LogVoltage() As Boolean
        Dim MinAmpsPeriod() As Single
        Dim MinMaxAmpsLimit() As Single
        Dim CheckMinMaxCurrentReading() As Single
        Dim ZMin() As Single
        Dim ZMinFreq() As Single
        Dim ZMax() As Single

        Dim fs() As Single
        Dim Re() As Single
        Dim Le() As Single
        Dim Leb() As Single
        Dim Ke() As Single
        Dim LCes() As Single
        Dim CMes() As Single
        Dim Res() As Single
        Dim rs() As Single
        Dim rcu() As Single
        Dim qts() As Single
        Dim qes() As Single
        Dim qms() As Single
        Dim ZL() As Single

        Dim MTFLow() As Single
        Dim MTFHigh() As Single
        Dim MTSpac() As Single
        Dim MTRecLength() As Single

        Dim SSPVoltage() As Single
        Dim SSPInitialRate() As Single
        Dim UseSSPMon() As Single
        Dim SSPTimerElapsed() As Boolean
        Dim DutyTimerElapsed() As Boolean
        Dim PowerRampTimerElapsed() As Boolean
        Dim NextSSPMeasTime() As Single
        Dim SSPs(,,) As Single 'stores the data here.  Channel, SSP#, then SSP values.  Consider later changing to Data skeleton with points
        Dim MaxSSPs As Short

        Dim SSPLabels() As String
        Dim SSPLabelUnits() As String

        'Max SSP number per block
        Dim MaxBlockSSPMeasNum() As Integer

        Dim ViewParameter1 As Short
        Dim ViewParameter2 As Short

        Dim Voltage() As Single
        Dim MTCF() As Single
        Dim CurrentAdjustMins() As Single
        Dim NextCurrentLimitAdustTime() As Single
        Dim RemoteReportPeriod() As Single
        Dim EmailNotifyPeriod() As Single
        Dim EmailOnFailure() As Boolean
        Dim PercentOverCurrentAdjust() As Single

        Dim SSPPntNumber() As Integer

        Dim VCTempMon() As Boolean
        Dim TempPeriod As Single
        Dim TempPeriodElapsed As Boolean
        Dim smtpserver As String
        Dim returnemail As String
        Dim EmailPassWord As String
        Dim UseSSL As Boolean

        Dim TroubleShooting As Boolean
        Dim SystemName As String
        Dim SystemLocation As String
        Dim EULA_Accepted As Boolean

        Dim Comments() As String

        Dim MeasVoltage() As Single 'not to be stored.  Single data point

        Dim THSensorPntNum() As Integer 'based on number of blocks per temp sensor array

        Dim THSensorData(,,) As Single 'Stores temp data, channel number, then temp arrays
        Dim THSensorID() As String 'Tag number for each sensor
        Dim TrackThisSensorWithThisChannel(,) As Boolean 'temp sensor, channel
        Dim SensorType() As Short
        Dim SensorCalVal() As Single 'cal val 1
        Dim SensorCalVal2() As Single 'cal val 2

        Dim SensorActive() As Boolean 'Sensor num 1 to 50

        Dim MaxVC() As Single 'max voice coil temp rise.  Used to show dotted line on screen.
        Dim VCTimeConstant() As Single
        Dim UseVoltageCorrection() As Boolean
        Dim ShutDownIfMaxVCExceeded() As Boolean
        Dim VoltageCorrectionInDB() As Single

    End Structure

    'Data Store

    ''' <summary>
    ''' Builds the stereo test file for the channel pair containing chn, then writes a pilot-tone
    ''' file for chn and chn + 1 where the block asks for one. Any error lands in the Catch below,
    ''' and the window titles are always reset afterwards.
    ''' </summary>
    Sub MakeSignalsOld(ByVal chn As Short)
        Dim FileString As New Microsoft.VisualBasic.Compatibility.VB6.FixedLengthString(200)
        Dim SignalFiles(24) As String
        Dim MLstartpnt As Integer = 0
        Dim MRStartPnt As Integer = 0

        Try
            Application.DoEvents()

            'do evens then odds.
            Dim DoLeft As Boolean
            ' The left channel of a pair is always the even one. An odd chn is moved down to it
            ' here and stays there for the rest of this routine.
            If chn Mod 2 = 0 Then
                DoLeft = True
            Else
                DoLeft = False
                chn = chn - 1
            End If

            ' Str() puts a leading space before positive numbers, so the files are named like "Ch
            ' 1_ 2.wav". Any code looking for these files must build the name the same way.
            PTMainForm.Text = HeaderLabel + ". (Generating Signal Ch" + Str(chn + 1) + "_" + Str(chn + 2) + ".wav)"
            PTBlock.Text = HeaderLabel + ". (Generating Signal Ch" + Str(chn + 1) + "_" + Str(chn + 2) + ".wav)"

            Dim SetLft() As Short
            ReDim SetLft(0)
            Dim SetRt() As Short
            ReDim SetRt(0)
            Dim SetLeftSamples As Integer
            Dim SetRightSamples As Integer
            Dim LoadChannels As Short

            If My.Computer.FileSystem.DirectoryExists(DataStoreRoot + "\PTest Signals\") = False Then
                My.Computer.FileSystem.CreateDirectory(DataStoreRoot + "\PTest Signals\")
            End If

            ' If a signal file is missing, its array stays one element of 0 and its sample count
            ' stays 0. That channel then plays silence.
            If (My.Computer.FileSystem.FileExists(DataStoreRoot + "\PTest Signals\" + PT.SignalName(PT.Block(chn)))) = True Then
                'Exists
                LoadArrayFromWaveFile(SetLeftSamples, LoadChannels, SetLft, DataStoreRoot + "\PTest Signals\" + PT.SignalName(PT.Block(chn)))
            End If

            If (My.Computer.FileSystem.FileExists(DataStoreRoot + "\PTest Signals\" + PT.SignalName(PT.Block(chn + 1)))) = True Then
                LoadArrayFromWaveFile(SetRightSamples, LoadChannels, SetRt, DataStoreRoot + "\PTest Signals\" + PT.SignalName(PT.Block(chn + 1)))
            End If

            Dim ML, SR As Boolean
            ' Any signal name containing "MT" anywhere, in either case position as given, switches
            ' on the power-of-two sizing below.
            If InStr(PT.SignalName(PT.Block(chn)), "MT") <> 0 Then ML = True
            If InStr(PT.SignalName(PT.Block(chn + 1)), "MT") <> 0 Then SR = True

            'check power of 2 for FFT data later
            'figure out total points to use
            Dim TotPoints As Integer = SetLeftSamples
            ' TotPoints starts as the longer of the two signals. The shorter one is repeated to
            ' fill it.
            If SetLeftSamples <= SetRightSamples Then TotPoints = SetRightSamples
            ' When lengths differ and either side is an MT signal, TotPoints becomes 2 to the
            ' log2 of the longer length rounded up, so 50000 samples gives 65536 and 40000 also
            ' gives 65536, which never cuts the longer signal short.
            If SetLeftSamples <> SetRightSamples And (ML Or SR) Then
                If SetLeftSamples < SetRightSamples Then
                    If CInt(Math.Log(SetRightSamples) / Math.Log(2)) <> Math.Log(SetRightSamples) / Math.Log(2) Then
                        TotPoints = 2 ^ Math.Ceiling(Math.Log(SetRightSamples) / Math.Log(2))
                    End If
                Else
                    If CInt(Math.Log(SetLeftSamples) / Math.Log(2)) <> Math.Log(SetLeftSamples) / Math.Log(2) Then
                        TotPoints = 2 ^ Math.Ceiling(Math.Log(SetLeftSamples) / Math.Log(2))
                    End If
                End If
            End If

            ' Interleaved left/right samples. There are TotPoints * 2 + 1 elements, so one spare
            ' is left at the end.
            Dim SetBoth(TotPoints * 2) As Short

            ' Stops Mod by zero in the loop when a file was missing. The single zero sample then
            ' repeats.
            If SetRightSamples = 0 Then SetRightSamples = 1
            If SetLeftSamples = 0 Then SetLeftSamples = 1

            Dim counter As Integer
            ' Each start point advances by its own length every time that signal ends, so the
            ' index wraps to 0. With a 3-sample left signal and TotPoints 8, the left indices run
            ' 0,1,2,0,1,2,0,1.
            For counter = 0 To TotPoints - 1
                SetBoth(2 * counter) = SetLft((counter - MLstartpnt))
                SetBoth((2 * counter) + 1) = SetRt((counter - MRStartPnt))
                If (((counter + 1) Mod SetLeftSamples) = 0) Then MLstartpnt = MLstartpnt + SetLeftSamples
                If (((counter + 1) Mod SetRightSamples) = 0) Then MRStartPnt = MRStartPnt + SetRightSamples

            Next

            Dim FileCTF As String = DataStoreRoot + "\PTest Signals\Ch" + Str(chn + 1) + "_" + Str(chn + 2) + ".wav"

            PTBlock.Text = HeaderLabel + ". (Saving Wave File Ch" + Str(chn + 1) + "_" + Str(chn + 2) + ".wav)"
            ' The pair file is written before any pilot tone, so a pilot-tone error still leaves
            ' the pair file on disk.
            WriteWaveFile(TotPoints, 2, SetBoth, FileCTF)

            PTBlock.Text = "LifeTest - Block Setup"

            ' chn is the left channel of the pair here, so the pilot steps below use that channel
            ' and the next one.

            'Add pilot tone here

            If PT.Block(chn) < maxchannels Then
                ' Only blocks below maxchannels are checked, since PT2 is indexed by block number.
                If PT2.CheckImpWithPilotTone(PT.Block(chn)) = True Then
                    Dim SetPTFile As String = DataStoreRoot + "\PTest Signals\Ch" + Str(chn + 1) + "_PT.wav"
                    Dim PTFreq, SamplesPerPeriod As Single
                    PTFreq = PT2.PilotToneFreq(PT.Block(chn))
                    ' The sine argument below runs to 20π over the buffer, so the file holds
                    ' exactly 10 cycles of 44100 / PTFreq frames each. For PTFreq 20 that is 22050
                    ' frames, with 2205 frames per cycle.
                    SamplesPerPeriod = 441000 / PTFreq
                    ' SamplesPerPeriod is a Single, so the bound is rounded when converted for the
                    ' array size.
                    Dim SetPT(SamplesPerPeriod * 2 + 1) As Short
                    ' Amplitude is 1.414 times the pilot voltage, times the dB gain as a linear
                    ' factor, times 32766. For 0.5 V at 0 dB that is about 23166. A result above
                    ' 32767 overflows on the Short assignment and ends in the Catch.
                    Dim PTamp As Single
                    'May have to add capability of adding db if low level and multiple channels multiplexed
                    PTamp = 1.414 * PT2.PilotToneVoltage(PT.Block(chn)) * 10 ^ (PTAmp1VLeveldB(chn) / 20) * 32766
                    Dim i As Integer
                    ' Left uses the even slots of each frame and right the odd slots. The other
                    ' slot is held at 0, so the tone plays on one side only.
                    If chn Mod 2 = 0 Then
                        For i = 1 To 2 * SamplesPerPeriod Step 2
                            SetPT(i) = 0
                            SetPT(i - 1) = PTamp * Math.Sin(i / SamplesPerPeriod * Math.PI * (20 / 2))
                        Next
                    Else
                        For i = 1 To 2 * SamplesPerPeriod Step 2
                            SetPT(i - 1) = 0
                            SetPT(i) = PTamp * Math.Sin(i / SamplesPerPeriod * Math.PI * (20 / 2))
                        Next
                    End If

                    ' The frame count passed is the Single SamplesPerPeriod, not the array length.
                    WriteWaveFile(SamplesPerPeriod, 2, SetPT, SetPTFile)
                    PilotWaveFile(chn) = SetPTFile
                End If
            End If

            If PT.Block(chn + 1) < maxchannels Then
                If PT2.CheckImpWithPilotTone(PT.Block(chn + 1)) = True Then
                    Dim SetPTFile As String = DataStoreRoot + "\PTest Signals\Ch" + Str(chn + 2) + "_PT.wav"
                    Dim PTFreq, SamplesPerPeriod As Single
                    PTFreq = PT2.PilotToneFreq(PT.Block(chn + 1))
                    SamplesPerPeriod = 441000 / PTFreq
                    Dim SetPT(CInt(SamplesPerPeriod * 2)) As Short
                    Dim PTamp As Single
                    ' This side uses the same dB formula as above, with this channel's own values.
                    PTamp = 1.414 * PT2.PilotToneVoltage(PT.Block(chn + 1)) * 10 ^ (PTAmp1VLeveldB(chn + 1) / 20) * 32766
                    Dim i As Integer
                    ' This loop starts at 0, so the sine argument uses even indices. The first
                    ' frame starts at sin(0).
                    For i = 0 To 2 * SamplesPerPeriod - 1 Step 2
                        SetPT(i) = 0
                        SetPT(i + 1) = PTamp * Math.Sin(i / SamplesPerPeriod * Math.PI * (20 / 2))
                    Next
                    WriteWaveFile(SamplesPerPeriod, 2, SetPT, SetPTFile)
                    PilotWaveFile(chn + 1) = SetPTFile
                End If
            End If

            ' The play list holds the source signal names, not the generated pair file. It is
            ' indexed by channel.
            PTPlayList(0 + chn) = PT.SignalName(PT.Block(chn))
            PTPlayList(1 + chn) = PT.SignalName(PT.Block(chn + 1))

            ' A device value of 99 skips the assignment, so no play device gets the new pair file.
            If Play_Rec.ADev.PlayDeviceForChannel(chn) <> 99 Then Play_Rec.ADev.WaveFiles(Play_Rec.ADev.PlayDeviceForChannel(chn)) = FileCTF

            ' The flag cleared is the one for the block selected in the block combo box. That may
            ' not be the block of chn.
            SignalChange(PT.Block(PTBlock.cmbBlockName.SelectedIndex)) = False

        Catch

            ' The message reads PT.Block(chn) and PT.SignalName again. An out-of-range chn would
            ' throw again here.
            PTMainForm.Text = "Error in MakeSignals = " + ErrorToString() + " Check signal file " + Trim(PT.SignalName(PT.Block(chn))) + " and power and impedance values."
            LogError("Error MakeSignals Error = " + ErrorToString(), True, chn + 1, PT.Block(chn))
            ' FileClose with no arguments closes every file opened with FileOpen, not just ones
            ' opened by this routine.
            FileClose()

        End Try

        ' Runs after both success and failure, replacing the error text set in the Catch.
        PTBlock.Text = "LifeTest - Block Setup"
        PTMainForm.Text = "LifeTest"


    End Sub


    Structure AxInfo2

        'Axis Info
        Dim XUnits(,) As String 'units
        Dim YUnits(,) As String
        Dim XLabel(,) As String  'Axis label
        Dim YLabel(,) As String
        Dim YAutoScale(,) As Boolean
        Dim XAutoScale(,) As Boolean 'Auto Scale on Axis
        Dim XUM(,) As Single 'X axis unit multiplier
        Dim XMax(,) As Single 'Scale
        Dim XMin(,) As Single 'Scale
        Dim XMaxTime(,) As Single 'Scale
        Dim XMinTime(,) As Single 'Scale
        Dim XLastMaxFreq(,) As Single
        Dim XLastMinFreq(,) As Single
        Dim XLastMaxTime(,) As Single
        Dim XLastMinTime(,) As Single
        Dim YMax(,) As Single
        Dim YMin(,) As Single
        Dim CurveColor(,,) As Color    'curve colors
        Dim NMeas(,) As Short 'num measurements x and y in axis
        Dim XLog(,) As Boolean
        Dim YVisible(,) As Boolean
        Dim X1Visible() As Boolean

        'Controls of subsequently plotted signals
        Dim ShowUpperLimits(,) As Boolean
        Dim ShowLowerLimits(,) As Boolean ' For actual points
        Dim Highlight(,,) As Boolean


    End Structure

    ''' <summary>
    ''' Sets default labels, visibility and scales for graph GN. The AX parameter hides the module
    ''' constant AX, so only YMin, YMax and XLog use the axis passed in.
    ''' </summary>
    Sub InitializeGSU(ByVal GN As Short, ByVal AX As Short)

        Dim MaxTraceFFTAddr As Short = 10000

        GSU.YVisible(GN, 0) = True

        GSU.YVisible(GN, 1) = False
        GSU.YVisible(GN, 2) = False
        GSU.YVisible(GN, 3) = False
        GSU.X1Visible(GN) = False
        GSU.YAutoScale(GN, 0) = False
        GSU.YAutoScale(GN, 1) = False

        GSU.Highlight(GN, 0, 0) = False
        GSU.Highlight(GN, 0, 1) = False
        GSU.Highlight(GN, 0, 0) = False
        GSU.Highlight(GN, 0, 0) = False
        GSU.XAutoScale(GN, 0) = False

        GSU.XLabel(GN, 0) = "Time [minutes]"
        GSU.XLabel(GN, 1) = "Frequency [Hz]"

        ' Only the first Y label keeps a value already set. The other labels are always
        ' overwritten.
        If GSU.YLabel(GN, 0) = "" Then GSU.YLabel(GN, 0) = "I[Amps]"
        GSU.YLabel(GN, 1) = "F0[Hz]"
        GSU.YLabel(GN, 2) = "SPL[dB]"
        GSU.YLabel(GN, 3) = "Power[W]"

        GSU.XMin(GN, 0) = 0
        GSU.XMax(GN, 0) = 100

        ' Axis 1 is labelled as frequency in Hz, so these limits apply to that axis.
        GSU.XMin(GN, 1) = 100000
        GSU.XMax(GN, 1) = 600000

        GSU.YMin(GN, AX) = 0
        GSU.YMax(GN, AX) = 100

        GSU.XLog(GN, AX) = False

    End Sub

    ''' <summary>
    ''' Resizes the shared data arrays to maxchannels channels and two points each.
    ''' </summary>
    Sub InitializeData(ByVal GN As Short, ByVal AX As Short, ByVal CN As Short)
        Dim MaxTraceAddr As Integer = 1

        ' ReDim without Preserve, so every call discards all existing curve data. The first index
        ' covers 0 to 2 and the last 0 to 1.
        ReDim XData(2, maxchannels - 1, MaxTraceAddr)
        ReDim YData(2, maxchannels - 1, MaxTraceAddr)
        ReDim VData(maxchannels - 1, MaxTraceAddr)
    End Sub

    ''' <summary>
    ''' Appends ss to Debug.txt under DataStoreRoot when WriteDebugInfo is on. Loading = True starts
    ''' a new file instead.
    ''' </summary>
    Sub WriteDBugFile(ByVal ss As String, ByVal Loading As Boolean)

        Try
            ' Returns before touching the file, so no file is created while debugging is off.
            If WriteDebugInfo = False Then Exit Sub

            ' OpenMode.Output truncates the file, so only a call with Loading = True clears
            ' earlier entries.
            If (Loading = True) Then
                ' File number 17 is fixed. Any other FileOpen using 17 at the same time makes this
                ' fail into the Catch.
                FileOpen(17, DataStoreRoot + "\Debug.txt", OpenMode.Output)
            Else
                FileOpen(17, DataStoreRoot + "\Debug.txt", OpenMode.Append)
            End If

            ' WriteLine writes the string inside quotes. The file is closed after every line, so
            ' it is never held open between calls.
            WriteLine(17, ss)
            FileClose(17)


        Catch
            ' Any failure shows a blocking message box, one per call, while debugging stays on.
            MsgBox("Cannot write to Debug File.  Make sure it's not open in another application")
        End Try

    End Sub

    Sub main()
        PTMainForm.Show()
    End Sub

End Module
