Option Strict Off
Option Explicit On

Imports System.IO

Partial Module GlobalsMod

    ''' <summary>
    ''' Reads back the setup file that WriteTestSetupInfo writes through
    ''' WritePTBlockSetup(DataStoreRoot &amp; "\PTBlockSetup.dat", 99, True), that is with the
    ''' channel records and every block: the header, one record per channel, one record per block
    ''' (with its signal list file when the block uses one), then the status of every channel.
    ''' Every FileGet matches a FilePut of the writer in order and type, and the fields the writer
    ''' puts under a revision test are read under the same test on the stored revision. The arrays
    ''' filled here are normally sized by InitGlobals before the start-up calls this; where they are
    ''' not (InitGlobals stops early in a fresh data store), they are sized here with the same
    ''' bounds. A data store without the file has no blocks yet.
    ''' </summary>
    Public Sub ReadTestSetupInfo()
        Dim fname As String
        Dim i, lp, ch As Short
        Dim t As Short
        Dim StoredTestStatus As Short
        Dim file1() As String
        Dim TempStr As String

        fname = DataStoreRoot & "\PTBlockSetup.dat"

        Try
            SizeTestSetupArrays()

            If Not My.Computer.FileSystem.FileExists(fname) Then
                ' Nothing has been set up in this data store yet.
                PT.TotBlocks = 0
            Else
                FileOpen(12, fname, OpenMode.Binary)

                ' Header: block count at byte 1, file revision, test status.
                FileGet(12, PT.TotBlocks, 1)
                FileGet(12, PT.FileRev)
                ' The run state in memory (read from PT_Status.txt at start-up, set by the program
                ' since) is kept, so the stored value is read only to keep the position.
                FileGet(12, StoredTestStatus)

                ' Channel records. Each one starts with its channel index and its block number.
                For lp = 0 To maxchannels - 1
                    FileGet(12, ch)
                    FileGet(12, PT.Block(ch))

                    If PT.FileRev > 0.0! Then
                        FileGet(12, PT.MeasureVCTemp(ch))
                        FileGet(12, PT.VCWireTempCoef(ch))
                        FileGet(12, PT.VCWireType(ch))
                        FileGet(12, PT.VCR0_Old(ch))
                        FileGet(12, PT.VCT0(ch))
                        FileGet(12, PT.RefImpAvgs(ch))
                        FileGet(12, PT2.PilotToneNextMeasTimeInMinutes(ch))
                        FileGet(12, PT.VCR0(ch))
                        FileGet(12, PT.VCRO_FirstReReading(ch))
                        FileGet(12, PT.VCRO_FirstRefImpReading(ch))
                        FileGet(12, PT.FutureSingle(ch))
                        FileGet(12, PT.VCTempMon(ch))
                    End If

                    FileGet(12, PT.TestLastTime(ch))
                    FileGet(12, PT.TotPauseTime(ch))
                    FileGet(12, PT.TestStartTime(ch))
                    ' The log name was written with FilePutObject, so it is read with the object read.
                    FileGetObject(12, LogNameStr.Value)
                    PT.LogName(PT.Block(ch)) = Trim(LogNameStr.Value)
                    FileGet(12, PT.BlockMaxTimerPoint(PT.Block(ch)))
                    FileGet(12, PT.TimerPointNum(ch))
                    FileGet(12, SpkrIDD.Value, , False)
                    PT.SpkrID(ch) = Trim(SpkrIDD.Value)
                    FileGet(12, PT.StartYear(ch))

                    FileGet(12, PT.Voltage(ch))
                    FileGet(12, PT.CrestFactorDB(ch))
                    FileGet(12, PT.LowCurrentLimit(ch))
                    FileGet(12, PT.HighCurrentLimit(ch))
                    FileGet(12, PT.NextCurrentLimitAdustTime(ch))
                    FileGet(12, PT.LastDataRedTime(ch))
                    FileGet(12, PT.SSPLastDataRedTime(ch))
                    FileGet(12, PT.NextDutyOnChangeInMinutes(ch))
                    FileGet(12, PT.NextDutyOffChangeInMinutes(ch))
                    FileGet(12, PT.NextPowerLevelChangeInMinutes(ch))

                    FileGetObject(12, cmt.Value)
                    PT.Comment(ch) = Trim(cmt.Value)
                Next lp

                ' Block records, blocks 0 to TotBlocks - 1.
                For i = 0 To PT.TotBlocks - 1

                    If PT.FileRev > 0.0! Then
                        FileGet(12, PT2.MTHiResFHigh(i))
                        FileGet(12, PT2.MTHiResFLow(i))
                        FileGet(12, PT2.SSPFinalRate(i))
                        FileGet(12, PT2.SSPInitialRateUntil(i))
                        FileGet(12, PT2.SSPSpacingMult(i))
                    End If

                    If PT.FileRev > 1.0! Then
                        FileGet(12, PT2.NomF0(i))
                        FileGet(12, PT2.Mms(i))
                    End If

                    If PT.FileRev > 2.0! Then
                        FileGet(12, PT2.CheckImpWithPilotTone(i))
                        FileGet(12, PT2.PilotToneFreq(i))
                        FileGet(12, PT2.PilotTonePeriod(i))
                        FileGet(12, PT2.PilotToneVoltage(i))

                        FileGet(12, PT2.Single8(i))
                        FileGet(12, PT2.Single9(i))
                        FileGet(12, PT2.Single10(i))

                        FileGet(12, PT2.NumSignalsInList(i))
                        FileGet(12, PT2.Short2(i))
                        FileGet(12, PT2.Short3(i))
                        FileGet(12, PT2.UseSignalList(i))

                        If PT2.UseSignalList(i) Then
                            ' The writer keeps the block's signal list in a text file named after
                            ' the setup file, e.g. "PTBlockSetup_SigList_Block2.dat", one quoted
                            ' name a line.
                            file1 = New String() {fname.Substring(0, fname.LastIndexOf(".")), fname.Substring(fname.LastIndexOf(".") + 1)}
                            TempStr = file1(0) & "_SigList_Block" & i.ToString & "." & file1(1)
                            If My.Computer.FileSystem.FileExists(TempStr) Then
                                FileOpen(13, TempStr, OpenMode.Input)
                                For lp = 0 To PT2.NumSignalsInList(i) - 1
                                    SignalListArray(i, lp) = LineInput(13).Trim(ControlChars.Quote)
                                Next lp
                                FileClose(13)
                            End If
                        End If

                        FileGet(12, PT2.Boolean3(i))
                        FileGet(12, PT2.Boolean4(i))

                        ' These are stored from slot i of the same arrays the channel records
                        ' use, so they go back into slot i.
                        FileGet(12, PT.MeasureVCTemp(i))
                        FileGet(12, PT.VCWireTempCoef(i))
                        FileGet(12, PT.VCWireType(i))
                        FileGet(12, PT.VCR0_Old(i))
                        FileGet(12, PT.VCT0(i))
                        FileGet(12, PT.RefImpAvgs(i))
                        FileGet(12, PT2.PilotToneNextMeasTimeInMinutes(i))
                        FileGet(12, PT.VCR0(i))
                        FileGet(12, PT.VCRO_FirstReReading(i))
                        FileGet(12, PT.VCRO_FirstRefImpReading(i))
                        FileGet(12, PT.FutureSingle(i))
                        FileGet(12, PT.VCTempMon(i))
                    End If

                    ' The holders give every string its fixed width on disk; Trim drops the padding.
                    FileGet(12, BlockNameStr.Value, , False)
                    PT.BlockName(i) = Trim(BlockNameStr.Value)
                    FileGet(12, SignalNameStr.Value, , False)
                    PT.SignalName(i) = Trim(SignalNameStr.Value)
                    FileGet(12, PT.BlkVoltage(i))
                    FileGet(12, PT.NomImp(i))
                    FileGet(12, PT.TotTestTime(i))
                    FileGet(12, PT.NomRes(i))
                    FileGet(12, PT.MTSigCol(i))
                    FileGet(12, PT.MinImpSearchBin(i))
                    FileGet(12, PT.MaxImpSearchBin(i))
                    FileGet(12, PT.UseCurrMon(i))
                    FileGet(12, PT.BlkLowCurrentLimit(i))
                    FileGet(12, PT.BlkHighCurrentLimit(i))

                    FileGet(12, CustNameStr.Value, , False)
                    PT.CustName(i) = Trim(CustNameStr.Value)
                    FileGet(12, PartNumStr.Value, , False)
                    PT.PartNum(i) = Trim(PartNumStr.Value)
                    FileGet(12, ProjectStr.Value, , False)
                    PT.Project(i) = Trim(ProjectStr.Value)
                    FileGet(12, SpecStr.Value, , False)
                    PT.Spec(i) = Trim(SpecStr.Value)
                    FileGet(12, EngNameStr.Value, , False)
                    PT.EngName(i) = Trim(EngNameStr.Value)
                    FileGet(12, StartDateStr.Value, , False)
                    PT.StartDate(i) = Trim(StartDateStr.Value)
                    FileGet(12, EMailAddressStr.Value, , False)
                    PT.EMailAddress(i) = Trim(EMailAddressStr.Value)

                    ' Four reserved strings, read only to keep the position.
                    FileGetObject(12, FutureString200.Value)
                    FileGetObject(12, FutureString200.Value)
                    FileGetObject(12, FutureString200.Value)
                    FileGetObject(12, FutureString200.Value)

                    FileGet(12, PT.FinalPwr(i))
                    FileGet(12, PT.StepDur(i))
                    FileGet(12, PT.TBCycles(i))
                    FileGet(12, PT.TBFreq(i))
                    FileGet(12, PT.TBBurstSamples(i))
                    FileGet(12, PT.DutyOff(i))
                    FileGet(12, PT.DutyOn(i))
                    FileGet(12, PT.PwrStep(i))
                    FileGet(12, PT.SmoothAfterMins(i))
                    FileGet(12, PT.SmoothEveryMins(i))
                    FileGet(12, PT.TBPeakV(i))
                    FileGet(12, PT.InitPower(i))
                    FileGet(12, PT.CurrentPowerLevel(i))
                    FileGet(12, PT.BlkCrestFactorDB(i))
                    FileGet(12, PT.UsePwrRamp(i))
                    FileGet(12, PT.UseDataSmooth(i))
                    FileGet(12, PT.UseDutyCycle(i))
                    FileGet(12, PwrStepUnitsStr.Value, , False)
                    PT.PwrStepUnits(i) = Trim(PwrStepUnitsStr.Value)
                    FileGet(12, PT.FollowDutyCycle(i))
                    FileGet(12, PT.TimeUnitsMult(i))
                    ' The units' name goes with the multiplier as block setup pairs them.
                    PT.TestTimeUnits(i) = If(PT.TimeUnitsMult(i) = 1, "mins", If(PT.TimeUnitsMult(i) = 60, "secs", "hrs."))
                    FileGet(12, PowerUnitsStr.Value, , False)
                    PT.PowerUnits(i) = Trim(PowerUnitsStr.Value)
                    FileGet(12, PT.SavePowerProfile(i))
                    FileGet(12, PT.BlockStatus(i))
                    FileGet(12, PT.RecSamples(i))
                    ' As in the other setup readers, the record length always follows the general
                    ' setting; the stored value only keeps the position.
                    PT.RecSamples(i) = GlobalRecSamps
                    FileGet(12, PT.FullSSPModel(i))

                    FileGet(12, PT.MinFsaSearchBin(i))
                    FileGet(12, PT.LogVoltage(i))
                    FileGet(12, PT.MinMaxAmpsLimit(i))
                    FileGet(12, PT.MinAmpsPeriod(i))
                    FileGet(12, PT.CheckMinMaxCurrentReading(i))
                    FileGet(12, PT.ZMinFreq(i))
                    FileGet(12, PT.MTFLow(i))
                    FileGet(12, PT.MTFHigh(i))
                    FileGet(12, PT.MTSpac(i))
                    FileGet(12, PT.MTRecLength(i))
                    FileGet(12, PT.SSPVoltage(i))
                    FileGet(12, PT.SSPInitialRate(i))
                    FileGet(12, PT.UseSSPMon(i))
                    FileGet(12, PT.MaxBlockSSPMeasNum(i))
                    FileGet(12, PT.AutoAdjCurrMon(i))
                    FileGet(12, PT.CurrentAdjustMins(i))
                    FileGet(12, PT.RemoteReportPeriod(i))
                    FileGet(12, PT.EmailNotifyPeriod(i))
                    FileGet(12, PT.EmailOnFailure(i))
                    FileGet(12, PT.PercentOverCurrentAdjust(i))

                    FileGet(12, PT.MTCF(i))
                    FileGet(12, PT.DontSmoothEnd(i))
                    FileGet(12, PT.ReduceToPeak(i))
                    FileGet(12, PT.SyncPwrRampAndDutyOn(i))
                    FileGet(12, PT.VCTimeConstant(i))
                    FileGet(12, PT.UseVoltageCorrection(i))
                    FileGet(12, PT.ShutDownIfMaxVCExceeded(i))
                    FileGet(12, PT.MaxVC(i))

                    ' 101 reporting addresses (0 to 100) for every block.
                    For lp = 0 To 100
                        FileGet(12, EMailAddressStr255.Value, , False)
                        ReportingAddresses(i, lp) = Trim(EMailAddressStr255.Value)
                    Next lp

                    For lp = 0 To maxchannels - 1
                        FileGet(12, PT.TrackThisSensorWithThisChannel(i, lp))
                    Next lp

                Next i

                ' The status of every channel follows the last block.
                For lp = 0 To maxchannels - 1
                    FileGet(12, t)
                    PT.ChStatus(lp) = t
                Next lp

                FileClose(12)
            End If
        Catch
            FileClose(12, 13)
            LogError("Error ReadTestSetupInfo  Error = " & ErrorToString(), True, lp, i)
        End Try

        ' The main window's block lists follow the blocks just read.
        UpDatecmbPTPlotControl()

    End Sub

    ''' <summary>
    ''' Sizes the arrays that ReadTestSetupInfo fills, and PT.View that the block list refresh reads,
    ''' when InitGlobals has not sized them yet. The bounds are the ones InitGlobals uses: maxchannels
    ''' + 1 for the PT channel and block arrays, maxchannels - 1 for PT2 and the voltage correction
    ''' and sensor tracking arrays, and 101 addresses per block. Arrays already sized are left as
    ''' they are.
    ''' </summary>
    Private Sub SizeTestSetupArrays()
        If PT.Block Is Nothing Then
            ReDim PT.Block(maxchannels + 1), PT.ChStatus(maxchannels + 1), PT.View(maxchannels + 1)

            ReDim PT.MeasureVCTemp(maxchannels + 1), PT.VCWireTempCoef(maxchannels + 1), PT.VCWireType(maxchannels + 1), _
                  PT.VCR0_Old(maxchannels + 1), PT.VCT0(maxchannels + 1), PT.RefImpAvgs(maxchannels + 1), PT.VCR0(maxchannels + 1), _
                  PT.VCRO_FirstReReading(maxchannels + 1), PT.VCRO_FirstRefImpReading(maxchannels + 1), _
                  PT.FutureSingle(maxchannels + 1), PT.VCTempMon(maxchannels + 1)

            ReDim PT.TestLastTime(maxchannels + 1), PT.TotPauseTime(maxchannels + 1), PT.TestStartTime(maxchannels + 1), _
                  PT.LogName(maxchannels + 1), PT.BlockMaxTimerPoint(maxchannels + 1), PT.TimerPointNum(maxchannels + 1), _
                  PT.SpkrID(maxchannels + 1), PT.StartYear(maxchannels + 1), PT.Voltage(maxchannels + 1), _
                  PT.CrestFactorDB(maxchannels + 1), PT.LowCurrentLimit(maxchannels + 1), PT.HighCurrentLimit(maxchannels + 1), _
                  PT.NextCurrentLimitAdustTime(maxchannels + 1), PT.LastDataRedTime(maxchannels + 1), _
                  PT.SSPLastDataRedTime(maxchannels + 1), PT.NextDutyOnChangeInMinutes(maxchannels + 1), _
                  PT.NextDutyOffChangeInMinutes(maxchannels + 1), PT.NextPowerLevelChangeInMinutes(maxchannels + 1), _
                  PT.Comment(maxchannels + 1)

            ReDim PT.BlockName(maxchannels + 1), PT.SignalName(maxchannels + 1), PT.BlkVoltage(maxchannels + 1), _
                  PT.NomImp(maxchannels + 1), PT.TotTestTime(maxchannels + 1), PT.NomRes(maxchannels + 1), _
                  PT.MTSigCol(maxchannels + 1), PT.MinImpSearchBin(maxchannels + 1), PT.MaxImpSearchBin(maxchannels + 1), _
                  PT.UseCurrMon(maxchannels + 1), PT.BlkLowCurrentLimit(maxchannels + 1), PT.BlkHighCurrentLimit(maxchannels + 1), _
                  PT.CustName(maxchannels + 1), PT.PartNum(maxchannels + 1), PT.Project(maxchannels + 1), _
                  PT.Spec(maxchannels + 1), PT.EngName(maxchannels + 1), PT.StartDate(maxchannels + 1), _
                  PT.EMailAddress(maxchannels + 1)

            ReDim PT.FinalPwr(maxchannels + 1), PT.StepDur(maxchannels + 1), PT.TBCycles(maxchannels + 1), _
                  PT.TBFreq(maxchannels + 1), PT.TBBurstSamples(maxchannels + 1), PT.DutyOff(maxchannels + 1), _
                  PT.DutyOn(maxchannels + 1), PT.PwrStep(maxchannels + 1), PT.SmoothAfterMins(maxchannels + 1), _
                  PT.SmoothEveryMins(maxchannels + 1), PT.TBPeakV(maxchannels + 1), PT.InitPower(maxchannels + 1), _
                  PT.CurrentPowerLevel(maxchannels + 1), PT.BlkCrestFactorDB(maxchannels + 1), PT.UsePwrRamp(maxchannels + 1), _
                  PT.UseDataSmooth(maxchannels + 1), PT.UseDutyCycle(maxchannels + 1), PT.PwrStepUnits(maxchannels + 1), _
                  PT.FollowDutyCycle(maxchannels + 1), PT.TimeUnitsMult(maxchannels + 1), PT.PowerUnits(maxchannels + 1), _
                  PT.SavePowerProfile(maxchannels + 1), PT.BlockStatus(maxchannels + 1), PT.RecSamples(maxchannels + 1), _
                  PT.FullSSPModel(maxchannels + 1), PT.MinFsaSearchBin(maxchannels + 1), PT.LogVoltage(maxchannels + 1)

            ReDim PT.MinMaxAmpsLimit(maxchannels + 1), PT.MinAmpsPeriod(maxchannels + 1), _
                  PT.CheckMinMaxCurrentReading(maxchannels + 1), PT.ZMinFreq(maxchannels + 1), PT.MTFLow(maxchannels + 1), _
                  PT.MTFHigh(maxchannels + 1), PT.MTSpac(maxchannels + 1), PT.MTRecLength(maxchannels + 1), _
                  PT.SSPVoltage(maxchannels + 1), PT.SSPInitialRate(maxchannels + 1), PT.UseSSPMon(maxchannels + 1), _
                  PT.MaxBlockSSPMeasNum(maxchannels + 1), PT.AutoAdjCurrMon(maxchannels + 1), _
                  PT.CurrentAdjustMins(maxchannels + 1), PT.RemoteReportPeriod(maxchannels + 1), _
                  PT.EmailNotifyPeriod(maxchannels + 1), PT.EmailOnFailure(maxchannels + 1), _
                  PT.PercentOverCurrentAdjust(maxchannels + 1), PT.MTCF(maxchannels + 1), PT.DontSmoothEnd(maxchannels + 1), _
                  PT.ReduceToPeak(maxchannels + 1), PT.SyncPwrRampAndDutyOn(maxchannels + 1)

            ReDim PT.VCTimeConstant(maxchannels - 1), PT.UseVoltageCorrection(maxchannels - 1), _
                  PT.ShutDownIfMaxVCExceeded(maxchannels - 1), PT.MaxVC(maxchannels - 1)
            ReDim PT.TrackThisSensorWithThisChannel(maxchannels - 1, maxchannels - 1)
        End If

        If PT2.NomF0 Is Nothing Then
            ReDim PT2.MTHiResFHigh(maxchannels - 1), PT2.MTHiResFLow(maxchannels - 1), PT2.SSPFinalRate(maxchannels - 1), _
                  PT2.SSPInitialRateUntil(maxchannels - 1), PT2.SSPSpacingMult(maxchannels - 1), PT2.NomF0(maxchannels - 1), _
                  PT2.Mms(maxchannels - 1), PT2.CheckImpWithPilotTone(maxchannels - 1), PT2.PilotToneFreq(maxchannels - 1), _
                  PT2.PilotTonePeriod(maxchannels - 1), PT2.PilotToneVoltage(maxchannels - 1), _
                  PT2.PilotToneNextMeasTimeInMinutes(maxchannels - 1), PT2.Single8(maxchannels - 1), _
                  PT2.Single9(maxchannels - 1), PT2.Single10(maxchannels - 1), PT2.NumSignalsInList(maxchannels - 1), _
                  PT2.Short2(maxchannels - 1), PT2.Short3(maxchannels - 1), PT2.UseSignalList(maxchannels - 1), _
                  PT2.Boolean3(maxchannels - 1), PT2.Boolean4(maxchannels - 1)
        End If

        If ReportingAddresses Is Nothing Then
            ReDim ReportingAddresses(maxchannels, 100)
        End If
    End Sub

    ''' <summary>
    ''' Rewrites the whole log of channel chn after its points were reduced, in the layout
    ''' WritePTLogFile builds up and ReadPTLogFile reads: "PT Logfiles\&lt;block&gt;_&lt;ch&gt;.log" holds an
    ''' Int32 with the last point index, then the X and Y Singles of every point from 0 to that
    ''' index; with voltage logging, "&lt;block&gt;_&lt;ch&gt;.vlog" holds the same Int32, then one V Single per
    ''' point. Later WritePTLogFile calls append after the last reduced point.
    ''' </summary>
    Public Sub WriteNewPTLogFile(ByVal chn As Short)
        Dim f As Integer
        Dim PtFileName As String
        Dim plf As BinaryWriter
        Dim vplf As BinaryWriter

        ' Archive data is only viewed and never written to the logs.
        If ViewingArchiveData Then Exit Sub

        Try
            If Not My.Computer.FileSystem.DirectoryExists(DataStoreRoot & "\PT Logfiles") Then
                My.Computer.FileSystem.CreateDirectory(DataStoreRoot & "\PT Logfiles")
            End If

            PtFileName = PT.BlockName(PT.Block(chn)).Trim & "_" & chn.ToString

            ' FileMode.Create empties an existing file, so only the reduced points remain.
            plf = New BinaryWriter(File.Open(DataStoreRoot & "\PT Logfiles\" & PtFileName & ".log", FileMode.Create))
            Try
                plf.Write(PT.TimerPointNum(chn))
                For f = 0 To PT.TimerPointNum(chn)
                    plf.Write(XData(0, chn, f))
                    plf.Write(YData(0, chn, f))
                Next f
            Finally
                plf.Close()
            End Try

            If PT.LogVoltage(PT.Block(chn)) Then
                vplf = New BinaryWriter(File.Open(DataStoreRoot & "\PT Logfiles\" & PtFileName & ".vlog", FileMode.Create))
                Try
                    vplf.Write(PT.TimerPointNum(chn))
                    For f = 0 To PT.TimerPointNum(chn)
                        vplf.Write(VData(chn, f))
                    Next f
                Finally
                    vplf.Close()
                End Try
            End If

            LastPTLogFileWritePoint(chn) = PT.TimerPointNum(chn)
        Catch
            LogError("Error WriteNewPTLogFile  Error = " & ErrorToString(), True, chn + 1, PT.Block(chn))
        End Try

    End Sub

End Module
