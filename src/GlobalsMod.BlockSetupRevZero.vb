' Saves the test setup as a revision-0 binary file through file number 12. When channel info is
' requested, it also writes a readable CSV summary under DataStoreRoot. The binary layout is
' strictly positional: first a header with the block count, revision and test status. Then come
' one record per channel (only if requested), one record per selected block, and finally a status
' value for each channel. While writing, text copies of the same values are gathered in two grids,
' Block for channels and mLogName for blocks, and the CSV step turns these into rows. A reader
' must take the fields in exactly this order, with the same widths and the same FilePut or
' FilePutObject choice, or every later field shifts.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.Compatibility


Partial Module GlobalsMod

    'Save the Block and Channel Setup File Revision 0
    '****************************************
    'WriteBlocks number if weritten, 99-All
    'WriteChannelInfo will write the file out if true, it shouldn't be true if there are no Blocks set up
    Public Sub WritePTBlockSetupFileRev0(ByVal fname As String, ByVal WriteBlocks As Short, ByVal WriteChannelInfo As Boolean)

        ' All counters are Short, so each index written with FilePut, such as x in the channel
        ' loop, takes 2 bytes in the file.
        Dim FirstBlock, LastBlock, BlockCnt, indent, x, ColHead, RowHead As Short
        Dim sw As System.IO.StreamWriter
        ' Text grid for the channel part of the CSV: the first index is the field row (1 to 18),
        ' the second is the column. Column 0 holds the row label and channel x goes in column x +
        ' 1, so the upper bound of 24 limits maxchannels to 24.
        Dim Block(200, 24) As String
        ' Text grid for the block part of the CSV with the same column scheme: label in column 0
        ' and block n in column n + 1, using field rows 2 to 73. Its column bound of 24 limits the
        ' block count to 24.
        Dim mLogName(200, 24) As String

        ' The folder is created before any file is opened, because FileOpen does not create
        ' missing folders and would fail if a path under it were given.
        If Not My.Computer.FileSystem.DirectoryExists(DataStoreRoot & "\BlockInfo\Block Headers") Then
            My.Computer.FileSystem.CreateDirectory(DataStoreRoot & "\BlockInfo\Block Headers")
        End If

        'Create or overwrite file
        FileOpen(12, fname, OpenMode.Binary)

        'Store the config file revision number
        PT.FileRev = 0

        'File Rev 0 Variables
        FilePut(12, PT.TotBlocks, 1)
        ' With no position argument, FilePut continues right after the previous write. Because the
        ' block count was placed at byte 1, everything after it follows back to back with no gaps.
        FilePut(12, PT.FileRev)
        ' TestStatus is the last header field. Channel records start right after it when
        ' WriteChannelInfo is True, and block records start right after it otherwise.
        FilePut(12, PT.TestStatus)

        'Now save the channel data if that is part of this write
        If WriteChannelInfo Then
            ' One record per channel, indexes 0 to maxchannels - 1. Each record also fills column
            ' x + 1 of the Block grid for the CSV.
            For x = 0 To maxchannels - 1
                'Temporary code to fix LogName
                If PT.Block(x) <> 24 Then PT.LogName(PT.Block(x)) = Trim(PT.BlockName(PT.Block(x))) & "_" & Trim(VB6.Format(Date.Today, "00-00-00"))

                ' The channel index is stored inside its own record, so a reader can check that it
                ' is still aligned.
                FilePut(12, x) '2 Bytes
                ' This is the block the channel belongs to. It is also used below to look up that
                ' block's log name and maximum timer point.
                FilePut(12, PT.Block(x)) '2 Bytes
                ' This fills row 0 at column x, unlike the x + 1 columns used below. The CSV later
                ' prints only rows 1 to 18.
                Block(0, x) = (x + 1).ToString
                ' FileRev was set to 0 just above, so this writer never emits the
                ' voltage-correction fields, and a revision-0 record never contains them.
                If PT.FileRev > 0 Then
                    FilePut(12, PT.MeasureVCTemp(x))
                    ' Where this branch runs, the extra fields appear only for channels with
                    ' MeasureVCTemp set. Records would then differ in length, and a reader would
                    ' have to test the same flag before reading them.
                    If PT.MeasureVCTemp(x) Then
                        FilePut(12, PT.VCWireTempCoef(x))
                        FilePut(12, PT.VCWireType(x))
                        FilePut(12, PT.VCR0_Old(x))
                        FilePut(12, PT.VCT0(x))
                        FilePut(12, PT.RefImpAvgs(x))
                        FilePut(12, PT2.PilotToneNextMeasTimeInMinutes(x))
                        FilePut(12, PT.VCR0(x))
                        FilePut(12, PT.VCRO_FirstReReading(x))
                        FilePut(12, PT.VCRO_FirstRefImpReading(x))
                        FilePut(12, PT.FutureSingle(x))
                        FilePut(12, PT.FutureBool(x))

                    End If
                End If
                FilePut(12, PT.TestLastTime(x))
                FilePut(12, PT.TotPauseTime(x))
                FilePut(12, PT.TestStartTime(x))
                ' The log name is taken from the channel's block, not the channel, so channels
                ' sharing a block store the same name. The string passes through a shared holder
                ' whose Value is what gets written.
                LogNameStr.Value = PT.LogName(PT.Block(x)) '50 Bytes
                ' This uses FilePutObject rather than FilePut, like the comment at the end of the
                ' record, so a reader must use the matching FileGetObject call to stay aligned.
                FilePutObject(12, LogNameStr.Value)
                FilePut(12, PT.BlockMaxTimerPoint(PT.Block(x))) '2 Bytes
                FilePut(12, PT.TimerPointNum(x)) '2 Bytes
                SpkrIDD.Value = PT.SpkrID(x) '10 Bytes
                ' Unlike the log name, this holder value is written with plain FilePut.
                FilePut(12, SpkrIDD.Value)
                FilePut(12, PT.StartYear(x))
                FilePut(12, PT.Voltage(x))
                FilePut(12, PT.CrestFactorDB(x))
                FilePut(12, PT.LowCurrentLimit(x))
                FilePut(12, PT.HighCurrentLimit(x))
                FilePut(12, PT.NextCurrentLimitAdustTime(x))
                FilePut(12, PT.LastDataRedTime(x)) 'Future
                FilePut(12, PT.SSPLastDataRedTime(x))
                FilePut(12, PT.NextDutyOnChangeInMinutes(x))
                FilePut(12, PT.NextDutyOffChangeInMinutes(x))
                FilePut(12, PT.NextPowerLevelChangeInMinutes(x))
                cmt.Value = PT.Comment(x) '75 Bytes
                FilePutObject(12, cmt.Value)

                ' The same channel values are copied as text into column x + 1 for the CSV. They
                ' are stored in the same order as the binary record, but without the channel index
                ' and block number.
                Block(1, x + 1) = PT.TestLastTime(x).ToString
                Block(2, x + 1) = PT.TotPauseTime(x).ToString
                Block(3, x + 1) = PT.TestStartTime(x).ToString
                Block(4, x + 1) = PT.LogName(PT.Block(x))
                ' With Option Strict Off, the numeric values here and on the next line are
                ' converted to text implicitly, without ToString.
                Block(5, x + 1) = PT.BlockMaxTimerPoint(PT.Block(x))
                Block(6, x + 1) = PT.TimerPointNum(x)
                Block(7, x + 1) = PT.SpkrID(x)
                Block(8, x + 1) = PT.StartYear(x).ToString
                Block(9, x + 1) = PT.Voltage(x).ToString
                Block(10, x + 1) = PT.CrestFactorDB(x).ToString
                Block(11, x + 1) = PT.LowCurrentLimit(x).ToString
                Block(12, x + 1) = PT.HighCurrentLimit(x).ToString
                Block(13, x + 1) = PT.NextCurrentLimitAdustTime(x).ToString
                Block(14, x + 1) = PT.SSPLastDataRedTime(x).ToString
                Block(15, x + 1) = PT.NextDutyOnChangeInMinutes(x).ToString
                Block(16, x + 1) = PT.NextDutyOffChangeInMinutes(x).ToString
                Block(17, x + 1) = PT.NextPowerLevelChangeInMinutes(x).ToString
                Block(18, x + 1) = PT.Comment(x)

                ' Column 0 labels are rewritten with the same text on every pass of the loop. They
                ' are needed only once the CSV is written.
                Block(1, 0) = "Last Time"
                Block(2, 0) = "Pause Time"
                Block(3, 0) = "Start Time"
                Block(4, 0) = "Block Name"
                Block(5, 0) = "Max Block Time"
                Block(6, 0) = "Pnt Numb"
                Block(7, 0) = "DUT ID"
                Block(8, 0) = "Start Year"
                Block(9, 0) = "Voltage"
                Block(10, 0) = "Crest Factor"
                Block(11, 0) = "Low I Limit"
                Block(12, 0) = "High I Limit"
                Block(13, 0) = "Next I Limit Adjust Time"
                Block(14, 0) = "SSP Last Avg Time Pnt"
                Block(15, 0) = "Next Duty On Time"
                Block(16, 0) = "Next Duty Off Time"
                Block(17, 0) = "Next Pwr Lev. Change Time"
                Block(18, 0) = "Comment"
            Next
        End If
        ' Example: with TotBlocks = 3 and WriteBlocks = 99, blocks 0 to 2 are written. With
        ' WriteBlocks = 1, only block 1's record follows the channel section, while the header
        ' still holds the full TotBlocks.
        If WriteBlocks = 99 Then
            LastBlock = PT.TotBlocks - 1
            FirstBlock = 0
        Else
            LastBlock = WriteBlocks
            FirstBlock = WriteBlocks
        End If

        ' Each block record is written in one fixed order, and its text copy goes into column
        ' BlockCnt + 1 of mLogName.
        For BlockCnt = FirstBlock To LastBlock

            BlockNameStr.Value = PT.BlockName(BlockCnt) '50 Bytes
            FilePut(12, BlockNameStr.Value)
            SignalNameStr.Value = PT.SignalName(BlockCnt) '50 Bytes
            FilePut(12, SignalNameStr.Value)
            FilePut(12, PT.BlkVoltage(BlockCnt))
            ' Debug.Print output shows up only in debug builds and has no effect on the file.
            If BlockCnt = 0 Then Debug.Print("WPT NomImp= " + PT.NomImp(BlockCnt).ToString)
            FilePut(12, PT.NomImp(BlockCnt)) '8 Bytes
            FilePut(12, PT.TotTestTime(BlockCnt)) '8 Bytes
            FilePut(12, PT.NomRes(BlockCnt))
            FilePut(12, PT.MTSigCol(BlockCnt))
            FilePut(12, PT.MinImpSearchBin(BlockCnt)) '2 Bytes
            FilePut(12, PT.MaxImpSearchBin(BlockCnt)) '2 Bytes
            FilePut(12, PT.UseCurrMon(BlockCnt)) '2 Bytes
            FilePut(12, PT.BlkLowCurrentLimit(BlockCnt))
            FilePut(12, PT.BlkHighCurrentLimit(BlockCnt))
            CustNameStr.Value = PT.CustName(BlockCnt) '50 Bytes
            FilePut(12, CustNameStr.Value)
            PartNumStr.Value = PT.PartNum(BlockCnt) '50 Bytes
            FilePut(12, PartNumStr.Value)
            ProjectStr.Value = PT.Project(BlockCnt) '50 Bytes
            FilePut(12, ProjectStr.Value)
            SpecStr.Value = PT.Spec(BlockCnt) '50 Bytes
            FilePut(12, SpecStr.Value)
            EngNameStr.Value = PT.EngName(BlockCnt) '50 Bytes
            FilePut(12, EngNameStr.Value)
            StartDateStr.Value = PT.StartDate(BlockCnt) '50 Bytes
            FilePut(12, StartDateStr.Value)
            EMailAddressStr.Value = PT.EMailAddress(BlockCnt) '50 Bytes
            FilePut(12, EMailAddressStr.Value)

            ' Four reserved string slots are written from the same FutureString200 holder via
            ' FilePutObject. This keeps room in the layout and must be read back as four objects.
            FilePutObject(12, FutureString200.Value)
            FilePutObject(12, FutureString200.Value)
            FilePutObject(12, FutureString200.Value)
            FilePutObject(12, FutureString200.Value)
            FilePut(12, PT.FinalPwr(BlockCnt)) '8 Bytes
            FilePut(12, PT.StepDur(BlockCnt)) '8 Bytes
            FilePut(12, PT.TBCycles(BlockCnt)) '8 Bytes
            FilePut(12, PT.TBFreq(BlockCnt)) '8 Bytes
            FilePut(12, PT.TBBurstSamples(BlockCnt)) '8 Bytes
            FilePut(12, PT.DutyOff(BlockCnt)) '8 Bytes
            FilePut(12, PT.DutyOn(BlockCnt)) '8 Bytes
            FilePut(12, PT.PwrStep(BlockCnt)) '8 Bytes
            ' Fields without a width note take the size of their declared type, which a reader
            ' must match exactly.
            FilePut(12, PT.SmoothAfterMins(BlockCnt))
            FilePut(12, PT.SmoothEveryMins(BlockCnt))
            FilePut(12, PT.TBPeakV(BlockCnt)) '8 Bytes
            FilePut(12, PT.InitPower(BlockCnt)) '8 Bytes
            FilePut(12, PT.CurrentPowerLevel(BlockCnt)) '8 Bytes
            FilePut(12, PT.BlkCrestFactorDB(BlockCnt)) '8 Bytes
            FilePut(12, PT.UsePwrRamp(BlockCnt))
            FilePut(12, PT.UseDataSmooth(BlockCnt))
            FilePut(12, PT.UseDutyCycle(BlockCnt))
            PwrStepUnitsStr.Value = PT.PwrStepUnits(BlockCnt) '50 Bytes
            FilePut(12, PwrStepUnitsStr.Value)
            FilePut(12, PT.FollowDutyCycle(BlockCnt)) '2 Bytes
            FilePut(12, PT.TimeUnitsMult(BlockCnt)) '4 Bytes
            PowerUnitsStr.Value = PT.PowerUnits(BlockCnt) '50 Bytes
            FilePut(12, PowerUnitsStr.Value)
            FilePut(12, PT.SavePowerProfile(BlockCnt)) '2 Bytes
            FilePut(12, PT.BlockStatus(BlockCnt)) '2 Bytes
            FilePut(12, PT.RecSamples(BlockCnt))
            FilePut(12, PT.FullSSPModel(BlockCnt))
            FilePut(12, PT.MinFsaSearchBin(BlockCnt))
            FilePut(12, PT.LogVoltage(BlockCnt))
            FilePut(12, PT.MinMaxAmpsLimit(BlockCnt))
            FilePut(12, PT.MinAmpsPeriod(BlockCnt))
            FilePut(12, PT.CheckMinMaxCurrentReading(BlockCnt))
            FilePut(12, PT.ZMinFreq(BlockCnt))
            FilePut(12, PT.MTFLow(BlockCnt))
            FilePut(12, PT.MTFHigh(BlockCnt))
            FilePut(12, PT.MTSpac(BlockCnt))
            FilePut(12, PT.MTRecLength(BlockCnt))
            FilePut(12, PT.SSPVoltage(BlockCnt))
            FilePut(12, PT.SSPInitialRate(BlockCnt))
            FilePut(12, PT.UseSSPMon(BlockCnt))
            FilePut(12, PT.MaxBlockSSPMeasNum(BlockCnt))
            FilePut(12, PT.AutoAdjCurrMon(BlockCnt))
            FilePut(12, PT.CurrentAdjustMins(BlockCnt))
            FilePut(12, PT.RemoteReportPeriod(BlockCnt))
            FilePut(12, PT.EmailNotifyPeriod(BlockCnt))
            FilePut(12, PT.EmailOnFailure(BlockCnt))
            FilePut(12, PT.PercentOverCurrentAdjust(BlockCnt))
            FilePut(12, PT.MTCF(BlockCnt))
            FilePut(12, PT.DontSmoothEnd(BlockCnt))
            FilePut(12, PT.ReduceToPeak(BlockCnt))
            FilePut(12, PT.SyncPwrRampAndDutyOn(BlockCnt))
            FilePut(12, PT.VCTimeConstant(BlockCnt))
            FilePut(12, PT.UseVoltageCorrection(BlockCnt))
            FilePut(12, PT.ShutDownIfMaxVCExceeded(BlockCnt))
            FilePut(12, PT.MaxVC(BlockCnt))

            ' Text copies for the CSV start at row 2. Rows 0 and 1 of mLogName are not filled and
            ' are not printed.
            mLogName(2, BlockCnt + 1) = PT.BlockName(BlockCnt)
            mLogName(3, BlockCnt + 1) = PT.SignalName(BlockCnt)
            mLogName(4, BlockCnt + 1) = PT.BlkVoltage(BlockCnt).ToString
            mLogName(5, BlockCnt + 1) = PT.NomImp(BlockCnt).ToString
            mLogName(6, BlockCnt + 1) = PT.TotTestTime(BlockCnt).ToString
            mLogName(7, BlockCnt + 1) = PT.NomRes(BlockCnt).ToString
            mLogName(8, BlockCnt + 1) = PT.MTSigCol(BlockCnt).ToString
            mLogName(9, BlockCnt + 1) = PT.MinImpSearchBin(BlockCnt).ToString
            mLogName(10, BlockCnt + 1) = PT.MaxImpSearchBin(BlockCnt).ToString
            mLogName(11, BlockCnt + 1) = PT.UseCurrMon(BlockCnt).ToString
            mLogName(12, BlockCnt + 1) = PT.BlkLowCurrentLimit(BlockCnt).ToString
            mLogName(13, BlockCnt + 1) = PT.BlkHighCurrentLimit(BlockCnt).ToString
            mLogName(14, BlockCnt + 1) = PT.CustName(BlockCnt)
            mLogName(15, BlockCnt + 1) = PT.PartNum(BlockCnt)
            mLogName(16, BlockCnt + 1) = PT.Project(BlockCnt)
            mLogName(17, BlockCnt + 1) = PT.Spec(BlockCnt)
            mLogName(18, BlockCnt + 1) = PT.EngName(BlockCnt)
            mLogName(19, BlockCnt + 1) = PT.StartDate(BlockCnt)
            mLogName(20, BlockCnt + 1) = PT.EMailAddress(BlockCnt)
            mLogName(21, BlockCnt + 1) = PT.FinalPwr(BlockCnt).ToString
            mLogName(22, BlockCnt + 1) = PT.StepDur(BlockCnt).ToString
            mLogName(23, BlockCnt + 1) = PT.TBCycles(BlockCnt).ToString
            mLogName(24, BlockCnt + 1) = PT.TBFreq(BlockCnt).ToString
            mLogName(25, BlockCnt + 1) = PT.TBBurstSamples(BlockCnt).ToString
            mLogName(26, BlockCnt + 1) = PT.DutyOff(BlockCnt).ToString
            mLogName(27, BlockCnt + 1) = PT.DutyOn(BlockCnt).ToString
            mLogName(28, BlockCnt + 1) = PT.PwrStep(BlockCnt).ToString
            mLogName(29, BlockCnt + 1) = PT.SmoothAfterMins(BlockCnt).ToString
            mLogName(30, BlockCnt + 1) = PT.SmoothEveryMins(BlockCnt).ToString
            mLogName(31, BlockCnt + 1) = PT.TBPeakV(BlockCnt).ToString
            mLogName(32, BlockCnt + 1) = PT.InitPower(BlockCnt).ToString
            mLogName(33, BlockCnt + 1) = PT.CurrentPowerLevel(BlockCnt).ToString
            mLogName(34, BlockCnt + 1) = PT.BlkCrestFactorDB(BlockCnt).ToString
            mLogName(35, BlockCnt + 1) = PT.UsePwrRamp(BlockCnt).ToString
            mLogName(36, BlockCnt + 1) = PT.UseDataSmooth(BlockCnt).ToString
            mLogName(37, BlockCnt + 1) = PT.UseDutyCycle(BlockCnt).ToString
            mLogName(38, BlockCnt + 1) = PT.PwrStepUnits(BlockCnt)
            mLogName(39, BlockCnt + 1) = PT.FollowDutyCycle(BlockCnt).ToString
            mLogName(40, BlockCnt + 1) = PT.TimeUnitsMult(BlockCnt).ToString
            mLogName(41, BlockCnt + 1) = PT.PowerUnits(BlockCnt)
            mLogName(42, BlockCnt + 1) = PT.SavePowerProfile(BlockCnt).ToString
            mLogName(43, BlockCnt + 1) = PT.BlockStatus(BlockCnt).ToString
            mLogName(44, BlockCnt + 1) = PT.RecSamples(BlockCnt).ToString
            mLogName(45, BlockCnt + 1) = PT.FullSSPModel(BlockCnt).ToString
            mLogName(46, BlockCnt + 1) = PT.MinFsaSearchBin(BlockCnt).ToString
            mLogName(47, BlockCnt + 1) = PT.LogVoltage(BlockCnt).ToString
            mLogName(48, BlockCnt + 1) = PT.MinMaxAmpsLimit(BlockCnt).ToString
            mLogName(49, BlockCnt + 1) = PT.MinAmpsPeriod(BlockCnt).ToString
            mLogName(50, BlockCnt + 1) = PT.CheckMinMaxCurrentReading(BlockCnt).ToString
            mLogName(51, BlockCnt + 1) = PT.ZMinFreq(BlockCnt).ToString
            mLogName(52, BlockCnt + 1) = PT.MTFLow(BlockCnt).ToString
            mLogName(53, BlockCnt + 1) = PT.MTFHigh(BlockCnt).ToString
            mLogName(54, BlockCnt + 1) = PT.MTSpac(BlockCnt).ToString
            mLogName(55, BlockCnt + 1) = PT.MTRecLength(BlockCnt).ToString
            mLogName(56, BlockCnt + 1) = PT.SSPVoltage(BlockCnt).ToString
            mLogName(57, BlockCnt + 1) = PT.SSPInitialRate(BlockCnt).ToString
            mLogName(58, BlockCnt + 1) = PT.UseSSPMon(BlockCnt).ToString
            mLogName(59, BlockCnt + 1) = PT.MaxBlockSSPMeasNum(BlockCnt).ToString
            mLogName(60, BlockCnt + 1) = PT.AutoAdjCurrMon(BlockCnt).ToString
            mLogName(61, BlockCnt + 1) = PT.CurrentAdjustMins(BlockCnt).ToString
            mLogName(62, BlockCnt + 1) = PT.RemoteReportPeriod(BlockCnt).ToString
            mLogName(63, BlockCnt + 1) = PT.EmailNotifyPeriod(BlockCnt).ToString
            mLogName(64, BlockCnt + 1) = PT.EmailOnFailure(BlockCnt).ToString
            mLogName(65, BlockCnt + 1) = PT.PercentOverCurrentAdjust(BlockCnt).ToString
            mLogName(66, BlockCnt + 1) = PT.MTCF(BlockCnt).ToString
            mLogName(67, BlockCnt + 1) = PT.DontSmoothEnd(BlockCnt).ToString
            mLogName(68, BlockCnt + 1) = PT.ReduceToPeak(BlockCnt).ToString
            mLogName(69, BlockCnt + 1) = PT.SyncPwrRampAndDutyOn(BlockCnt).ToString
            mLogName(70, BlockCnt + 1) = PT.VCTimeConstant(BlockCnt).ToString
            mLogName(71, BlockCnt + 1) = PT.UseVoltageCorrection(BlockCnt).ToString
            mLogName(72, BlockCnt + 1) = PT.ShutDownIfMaxVCExceeded(BlockCnt).ToString
            mLogName(73, BlockCnt + 1) = PT.MaxVC(BlockCnt).ToString

            ' Row labels for column 0 of the block section are set again for every block with the
            ' same text.
            mLogName(2, 0) = "Blk Name"
            mLogName(3, 0) = "Sig Name"
            mLogName(4, 0) = "Blk Voltage"
            mLogName(5, 0) = "Nom Imp"
            mLogName(6, 0) = "Tot Test Time"
            mLogName(7, 0) = "Nom Res"
            mLogName(8, 0) = "Max Fsa Bin"
            mLogName(9, 0) = "Min Fsa Bin"
            mLogName(10, 0) = "Max Imp Bin"
            mLogName(11, 0) = "Use I Mon"
            mLogName(12, 0) = "Low Block I Lim"
            mLogName(13, 0) = "High Block I Lim"
            mLogName(14, 0) = "Cust Name"
            mLogName(15, 0) = "Part Num"
            mLogName(16, 0) = "Project"
            mLogName(17, 0) = "Spec"
            mLogName(18, 0) = "Eng Name"
            mLogName(19, 0) = "Start Date"
            mLogName(20, 0) = "Email Addr"
            mLogName(21, 0) = "Final Pwr"
            mLogName(22, 0) = "Step Dur"
            mLogName(23, 0) = "TB Cycles"
            mLogName(24, 0) = "TB Freq"
            mLogName(25, 0) = "TB Samples"
            mLogName(26, 0) = "Duty Off"
            mLogName(27, 0) = "Duty On"
            mLogName(28, 0) = "Pwr Step"
            mLogName(29, 0) = "Smooth After Mins"
            mLogName(30, 0) = "Smooth Every Mins"
            mLogName(31, 0) = "TB Peak V"
            mLogName(32, 0) = "Init Pwr"
            mLogName(33, 0) = "Current Pwr"
            mLogName(34, 0) = "CF"
            mLogName(35, 0) = "Pwr Ramp"
            mLogName(36, 0) = "Data Reduce"
            mLogName(37, 0) = "Duty Cycle"
            mLogName(38, 0) = "Pwr Step Units"
            mLogName(39, 0) = "Follow Duty Cycle"
            mLogName(40, 0) = "Time Units Mult"
            mLogName(41, 0) = "Pwr Units"
            mLogName(42, 0) = "Save Pwr Profile"
            mLogName(43, 0) = "Block Status"
            mLogName(44, 0) = "Rec Samples"
            mLogName(45, 0) = "Full SSP Mod"
            mLogName(46, 0) = "Min Fsa Search Bin"
            mLogName(47, 0) = "Log Voltage"
            mLogName(48, 0) = "Min Max I Lim"
            mLogName(49, 0) = "Min I Period"
            mLogName(50, 0) = "Check Min Max I Read"
            mLogName(51, 0) = "ZMin Freq"
            mLogName(52, 0) = "MT F Low"
            mLogName(53, 0) = "MT F High"
            mLogName(54, 0) = "MT Spacing"
            mLogName(55, 0) = "MT Rec Lenght"
            mLogName(56, 0) = "MT Vrms"
            mLogName(57, 0) = "MT Period"
            mLogName(58, 0) = "Use SSP Mon"
            mLogName(59, 0) = "Max SSP Meas Num"
            mLogName(60, 0) = "Auto I Lim Adjust"
            mLogName(61, 0) = "Auto I Adjust Time"
            mLogName(62, 0) = "Remote Report Period"
            mLogName(63, 0) = "Email Notify Period"
            mLogName(64, 0) = "Email On Fail"
            mLogName(65, 0) = "Percent Over I Max Adjust"
            mLogName(66, 0) = "MT CF"
            mLogName(67, 0) = "Dont Smooth End"
            mLogName(68, 0) = "Reduce to Peak"
            mLogName(69, 0) = "Duty Pwr Ramp Sync (obs)"
            mLogName(70, 0) = "VC Time Const"
            mLogName(71, 0) = "Use V Correction"
            mLogName(72, 0) = "Unused"
            mLogName(73, 0) = "Unused"

            ' 101 reporting address slots (indexes 0 to 100) are written per block, each through a
            ' 255-wide holder, so every block record has the same count of address fields.
            For indent = 0 To 100

                EMailAddressStr255.Value = ReportingAddresses(BlockCnt, indent)
                FilePut(12, EMailAddressStr255.Value)
            Next
            ' Per block, one tracking value is written for every channel. The block record
            ' therefore grows with maxchannels, and a reader must use the same channel count.
            For x = 0 To maxchannels - 1
                FilePut(12, PT.TrackThisSensorWithThisChannel(BlockCnt, x)) 'used for data reduction
            Next

        Next
        ' Channel status is written after all block records whether or not channel info was
        ' included, so it always ends the file.
        For x = 0 To maxchannels - 1
            ' CShort fixes each status at 2 bytes, whatever type ChStatus holds.
            FilePut(12, CShort(PT.ChStatus(x))) '2 Bytes
        Next

        ' The binary file is closed before the CSV is written; the CSV uses only the in-memory
        ' grids.
        FileClose(12)

        ' The CSV is produced only here, because the Block grid is filled only when channel
        ' records were written.
        If WriteChannelInfo Then
            Dim DelimChar As String = ","
            ' Passing False as the append flag replaces any earlier Setup Info.csv instead of
            ' adding to it.
            sw = My.Computer.FileSystem.OpenTextFileWriter(DataStoreRoot & "\Setup Info.csv", False)
            Try
            sw.WriteLine("Current Channel Setup Info")

            'header row
            For indent = 0 To maxchannels - 1
                ' The header begins with an empty label cell and then numbers channels from 0.
                ' Example: with maxchannels = 3 it reads ",0,1,2" once the trailing comma is
                ' trimmed, while the data for channel 0 sits in grid column 1 under the "0"
                ' heading.
                DelimChar = DelimChar & indent.ToString & ","
            Next
            DelimChar = DelimChar.TrimEnd(","c)
            sw.WriteLine(DelimChar)
            DelimChar = ""
            ' Each of rows 1 to 18 prints its label from column 0 and then one cell per channel.
            ' These lines keep their trailing comma, since this loop does not trim it.
            For ColHead = 1 To 18
                DelimChar = ""
                For RowHead = 0 To maxchannels
                    DelimChar = DelimChar & Block(ColHead, RowHead).Trim & ","
                Next
                sw.WriteLine(DelimChar)
            Next

            sw.WriteLine("")
            sw.WriteLine(",Block Num->")

            'header row
            DelimChar = ","
            ' Block numbers in this header run only to LastBlock. After a single-block write, that
            ' is the written block's number rather than the last block.
            For indent = 0 To LastBlock
                DelimChar = DelimChar & indent.ToString & ","
            Next
            DelimChar = DelimChar.TrimEnd(","c)
            sw.WriteLine(DelimChar)
            For ColHead = 2 To 73
                DelimChar = ""

                ' Columns run to TotBlocks, covering every block. Cells for blocks outside the
                ' written range were never filled, and & treats their Nothing as an empty string,
                ' so they come out blank.
                For RowHead = 0 To PT.TotBlocks
                    DelimChar = DelimChar & mLogName(ColHead, RowHead) & ","
                Next
                DelimChar = DelimChar.TrimEnd(","c)
                sw.WriteLine(DelimChar)
            Next
            Finally
                ' The writer is closed in Finally, so the CSV file is released even if a write
                ' throws.
                sw.Close()
            End Try
        End If

    End Sub

End Module
