' Sets up the main form's shared state for a multi-channel test run in one routine, InitGlobals.
' It resizes every per-channel array in the form, the LongFileInfo record and the PT and PT2
' settings records. It loads the EQ tables, builds the graph structures on the first call only,
' and writes the graph axis values into the plot text boxes. It then creates the backup folder and
' times file if they are absent, turns the two view parameters into Y-axis labels, and finally
' loads the SSP window and plots. Each ReDim here is without Preserve, so anything these arrays
' held before the call is lost.
#Region " Imports "

Imports System.Math
Imports System.Threading.Thread
Imports System.Timers
Imports System.Data.OleDb
Imports System.IO
Imports Microsoft.VisualBasic.FileSystem

Imports Exocortex.DSP


Imports LifeTest.ViewTabDocuments
Imports System.Drawing.Printing

#End Region

Partial Class PTMainForm
    Inherits System.Windows.Forms.Form

    Public Sub InitGlobals()
        Dim i As Short

        Try

            HeaderLabel = "LifeTest"

            ' The caption is the fixed header text with KTString appended straight after it, with
            ' no separator added.
            Me.Text = HeaderLabel & KTString

            AxisInfo.SampRate = SRate.SR44100
            ' The "/" operator gives a Double, which ReDim converts to an integer bound. With an
            ' even maxchannels of 24 the bound is 11, giving 12 relay entries, one per pair of
            ' channels.
            ReDim RelayState(maxchannels / 2 - 1)
            ' Unlike the per-channel arrays below it, which have an upper bound of maxchannels -
            ' 1, this one has an upper bound of maxchannels, so it holds one extra entry.
            ReDim SensorValues(maxchannels)
            ReDim MeasCounter(maxchannels - 1)

            ReDim NumMeasReached(maxchannels - 1)

            _Label6_0.Text = "Highlight Channel #"


            ' Each index in a group of eight is written twice, once from each half of the group.
            ' The later write wins. For example, i = 0 sets mask 4 to 1, and then i = 4 sets mask
            ' 4 to 0 and mask 0 back to 1. The final result is 1 at indices 0-3, 8-11 and 16-19,
            ' and 0 at 4-7, 12-15 and 20-23. RelayMask must therefore hold at least 24 entries.
            For i = 0 To 23
                If Floor((i Mod 8) / 4) = 0 Then
                    RelayMask(i) = 0
                    RelayMask(i + 4) = 1
                Else
                    RelayMask(i) = 0
                    RelayMask(i - 4) = 1
                End If
            Next i

            With LongFileInfo

                .MaxShortFileLength = 20
                ReDim .WB(maxchannels - 1)
                ReDim .CB(maxchannels - 1)
                ReDim .TestSignalIsLong(maxchannels - 1)
                ReDim .LowSampleNextUpdate(maxchannels - 1)
                ReDim .HighSampleNextUpdate(maxchannels - 1)
                ReDim .SampNumbToStartWithForNextWaveChunk(maxchannels - 1)
                ' The chunk size is the numeric value of SRate.SR44100 times 30. If that value is
                ' 44100, a chunk is 1,323,000 samples.
                .SamplesPerWriteChunk = CLng(CDbl(SRate.SR44100) * 30#)


            End With

            ' SBuff gets an upper bound of four times the chunk size and PlayBufSim gets eighteen
            ' times. With 1,323,000 samples per chunk the larger bound is 23,814,000, which fits
            ' in an Integer. A chunk large enough to overflow CInt would raise an exception, which
            ' the Catch below logs, and the remaining setup would not run.
            ReDim SBuff(CInt(LongFileInfo.SamplesPerWriteChunk * 2 * 2))
            ReDim PlayBufSim(CInt(LongFileInfo.SamplesPerWriteChunk * 2 * 3 * 3))

            ReDim CurrentWaveFilePlayPosition(maxchannels - 1)

            ' The value -1 lies outside every zero-based block index.
            MainScreenSelectedBlockIndex = -1

            ' A Static local keeps its value across calls on this form instance. It is cleared
            ' only after SetGraphBoundaries succeeds. If an exception is raised between the first
            ' check and that point, the next call builds the graph arrays again.
            Static FirstTime As Boolean = True

            GN = 0
            Dim startpoint As Short = 0
            Dim stoppoint As Short = 0
            ' This value is passed to PlotData at the end as its third argument. The start point
            ' is zero, so the plot spans indices 0 to maxchannels - 1.
            Dim startgraph As Short = maxchannels - 1

            'read in the EQ tables

            LoadEQTables()
            ' The tables are written out only after LoadEQTables has filled them, so the output
            ' shows what was just loaded.
            WriteEQTablesForTroubleShooting()

            ' The graph arrays are dimensioned before InitializeGSU fills GSU for graph GN. Both
            ' steps run only on the first call.
            If FirstTime Then
                DimGraphArrays()
                InitializeGSU(GN, startpoint)
            End If

            ' The ReportingAddresses array is two-dimensional: an index from 0 to maxchannels by a
            ' column from 0 to 100.
            ReDim ReportingAddresses(maxchannels, 100)

            InitializeData(0, 0, Nothing)

            If FirstTime Then
                SetGraphBoundaries(Me.GN)
                FirstTime = False
            End If

            ReadGraphSettings(0)

            ReadingSettings = True

            ' The range box shows XMax minus XMin of axis 0 on graph 0. For example, XMax 100 and
            ' XMin 20 give 80. The flag is raised around these two writes and lowered immediately
            ' afterwards.
            PTPlotXMax.Text = GSU.XMax(0, 0).ToString
            PTPlotRange.Text = (GSU.XMax(0, 0) - GSU.XMin(0, 0)).ToString

            ReadingSettings = False

            ResetChannel = -99

            Dim NC As Short
            ' Every channel's last time point starts at 1, not 0.
            For NC = 0 To maxchannels - 1
                LastTimePoint(NC) = 1
            Next

            PT.ViewBlock = 100
            Me.txtGraphLabel.Visible = False


            ' From here on, the PT arrays use an upper bound of maxchannels + 1, which gives
            ' maxchannels + 2 slots. The later PT2 arrays stop at maxchannels - 1.
            ReDim PT.MeasureVCTemp(maxchannels + 1)
            ReDim PT.VCWireTempCoef(maxchannels + 1)
            ReDim PT.VCWireType(maxchannels + 1)
            ReDim PT.VCR0_Old(maxchannels + 1)
            ReDim PT.VCRO_FirstReReading(maxchannels + 1)
            ReDim PT.VCRO_FirstRefImpReading(maxchannels + 1)
            ReDim PT.VCR0(maxchannels + 1)
            ReDim PT.VCT0(maxchannels + 1)
            ReDim PT.futureShort(maxchannels + 1)
            ReDim PT.RefImpAvgs(maxchannels + 1)
            ReDim PT.FutureBool(maxchannels + 1)
            ReDim PT.FutureSingle(maxchannels + 1)
            ReDim PT.NomRes(maxchannels + 1)
            ReDim ResetMeas(maxchannels + 1)

            'Main channel Screen array

            ReDim PT.BlockStatus(maxchannels + 1), _
                  PT.RecSamples(maxchannels + 1), _
                  PT.ChannelState(maxchannels + 1), _
                  PT.UseCurrMon(maxchannels + 1), _
                  PT.AutoAdjCurrMon(maxchannels + 1), _
                  PT.CheckMinMaxCurrentReading(maxchannels + 1), _
                  PT.Block(maxchannels + 1), _
                  PT.ChStatus(maxchannels + 1), _
                  PT.Comment(maxchannels + 1), _
                  PT.NomImp(maxchannels + 1), _
                  PT.BlkLowCurrentLimit(maxchannels + 1), _
                  PT.BlkHighCurrentLimit(maxchannels + 1), _
                  PT.LowCurrentLimit(maxchannels + 1), _
                  PT.HighCurrentLimit(maxchannels + 1), _
                  PT.SignalName(maxchannels + 1), _
                  PT.View(maxchannels + 1), _
                  PT.BlkVoltage(maxchannels + 1), _
                  PT.Block(maxchannels + 1), _
                  PT.BlockName(maxchannels + 1), _
                  PT.Config(maxchannels + 1), _
                  PT.TotTestTime(maxchannels + 1), _
                  PT.TestStartTime(maxchannels + 1), _
                  PT.TimerPointNum(maxchannels + 1), _
                  PT.TestLastTime(maxchannels + 1), _
                  PT.TotPauseTime(maxchannels + 1), _
                  PT.BlockMaxTimerPoint(maxchannels + 1), _
                  PT.BlockStartTime(maxchannels + 1), _
                  PT.NextWriteAddress(maxchannels + 1)

            ' PT.Comment and PT.BlockName were already sized in the statement above. They are
            ' sized again here with the same bound, so they end up as fresh empty arrays either
            ' way.
            ReDim PT.LogName(maxchannels + 1), PT.Comment(maxchannels + 1), PT.MinFFTBin(maxchannels + 1), PT.MaxFFTBin(maxchannels + 1), _
                    PT.MinFsaSearchBin(maxchannels + 1), PT.FullSSPModel(maxchannels + 1), PT.MaxFsaSearchBin(maxchannels + 1), PT.MinImpSearchBin(maxchannels + 1), PT.MaxImpSearchBin(maxchannels + 1), _
                    PT.BlockName(maxchannels + 1), PT.CustName(maxchannels + 1), PT.Spec(maxchannels + 1), PT.EngName(maxchannels + 1), PT.StartDate(maxchannels + 1), PT.Project(maxchannels + 1), PT.PartNum(maxchannels + 1), PT.EMailAddress(maxchannels + 1)

            ReDim PT.TBCycles(maxchannels + 1)
            ReDim PT.TBFreq(maxchannels + 1)
            ReDim PT.TBBurstSamples(maxchannels + 1)
            ReDim PT.FinalPwr(maxchannels + 1)
            ReDim PT.DutyOff(maxchannels + 1)
            ReDim PT.DutyOn(maxchannels + 1)
            ReDim PT.PwrStep(maxchannels + 1)
            ReDim PT.StepDur(maxchannels + 1)
            ReDim PT.NextAvgTime(maxchannels + 1)
            ReDim PT.LastDataRedTime(maxchannels + 1)
            ReDim PT.SSPLastDataRedTime(maxchannels + 1)
            ReDim PT.SmoothAfterMins(maxchannels + 1)
            ReDim PT.SmoothEveryMins(maxchannels + 1)
            ReDim PT.DontSmoothEnd(maxchannels + 1)
            ReDim PT.ReduceToPeak(maxchannels + 1)
            ReDim PT.TBPeakV(maxchannels + 1)
            ReDim PT.TotSamples(maxchannels + 1)
            ReDim PT.DutyCycleOn(maxchannels + 1)
            ReDim PT.InitPower(maxchannels + 1)
            ReDim PT.CurrentVolumeLevel(maxchannels + 1)
            ReDim PT.SpkrID(maxchannels + 1)
            ReDim PT.THSensorID(maxchannels + 1)
            ' A later ReDim replaces this matrix with bounds of maxchannels - 1 in both
            ' dimensions. PT.THSensorID is likewise replaced by a smaller array further down, so
            ' the later bounds are the ones that remain.
            ReDim PT.TrackThisSensorWithThisChannel(maxchannels + 1, maxchannels + 1)
            ReDim PT.NextDutyOnChangeInMinutes(maxchannels + 1)
            ReDim PT.NextDutyOffChangeInMinutes(maxchannels + 1)
            ReDim PT.NextPowerLevelChangeInMinutes(maxchannels + 1)
            ReDim PT.SyncPwrRampAndDutyOn(maxchannels + 1)
            ReDim PT.UsePwrRamp(maxchannels + 1)
            ReDim PT.UseDataSmooth(maxchannels + 1)
            ReDim PT.UseDutyCycle(maxchannels + 1)
            ReDim PT.PwrStepUnits(maxchannels + 1)
            ReDim PT.CurrentPowerLevel(maxchannels + 1)
            ReDim PT.FollowDutyCycle(maxchannels + 1)
            ReDim PT.BlkCrestFactorDB(maxchannels + 1)
            ReDim PT.MTSigCol(maxchannels + 1)
            ReDim PT.TimeUnitsMult(maxchannels + 1)
            ReDim PT.PowerUnits(maxchannels + 1)
            ReDim PT.SavePowerProfile(maxchannels + 1)
            ReDim PT.TestTimeUnits(maxchannels + 1)
            ReDim PT.StartYear(maxchannels + 1)
            ReDim PT.MinAmpsPeriod(maxchannels + 1)
            ReDim PT.MinMaxAmpsLimit(maxchannels + 1)
            ReDim PT.LogVoltage(maxchannels + 1)
            ReDim PT.ZMinFreq(maxchannels + 1)
            ReDim PT.fs(maxchannels + 1)
            ReDim PT.ZMax(maxchannels + 1)
            ReDim PT.ZMin(maxchannels + 1)
            ReDim PT.Re(maxchannels + 1)
            ReDim PT.Le(maxchannels + 1)
            ReDim PT.Leb(maxchannels + 1)
            ReDim PT.Ke(maxchannels + 1)
            ReDim PT.CMes(maxchannels + 1)
            ReDim PT.LCes(maxchannels + 1)
            ReDim PT.Res(maxchannels + 1)

            ReDim PT.rcu(maxchannels + 1)
            ReDim PT.rs(maxchannels + 1)

            ReDim PT.qes(maxchannels + 1)
            ReDim PT.qms(maxchannels + 1)
            ReDim PT.qts(maxchannels + 1)
            ReDim PT.MTFHigh(maxchannels + 1)
            ReDim PT.MTFLow(maxchannels + 1)
            ReDim PT.MTRecLength(maxchannels + 1)
            ReDim PT.SSPInitialRate(maxchannels + 1)
            ReDim PT.SSPVoltage(maxchannels + 1)
            ReDim PT.MTSpac(maxchannels + 1)
            ReDim PT.UseSSPMon(maxchannels + 1)
            ReDim PT.SSPTimerElapsed(maxchannels + 1)
            ReDim PT.DutyTimerElapsed(maxchannels + 1)
            ReDim PT.PowerRampTimerElapsed(maxchannels + 1)
            ReDim PT.NextSSPMeasTime(maxchannels + 1)
            ReDim PT.MaxBlockSSPMeasNum(maxchannels + 1)
            ReDim PT.SSPPntNumber(maxchannels + 1)
            ReDim PT.CheckMinMaxCurrentReading(maxchannels + 1)
            ReDim PT.ZL(maxchannels + 1)
            ' MaxSSPs is an upper bound, not a count. Indices 0 to 18 give the 19 label slots
            ' filled below and 19 parameter slots per channel in SSPs. Each of those slots has two
            ' entries in the last dimension.
            PT.MaxSSPs = 18

            ReDim PT.SSPs(maxchannels - 1, PT.MaxSSPs, 1)

            ReDim PT.SSPLabels(PT.MaxSSPs)
            ReDim PT.SSPLabelUnits(PT.MaxSSPs)

            ReDim PT.Voltage(maxchannels + 1)
            ReDim PT.MTCF(maxchannels + 1)
            ReDim PT.CrestFactorDB(maxchannels + 1)
            ReDim PT.CurrentAdjustMins(maxchannels + 1)
            ReDim PT.NextCurrentLimitAdustTime(maxchannels + 1)
            ReDim PT.RemoteReportPeriod(maxchannels + 1)
            ReDim PT.EmailNotifyPeriod(maxchannels + 1)
            ReDim PT.EmailOnFailure(maxchannels + 1)
            ReDim PT.PercentOverCurrentAdjust(maxchannels + 1)
            ReDim PT.MeasVoltage(maxchannels + 1)
            ReDim PT.VCTempMon(maxchannels + 1)
            ReDim PT.THSensorPntNum(maxchannels + 1)
            ' The sensor data array has bounds of maxchannels in its first two dimensions and 1 in
            ' its third, which gives two entries per sensor and channel pair.
            ReDim PT.THSensorData(maxchannels, maxchannels, 1)
            ReDim PT.TrackThisSensorWithThisChannel(maxchannels - 1, maxchannels - 1)
            ReDim PT.THSensorID(maxchannels - 1)
            ReDim PT.SensorCalVal(maxchannels - 1)
            ReDim PT.SensorCalVal2(maxchannels - 1)
            ReDim PT.SensorType(maxchannels - 1)
            ReDim PT.SensorActive(maxchannels - 1)
            ReDim PT.MaxVC(maxchannels - 1)
            ReDim PT.UseVoltageCorrection(maxchannels - 1)
            ReDim PT.ShutDownIfMaxVCExceeded(maxchannels - 1)
            ReDim PT.VCTimeConstant(maxchannels - 1)
            ReDim PT.VoltageCorrectionInDB(maxchannels - 1)

            ' Index 0 of the SSP label table is the time axis in minutes. Indices 1 to 18 name the
            ' measured parameters. The ViewParameter checks below read this table at position
            ' value - 1.
            PT.SSPLabels(0) = "Time"
            PT.SSPLabelUnits(0) = "min"

            PT.SSPLabels(1) = "fs"
            PT.SSPLabelUnits(1) = "Hz"

            PT.SSPLabels(2) = "Re"
            PT.SSPLabelUnits(2) = "Ohms"

            PT.SSPLabels(3) = "ZMin"
            PT.SSPLabelUnits(3) = "Ohms"

            PT.SSPLabels(4) = "Zmax"
            PT.SSPLabelUnits(4) = "Ohms"

            PT.SSPLabels(5) = "ZL"
            PT.SSPLabelUnits(5) = "Ohms"

            PT.SSPLabels(6) = "res"
            PT.SSPLabelUnits(6) = "BL^2/Ohms"

            PT.SSPLabels(7) = "Qts"
            PT.SSPLabelUnits(7) = ""

            PT.SSPLabels(8) = "Qms"
            PT.SSPLabelUnits(8) = ""

            PT.SSPLabels(9) = "Qes"
            PT.SSPLabelUnits(9) = ""

            PT.SSPLabels(10) = "Le"
            PT.SSPLabelUnits(10) = "mH"

            PT.SSPLabels(11) = "Leb"
            PT.SSPLabelUnits(11) = "mH"

            PT.SSPLabels(12) = "Ke"
            PT.SSPLabelUnits(12) = "msH"

            PT.SSPLabels(13) = "rcu"
            PT.SSPLabelUnits(13) = "Ohms"

            PT.SSPLabels(14) = "rs"
            PT.SSPLabelUnits(14) = "Ohms*BL^2"

            PT.SSPLabels(15) = "Cmes"
            PT.SSPLabelUnits(15) = "g/BL^2"

            PT.SSPLabels(16) = "Lces"
            PT.SSPLabelUnits(16) = "mm/N*BL^2"

            PT.SSPLabels(17) = "Kms"
            PT.SSPLabelUnits(17) = "N/mm"

            PT.SSPLabels(18) = "Bl"
            PT.SSPLabelUnits(18) = "N/A"


            ' The PT2 arrays are sized exactly one slot per channel, from 0 to maxchannels - 1.
            ReDim PT2.SSPFinalRate(maxchannels - 1)
            ReDim PT2.SSPInitialRateUntil(maxchannels - 1)
            ReDim PT2.SSPSpacingMult(maxchannels - 1)
            ReDim PT2.MTHiResFHigh(maxchannels - 1)
            ReDim PT2.MTHiResFLow(maxchannels - 1)
            ReDim PT2.PilotTonePtNum(maxchannels - 1)
            ReDim PT2.Integer2(maxchannels - 1)
            ReDim PT2.Integer3(maxchannels - 1)
            ReDim PT2.Integer4(maxchannels - 1)
            ReDim PT2.Integer5(maxchannels - 1)
            ReDim PT2.Integer6(maxchannels - 1)
            ReDim PT2.Integer7(maxchannels - 1)
            ReDim PT2.Integer8(maxchannels - 1)
            ReDim PT2.Integer9(maxchannels - 1)
            ReDim PT2.Integer10(maxchannels - 1)
            ReDim PT2.NumSignalsInList(maxchannels - 1)
            ReDim PT2.Short2(maxchannels - 1)
            ReDim PT2.Short3(maxchannels - 1)
            ReDim PT2.Short4(maxchannels - 1)
            ReDim PT2.Short5(maxchannels - 1)
            ReDim PT2.Short6(maxchannels - 1)
            ReDim PT2.Short7(maxchannels - 1)
            ReDim PT2.Short8(maxchannels - 1)
            ReDim PT2.Short9(maxchannels - 1)
            ReDim PT2.Short10(maxchannels - 1)
            ReDim PT2.NomF0(maxchannels - 1)
            ReDim PT2.Sd(maxchannels - 1)
            ReDim PT2.Mms(maxchannels - 1)
            ReDim PT2.PilotToneFreq(maxchannels - 1)
            ReDim PT2.PilotToneVoltage(maxchannels - 1)
            ReDim PT2.PilotTonePeriod(maxchannels - 1)
            ReDim PT2.PilotToneNextMeasTimeInMinutes(maxchannels - 1)
            ReDim PT2.Single8(maxchannels - 1)
            ReDim PT2.Single9(maxchannels - 1)
            ReDim PT2.Single10(maxchannels - 1)
            ReDim PT2.CheckImpWithPilotTone(maxchannels - 1)
            ReDim PT2.UseSignalList(maxchannels - 1)
            ReDim PT2.Boolean3(maxchannels - 1)
            ReDim PT2.Boolean4(maxchannels - 1)
            ReDim PT2.Boolean5(maxchannels - 1)
            ReDim PT2.Boolean6(maxchannels - 1)
            ReDim PT2.Boolean7(maxchannels - 1)
            ReDim PT2.Boolean8(maxchannels - 1)
            ReDim PT2.Boolean9(maxchannels - 1)
            ReDim PT2.Boolean10(maxchannels - 1)

            ReDim PToneImp(maxchannels - 1, 1, 1)


            ' Each of the 24 per-channel sensor buffers starts with a single column. Its first
            ' dimension runs from 0 to maxchannels.
            ReDim THSensorDataChn0(maxchannels, 0)
            ReDim THSensorDataChn1(maxchannels, 0)
            ReDim THSensorDataChn2(maxchannels, 0)
            ReDim THSensorDataChn3(maxchannels, 0)
            ReDim THSensorDataChn4(maxchannels, 0)
            ReDim THSensorDataChn5(maxchannels, 0)
            ReDim THSensorDataChn6(maxchannels, 0)
            ReDim THSensorDataChn7(maxchannels, 0)
            ReDim THSensorDataChn8(maxchannels, 0)
            ReDim THSensorDataChn9(maxchannels, 0)
            ReDim THSensorDataChn10(maxchannels, 0)
            ReDim THSensorDataChn11(maxchannels, 0)
            ReDim THSensorDataChn12(maxchannels, 0)
            ReDim THSensorDataChn13(maxchannels, 0)
            ReDim THSensorDataChn14(maxchannels, 0)
            ReDim THSensorDataChn15(maxchannels, 0)
            ReDim THSensorDataChn16(maxchannels, 0)
            ReDim THSensorDataChn17(maxchannels, 0)
            ReDim THSensorDataChn18(maxchannels, 0)
            ReDim THSensorDataChn19(maxchannels, 0)
            ReDim THSensorDataChn20(maxchannels, 0)
            ReDim THSensorDataChn21(maxchannels, 0)
            ReDim THSensorDataChn22(maxchannels, 0)
            ReDim THSensorDataChn23(maxchannels, 0)

            ReDim PilotWaveFile(maxchannels)
            ReDim SSPWaveFile(maxchannels)


            ' UBound covers the extra slots beyond the last channel as well, so every entry of
            ' RecSamples, including those spare slots, starts at GlobalRecSamps.
            For i = 0 To CInt(UBound(PT.RecSamples))
                PT.RecSamples(i) = GlobalRecSamps
            Next


            Play_Rec.SetUpAudioDevices()

            ' Set up backup directory if necessary:

            Dim index As Short
            Dim StatusBlockTime As Double
            Dim StatusBlocktimeMS As Double

            ' My.Computer.FileSystem.CreateDirectory also creates any missing parent folders, such
            ' as the PT Logfiles folder under DataStoreRoot.
            If Not My.Computer.FileSystem.DirectoryExists(DataStoreRoot & "\PT Logfiles\Back Up Data") Then
                StatusBlockTime = 0
                StatusBlocktimeMS = 0
                My.Computer.FileSystem.CreateDirectory(DataStoreRoot & "\PT Logfiles\Back Up Data")
            End If

            ' Create binary file to store backup times and
            ' status if it samples:

            If Not My.Computer.FileSystem.FileExists(DataStoreRoot & "\PT Logfiles\Back Up Data\BackUpTimes.bin") Then

                StatusBlocktimeMS = 0
                StatusBlockTime = 0

                ' The file is written only when it is missing, so an existing file keeps its
                ' stored times. Opening it requires file number 5 to be free at this point.
                FileOpen(5, DataStoreRoot & "\PT Logfiles\Back Up Data\BackUpTimes.bin", OpenMode.Binary)

                StatusBlocktimeMS = 0
                StatusBlockTime = 0

                For index = 0 To maxchannels - 1

                    ' Each channel gets two Doubles in the order milliseconds first, then time.
                    ' That is 16 zero bytes per channel, for example 384 bytes when maxchannels is
                    ' 24.
                    FilePut(5, StatusBlocktimeMS)
                    FilePut(5, StatusBlockTime)

                Next index

                FileClose(5)


            End If

            ' 100 to 199 selects temperature, 200 and up selects humidity, and 1 to 99 picks
            ' SSPLabels(value - 1) where that label exists. For example, 3 gives "Re". Zero or
            ' less leaves the label as it is.
            If PT.ViewParameter1 > 99 And PT.ViewParameter1 < 200 Then
                ' TempUnitsInFarenheight only chooses the unit text for the label. It does not
                ' change the values being plotted.
                If TempUnitsInFarenheight Then
                    GSU.YLabel(GN, 1) = "Deg F"
                Else
                    GSU.YLabel(GN, 1) = "Deg C"
                End If

            ElseIf PT.ViewParameter1 > 199 Then

                GSU.YLabel(GN, 1) = "%RH"

            ElseIf PT.ViewParameter1 >= 1 Then

                ' An index past the SSP label table resets the first view parameter to 0 and
                ' leaves its label as it is.
                If UBound(PT.SSPLabels) >= PT.ViewParameter1 - 1 And PT.ViewParameter1 - 1 >= 0 Then
                    GSU.YLabel(GN, 1) = PT.SSPLabels(PT.ViewParameter1 - 1)
                Else
                    PT.ViewParameter1 = 0
                End If
            End If

            ' The second view parameter uses the same mapping as the first, written to Y label 2.
            ' For example, 150 gives a temperature label and 250 gives "%RH". A value of 20 points
            ' past the 19 labels, so it resets to 0. Values between 20 and 99 reset the same way.
            If PT.ViewParameter2 > 99 And PT.ViewParameter2 < 200 Then
                If TempUnitsInFarenheight Then
                    GSU.YLabel(GN, 2) = "Deg F"
                Else
                    GSU.YLabel(GN, 2) = "Deg C"
                End If

            ElseIf PT.ViewParameter2 > 199 Then

                GSU.YLabel(GN, 2) = "%RH"

            ElseIf PT.ViewParameter2 >= 1 Then

                If UBound(PT.SSPLabels) >= PT.ViewParameter2 - 1 And PT.ViewParameter2 - 1 >= 0 Then
                    GSU.YLabel(GN, 2) = PT.SSPLabels(PT.ViewParameter2 - 1)
                Else
                    PT.ViewParameter2 = 0
                End If
            End If

            LoadSSPWindow()

            ' The grid is redrawn only when RefreshGraph was set before this call. The flag is
            ' then cleared whether or not a redraw happened.
            If RefreshGraph Then
                DrawGrid()
            End If

            RefreshGraph = False


            ' The plot covers graph GN from point 0 through maxchannels - 1, using the labels and
            ' axis values set above.
            PlotData(GN, startpoint, startgraph, False)

        Catch ex As Exception
            ' VB.NET sets the Err object on entering a Catch block, so ErrorToString returns the
            ' message of this exception. The error is logged and not rethrown, and every step
            ' after the one that failed is skipped.
            LogError("Error InitGlobals  Error = " & ErrorToString, True, 0, 0)
        End Try
    End Sub
End Class
