Imports Microsoft.VisualBasic.Compatibility

Partial Module GlobalsMod

    ''' <summary>
    ''' Writes the setup file: header, optional per-channel records, block records, then channel
    ''' status. WriteBlocks = 99 writes every block from 0 to TotBlocks - 1. Any other value writes
    ''' only that one block, but the header still holds PT.TotBlocks. WriteChannelInfo also controls
    ''' whether Setup Info.csv is written.
    ''' </summary>
    Public Sub WritePTBlockSetup(ByVal fname As String, ByVal WriteBlocks As Short, ByVal WriteChannelInfo As Boolean)
        'This sub writes the pilot tone test setup file.
        'If WriteBlocks = 99 then write a block header file that contains no block information.  This file will be used the
        'next time the program is initialized.

        Dim i As Short
        Dim NumBlocks As Short
        Dim StartBlock As Short
        Dim TempStr As String
        Dim TempStrArray(,), TempStrArray2(,) As String
        Dim rev As Single
        Dim lp As Short

        ' FileOpen does not create folders, so this folder has to exist before any file inside it
        ' is opened.
        If Not My.Computer.FileSystem.DirectoryExists(DataStoreRoot & "\BlockInfo\Block Headers") Then
            My.Computer.FileSystem.CreateDirectory(DataStoreRoot & "\BlockInfo\Block Headers")
        End If

        ' Binary mode writes each value in a fixed byte order. A reader must read the same fields
        ' in the same sequence, so any field added or moved here has to be matched in the reader.
        FileOpen(12, fname, OpenMode.Binary)
        Try


        'If it comes from the old prog, then there are no test states.
        'Setting a file revision number is not needed.. . just changes the L
        'and end file location
        PT.FileRev = 0

        ' rev is a constant 3.0, so every "rev >" test below is true and all the gated fields are
        ' always written.
        rev = 3.0!
        'Adding (-1 in the put routine) at rev=1.2 which adds the pause time for each channel
        'Adding VCTemperature for test setups at rev=1.3
        'Add Resistance reference measurements 4-05-04 at rev =2.0
        'but it is documented as rev=1.6
        'At rev 2.1, Added mtcf and voltage correction parameteres
        'At rev 2.2, not revised
        'At rev 2.3 modified VC temperatures so that they store the RO value for that channel.
        'At Rev 2.4 added MaxTime Setting
        'At rev 2.5 added maximums and minimums to webpage
        'at rev 2.6, Added four future strings
        'at rev 2.7, resistance value duration changed to days from months in "Settings_Edit"
        'At rev 2.7, added more Vcorr stuff (4/07)

        'write file header containing informatoin required before testing
        'Rev 2.7-Prior to adding voltage correaton and mtcf the rev number was
        'written with an L here because the file put program by default start at
        'at least 0/0.  now by putting the location in the put command, it can
        'start at any point.

        'Rev 3.02 adds a variable length array to store the signal names channel.  This will
        'effect all writes after it.  HOWEVER note that the file can be read with an "old" program
        'if the PT2.NumSignalsInList value is 0 so that the signal name is never read.
        FilePut(12, PT.TotBlocks, 1)

        ' No record number is given from here on, so each value follows the previous one. Only the
        ' TotBlocks write above is placed at byte 1.
        FilePut(12, rev)

        FilePut(12, PT.TestStatus)

        'Value to store the Sig Array value containing the block
        'index on this channel

        ReDim TempStrArray(200, 24)   'used to store channel info
        ' The second index is lp + 1 or i + 1 with an upper bound of 24. That allows at most 24
        ' channels and block indexes up to 23. The first index of TempStrArray2 goes up to 73,
        ' which fits in 200.
        ReDim TempStrArray2(200, 24) 'used to store block headers
        'array storing channel (and signal) stuff
        StartBlock = 0

        ' Channel records come before the block records. A file written with WriteChannelInfo =
        ' False has no channel section, so the reader must know which kind of file it is reading.
        If WriteChannelInfo Then


            ' Each channel record starts with its index and its block number, followed by a fixed
            ' run of fields.
            For lp = 0 To maxchannels - 1

                'SET THE LOGGNAME TO BLOCK NAME UNDERSCORE THE DATE
                If PT.Block(lp) <> 24 Then
                    ' Channels whose Block value is 24 keep their existing log name. Every other
                    ' channel's log name is rebuilt from its block name and today's date on each
                    ' save.
                    PT.LogName(PT.Block(lp)) = Trim(PT.BlockName(PT.Block(lp))) & "_" & Trim(VB6.Format(Date.Today, "00-00-00"))
                End If

                ' Both are Shorts, 2 bytes each, appended at the current position.
                FilePut(12, lp) 'store the TR array index, if >maxblocks, no more data follows
                FilePut(12, PT.Block(lp)) 'store the block in this ch

                ' Row 0 of TempStrArray is never written to the CSV, because the CSV loop starts
                ' at row 1.
                TempStrArray(0, lp) = (lp + 1).ToString

                If rev > 0.0 Then
                    'This data isn't used by HS
                    'Write the reference impedances and the measurement of the VVV before
                    'Starting Test
                    FilePut(12, PT.MeasureVCTemp(lp))
                    FilePut(12, PT.VCWireTempCoef(lp))
                    FilePut(12, PT.VCWireType(lp))
                    FilePut(12, PT.VCR0_Old(lp))
                    FilePut(12, PT.VCT0(lp))
                    FilePut(12, PT.RefImpAvgs(lp))
                    FilePut(12, PT2.PilotToneNextMeasTimeInMinutes(lp))
                    FilePut(12, PT.VCR0(lp))
                    FilePut(12, PT.VCRO_FirstReReading(lp))
                    FilePut(12, PT.VCRO_FirstRefImpReading(lp))
                    FilePut(12, PT.FutureSingle(lp))
                    FilePut(12, PT.VCTempMon(lp))
                End If

                ' 6/11/2008 TEMPORARY change for the purpise of storing PT channel specific values.
                'Note that the channel specific signals in BlockInfo are not used for PT Data files.  Also note that because they are Singles on the old files where they will
                'be read they are set to zero - not NotAssigned (pointless).
                FilePut(12, PT.TestLastTime(lp))
                FilePut(12, PT.TotPauseTime(lp))
                FilePut(12, PT.TestStartTime(lp))
                ' LogName and BlockMaxTimerPoint are looked up through the channel's block number,
                ' so that index must be valid in both arrays, including the value 24.
                LogNameStr.Value = PT.LogName(PT.Block(lp))
                ' FilePutObject writes the value together with its type information. The reader
                ' must use the matching object read, not a plain string read.
                FilePutObject(12, LogNameStr.Value)
                FilePut(12, PT.BlockMaxTimerPoint(PT.Block(lp)))
                FilePut(12, PT.TimerPointNum(lp))
                SpkrIDD.Value = PT.SpkrID(lp)
                ' With StringIsFixedLength False, FilePut writes a two-byte length before the
                ' string text. Every string written this way carries that prefix.
                FilePut(12, SpkrIDD.Value, , False)
                FilePut(12, PT.StartYear(lp))

                FilePut(12, PT.Voltage(lp))
                FilePut(12, PT.CrestFactorDB(lp))
                FilePut(12, PT.LowCurrentLimit(lp))
                FilePut(12, PT.HighCurrentLimit(lp))
                FilePut(12, PT.NextCurrentLimitAdustTime(lp))
                FilePut(12, PT.LastDataRedTime(lp))
                FilePut(12, PT.SSPLastDataRedTime(lp))
                FilePut(12, PT.NextDutyOnChangeInMinutes(lp))
                FilePut(12, PT.NextDutyOffChangeInMinutes(lp))
                FilePut(12, PT.NextPowerLevelChangeInMinutes(lp))

                cmt.Value = PT.Comment(lp)
                FilePutObject(12, cmt.Value)

                'get the info loaded in the array so it can be written to a csv file
                TempStrArray(1, lp + 1) = PT.TestLastTime(lp).ToString
                TempStrArray(2, lp + 1) = PT.TotPauseTime(lp).ToString
                TempStrArray(3, lp + 1) = PT.TestStartTime(lp).ToString
                TempStrArray(4, lp + 1) = PT.LogName(PT.Block(lp))
                TempStrArray(5, lp + 1) = PT.BlockMaxTimerPoint(PT.Block(lp))
                TempStrArray(6, lp + 1) = PT.TimerPointNum(lp)
                TempStrArray(7, lp + 1) = PT.SpkrID(lp)
                TempStrArray(8, lp + 1) = PT.StartYear(lp).ToString
                TempStrArray(9, lp + 1) = PT.Voltage(lp).ToString
                TempStrArray(10, lp + 1) = PT.CrestFactorDB(lp).ToString
                TempStrArray(11, lp + 1) = PT.LowCurrentLimit(lp).ToString
                TempStrArray(12, lp + 1) = PT.HighCurrentLimit(lp).ToString
                TempStrArray(13, lp + 1) = PT.NextCurrentLimitAdustTime(lp).ToString
                TempStrArray(14, lp + 1) = PT.SSPLastDataRedTime(lp).ToString
                TempStrArray(15, lp + 1) = PT.NextDutyOnChangeInMinutes(lp).ToString
                TempStrArray(16, lp + 1) = PT.NextDutyOffChangeInMinutes(lp).ToString
                TempStrArray(17, lp + 1) = PT.NextPowerLevelChangeInMinutes(lp).ToString
                TempStrArray(18, lp + 1) = PT.Comment(lp)

                'GET THE HEADERS FOR THE CSV FILE CREATED ABOVE
                TempStrArray(1, 0) = "Last Time"
                TempStrArray(2, 0) = "Pause Time"
                TempStrArray(3, 0) = "Start Time"
                TempStrArray(4, 0) = "Block Name"
                TempStrArray(5, 0) = "Max Block Time"
                TempStrArray(6, 0) = "Pnt Numb"
                TempStrArray(7, 0) = "DUT ID"
                TempStrArray(8, 0) = "Start Year"
                TempStrArray(9, 0) = "Voltage"
                TempStrArray(10, 0) = "Crest Factor"
                TempStrArray(11, 0) = "Low I Limit"
                TempStrArray(12, 0) = "High I Limit"
                TempStrArray(13, 0) = "Next I Limit Adjust Time"
                TempStrArray(14, 0) = "SSP Last Avg Time Pnt"
                TempStrArray(15, 0) = "Next Duty On Time"
                TempStrArray(16, 0) = "Next Duty Off Time"
                TempStrArray(17, 0) = "Next Pwr Lev. Change Time"
                TempStrArray(18, 0) = "Comment"

            Next lp

        End If


        ' Now save blocks
        If WriteBlocks = 99 Then
            ' Example: with TotBlocks = 3, blocks 0 to 2 are written. With TotBlocks = 0 the loop
            ' below does not run, and the file holds no block records.
            NumBlocks = PT.TotBlocks - 1
            StartBlock = 0
        Else
            ' NumBlocks and StartBlock are equal here, so the loop runs once. For example,
            ' WriteBlocks = 5 writes only block 5.
            NumBlocks = WriteBlocks
            StartBlock = WriteBlocks
        End If


        For i = StartBlock To NumBlocks

            ' Write new Block info...huge list follows

            If rev > 0.0! Then   'these are new pilot tone setup parameters
                FilePut(12, PT2.MTHiResFHigh(i))
                FilePut(12, PT2.MTHiResFLow(i))
                FilePut(12, PT2.SSPFinalRate(i))
                FilePut(12, PT2.SSPInitialRateUntil(i))
                FilePut(12, PT2.SSPSpacingMult(i))
            End If

            ' Always true while rev is 3.0.
            If rev > 1.0 Then
                FilePut(12, PT2.NomF0(i))
                FilePut(12, PT2.Mms(i))
            End If

            ' Always true while rev is 3.0. NumSignalsInList is written inside this section and
            ' also sets how many signal lines go to the list file.
            If rev > 2.0 Then
                'Added at revision 3.01
                FilePut(12, PT2.CheckImpWithPilotTone(i))
                FilePut(12, PT2.PilotToneFreq(i))
                FilePut(12, PT2.PilotTonePeriod(i))
                FilePut(12, PT2.PilotToneVoltage(i))

                FilePut(12, PT2.Single8(i))
                FilePut(12, PT2.Single9(i))
                FilePut(12, PT2.Single10(i))

                'Store the number of signals in the list
                FilePut(12, PT2.NumSignalsInList(i))
                'Put the maximum Signal CoL (varies by block)
                FilePut(12, PT2.Short2(i))
                'Store the current signal in the list
                FilePut(12, PT2.Short3(i))
                'Not used right now.. .not an issue because this will be stored
                'in a separate SignalList.. .dat file which will be updated
                'when it is selected in TBEdit
                FilePut(12, PT2.UseSignalList(i))

                'Copy the signallist file to a backup if a signal list is used
                ' (which it might now be)
                If PT2.UseSignalList(i) Then
                    'get the root of the filename so that a signal list file name
                    'can be made.
                    Dim file1(2) As String

                    ' fname must contain a dot. The text before the last dot and the text after
                    ' it are used.
                    file1(0) = fname.Substring(0, fname.LastIndexOf("."))
                    file1(1) = fname.Substring(fname.LastIndexOf(".") + 1)
                    ' Example: "C:\Data\PTBlockSetup.dat" with i = 2 gives
                    ' "C:\Data\PTBlockSetup_SigList_Block2.dat".
                    TempStr = file1(0) & "_SigList_Block" & i.ToString & "." & file1(1)
                    ' Output mode replaces any earlier list file for this block. If
                    ' NumSignalsInList(i) is 0, the file is left empty.
                    FileOpen(13, TempStr, OpenMode.Output)
                    For lp = 0 To PT2.NumSignalsInList(i) - 1
                        Dim TS As String
                        TS = SignalListArray(i, lp)
                        ' WriteLine puts quotes around strings, so existing quotes are trimmed
                        ' first to avoid doubled quotes.
                        WriteLine(13, TS.Trim(ControlChars.Quote))
                    Next lp
                    FileClose(13)

                    ' CopyFile below throws if its target already exists, so the old backup
                    ' built from fname is deleted first.
                    If My.Computer.FileSystem.FileExists(file1(0) & "_SigList_Block" & i.ToString & ".bak") Then
                        My.Computer.FileSystem.DeleteFile(file1(0) & "_SigList_Block" & i.ToString & ".bak")
                    End If
                    My.Computer.FileSystem.CopyFile(TempStr, file1(0) & "_SigList_Block" & i.ToString & ".bak")

                End If

                'boolean future to allow the future function to limit the signal list
                'without losing that information for later when the test is over.
                'REALLY the TBList should be stored in thi file as well.  But for
                'now I'll just remove the boolean once it is time for the signal
                'limit functino on TB tests and will look at the actual
                'signal list file for the answer.
                FilePut(12, PT2.Boolean3(i))
                ' The values written from here to VCTempMon are indexed by the block number i into
                ' the same arrays the channel records index by channel.
                FilePut(12, PT2.Boolean4(i))

                FilePut(12, PT.MeasureVCTemp(i))
                FilePut(12, PT.VCWireTempCoef(i))
                FilePut(12, PT.VCWireType(i))
                FilePut(12, PT.VCR0_Old(i))
                FilePut(12, PT.VCT0(i))
                FilePut(12, PT.RefImpAvgs(i))
                FilePut(12, PT2.PilotToneNextMeasTimeInMinutes(i))
                FilePut(12, PT.VCR0(i))
                FilePut(12, PT.VCRO_FirstReReading(i))
                FilePut(12, PT.VCRO_FirstRefImpReading(i))
                FilePut(12, PT.FutureSingle(i))
                '12/08 added this to store PT block specific info.. . 
                FilePut(12, PT.VCTempMon(i))
            End If


            ' Now store Strings to be saved to disk
            BlockNameStr.Value = PT.BlockName(i)
            ' Block strings are length-prefixed, so their length on disk changes with their
            ' content.
            FilePut(12, BlockNameStr.Value, , False)
            SignalNameStr.Value = PT.SignalName(i)
            FilePut(12, SignalNameStr.Value, , False)
            FilePut(12, PT.BlkVoltage(i))
            'obsolete because blocks now run on individual channels
            FilePut(12, PT.NomImp(i))
            FilePut(12, PT.TotTestTime(i))
            FilePut(12, PT.NomRes(i))
            ' These following values work in old TB but no longer in new TB
            FilePut(12, PT.MTSigCol(i))    'replaced by end limit in steady state measurements
            FilePut(12, PT.MinImpSearchBin(i))      'Min FSS Imp Search Bin Number
            FilePut(12, PT.MaxImpSearchBin(i))      'Max FSS Imp Search Bin Number
            FilePut(12, PT.UseCurrMon(i))
            FilePut(12, PT.BlkLowCurrentLimit(i))
            FilePut(12, PT.BlkHighCurrentLimit(i))
            'end obsolete values

            CustNameStr.Value = PT.CustName(i)
            FilePut(12, CustNameStr.Value, , False)
            PartNumStr.Value = PT.PartNum(i)
            FilePut(12, PartNumStr.Value, , False)
            ProjectStr.Value = PT.Project(i)
            FilePut(12, ProjectStr.Value, , False)
            SpecStr.Value = PT.Spec(i)
            FilePut(12, SpecStr.Value, , False)
            EngNameStr.Value = PT.EngName(i)
            FilePut(12, EngNameStr.Value, , False)
            StartDateStr.Value = PT.StartDate(i)
            FilePut(12, StartDateStr.Value, , False)
            EMailAddressStr.Value = PT.EMailAddress(i)
            FilePut(12, EMailAddressStr.Value, , False)

            ' Added at revision 1.6  1/2/04
            FilePutObject(12, FutureString200.Value)
            FilePutObject(12, FutureString200.Value)
            FilePutObject(12, FutureString200.Value)
            FilePutObject(12, FutureString200.Value)

            FilePut(12, PT.FinalPwr(i))
            FilePut(12, PT.StepDur(i))
            FilePut(12, PT.TBCycles(i))
            FilePut(12, PT.TBFreq(i))
            FilePut(12, PT.TBBurstSamples(i))
            FilePut(12, PT.DutyOff(i))
            FilePut(12, PT.DutyOn(i))
            FilePut(12, PT.PwrStep(i))
            FilePut(12, PT.SmoothAfterMins(i))
            FilePut(12, PT.SmoothEveryMins(i))
            FilePut(12, PT.TBPeakV(i))
            FilePut(12, PT.InitPower(i))
            FilePut(12, PT.CurrentPowerLevel(i))
            FilePut(12, PT.BlkCrestFactorDB(i))
            FilePut(12, PT.UsePwrRamp(i))
            FilePut(12, PT.UseDataSmooth(i))
            FilePut(12, PT.UseDutyCycle(i))
            PwrStepUnitsStr.Value = PT.PwrStepUnits(i)
            FilePut(12, PwrStepUnitsStr.Value, , False)
            FilePut(12, PT.FollowDutyCycle(i))
            FilePut(12, PT.TimeUnitsMult(i))
            PowerUnitsStr.Value = PT.PowerUnits(i)
            FilePut(12, PowerUnitsStr.Value, , False)
            FilePut(12, PT.SavePowerProfile(i))
            FilePut(12, PT.BlockStatus(i))
            FilePut(12, PT.RecSamples(i))
            FilePut(12, PT.FullSSPModel(i))

            ''these values work in new DT
            FilePut(12, PT.MinFsaSearchBin(i))      'Min FSS Imp Search Bin Number
            FilePut(12, PT.LogVoltage(i))         'whether to log the genorator(hs) voltage or not
            FilePut(12, PT.MinMaxAmpsLimit(i))
            FilePut(12, PT.MinAmpsPeriod(i))
            FilePut(12, PT.CheckMinMaxCurrentReading(i))
            FilePut(12, PT.ZMinFreq(i))
            FilePut(12, PT.MTFLow(i))
            FilePut(12, PT.MTFHigh(i))
            FilePut(12, PT.MTSpac(i))
            FilePut(12, PT.MTRecLength(i))
            FilePut(12, PT.SSPVoltage(i))
            FilePut(12, PT.SSPInitialRate(i))
            FilePut(12, PT.UseSSPMon(i))
            FilePut(12, PT.MaxBlockSSPMeasNum(i))
            FilePut(12, PT.AutoAdjCurrMon(i))
            FilePut(12, PT.CurrentAdjustMins(i))
            FilePut(12, PT.RemoteReportPeriod(i))
            FilePut(12, PT.EmailNotifyPeriod(i))
            FilePut(12, PT.EmailOnFailure(i))
            'ADDED 10/23/05
            FilePut(12, PT.PercentOverCurrentAdjust(i))

            FilePut(12, PT.MTCF(i))
            FilePut(12, PT.DontSmoothEnd(i))
            FilePut(12, PT.ReduceToPeak(i))
            FilePut(12, PT.SyncPwrRampAndDutyOn(i))
            FilePut(12, PT.VCTimeConstant(i))
            FilePut(12, PT.UseVoltageCorrection(i))
            FilePut(12, PT.ShutDownIfMaxVCExceeded(i))
            FilePut(12, PT.MaxVC(i))

            TempStrArray2(2, i + 1) = PT.BlockName(i)
            TempStrArray2(3, i + 1) = PT.SignalName(i)
            TempStrArray2(4, i + 1) = PT.BlkVoltage(i).ToString
            'obsolete because blocks now run on individual channels
            TempStrArray2(5, i + 1) = PT.NomImp(i).ToString
            TempStrArray2(6, i + 1) = PT.TotTestTime(i).ToString
            TempStrArray2(7, i + 1) = PT.NomRes(i).ToString
            ' These following values work in old TB but no longer in new TB
            TempStrArray2(8, i + 1) = PT.MTSigCol(i).ToString    'replaced by end limit in steady state measurements
            TempStrArray2(9, i + 1) = PT.MinImpSearchBin(i).ToString      'Min FSS Imp Search Bin Number
            TempStrArray2(10, i + 1) = PT.MaxImpSearchBin(i).ToString      'Max FSS Imp Search Bin Number
            TempStrArray2(11, i + 1) = PT.UseCurrMon(i).ToString
            TempStrArray2(12, i + 1) = PT.BlkLowCurrentLimit(i).ToString
            TempStrArray2(13, i + 1) = PT.BlkHighCurrentLimit(i).ToString
            'end obsolete values

            TempStrArray2(14, i + 1) = PT.CustName(i)
            TempStrArray2(15, i + 1) = PT.PartNum(i)
            TempStrArray2(16, i + 1) = PT.Project(i)
            TempStrArray2(17, i + 1) = PT.Spec(i)
            TempStrArray2(18, i + 1) = PT.EngName(i)
            TempStrArray2(19, i + 1) = PT.StartDate(i)
            TempStrArray2(20, i + 1) = PT.EMailAddress(i)

            TempStrArray2(21, i + 1) = PT.FinalPwr(i).ToString
            TempStrArray2(22, i + 1) = PT.StepDur(i).ToString
            TempStrArray2(23, i + 1) = PT.TBCycles(i).ToString
            TempStrArray2(24, i + 1) = PT.TBFreq(i).ToString
            TempStrArray2(25, i + 1) = PT.TBBurstSamples(i).ToString
            TempStrArray2(26, i + 1) = PT.DutyOff(i).ToString
            TempStrArray2(27, i + 1) = PT.DutyOn(i).ToString
            TempStrArray2(28, i + 1) = PT.PwrStep(i).ToString
            TempStrArray2(29, i + 1) = PT.SmoothAfterMins(i).ToString
            TempStrArray2(30, i + 1) = PT.SmoothEveryMins(i).ToString
            TempStrArray2(31, i + 1) = PT.TBPeakV(i).ToString
            TempStrArray2(32, i + 1) = PT.InitPower(i).ToString
            TempStrArray2(33, i + 1) = PT.CurrentPowerLevel(i).ToString
            TempStrArray2(34, i + 1) = PT.BlkCrestFactorDB(i).ToString
            TempStrArray2(35, i + 1) = PT.UsePwrRamp(i).ToString
            TempStrArray2(36, i + 1) = PT.UseDataSmooth(i).ToString
            TempStrArray2(37, i + 1) = PT.UseDutyCycle(i).ToString
            TempStrArray2(38, i + 1) = PT.PwrStepUnits(i)
            TempStrArray2(39, i + 1) = PT.FollowDutyCycle(i).ToString
            TempStrArray2(40, i + 1) = PT.TimeUnitsMult(i).ToString
            TempStrArray2(41, i + 1) = PT.PowerUnits(i)
            TempStrArray2(42, i + 1) = PT.SavePowerProfile(i).ToString
            TempStrArray2(43, i + 1) = PT.BlockStatus(i).ToString
            TempStrArray2(44, i + 1) = PT.RecSamples(i).ToString
            TempStrArray2(45, i + 1) = PT.FullSSPModel(i).ToString

            ''these values work in new DT
            TempStrArray2(46, i + 1) = PT.MinFsaSearchBin(i).ToString      'Min FSS Imp Search Bin Number
            TempStrArray2(47, i + 1) = PT.LogVoltage(i).ToString         'whether to log the genorator(hs) voltage or not
            TempStrArray2(48, i + 1) = PT.MinMaxAmpsLimit(i).ToString
            TempStrArray2(49, i + 1) = PT.MinAmpsPeriod(i).ToString
            TempStrArray2(50, i + 1) = PT.CheckMinMaxCurrentReading(i).ToString
            TempStrArray2(51, i + 1) = PT.ZMinFreq(i).ToString
            TempStrArray2(52, i + 1) = PT.MTFLow(i).ToString
            TempStrArray2(53, i + 1) = PT.MTFHigh(i).ToString
            TempStrArray2(54, i + 1) = PT.MTSpac(i).ToString
            TempStrArray2(55, i + 1) = PT.MTRecLength(i).ToString
            TempStrArray2(56, i + 1) = PT.SSPVoltage(i).ToString
            TempStrArray2(57, i + 1) = PT.SSPInitialRate(i).ToString
            TempStrArray2(58, i + 1) = PT.UseSSPMon(i).ToString
            TempStrArray2(59, i + 1) = PT.MaxBlockSSPMeasNum(i).ToString
            TempStrArray2(60, i + 1) = PT.AutoAdjCurrMon(i).ToString
            TempStrArray2(61, i + 1) = PT.CurrentAdjustMins(i).ToString
            TempStrArray2(62, i + 1) = PT.RemoteReportPeriod(i).ToString
            TempStrArray2(63, i + 1) = PT.EmailNotifyPeriod(i).ToString
            TempStrArray2(64, i + 1) = PT.EmailOnFailure(i).ToString
            TempStrArray2(65, i + 1) = PT.PercentOverCurrentAdjust(i).ToString

            TempStrArray2(66, i + 1) = PT.MTCF(i).ToString
            TempStrArray2(67, i + 1) = PT.DontSmoothEnd(i).ToString
            TempStrArray2(68, i + 1) = PT.ReduceToPeak(i).ToString
            TempStrArray2(69, i + 1) = PT.SyncPwrRampAndDutyOn(i).ToString
            TempStrArray2(70, i + 1) = PT.VCTimeConstant(i).ToString
            TempStrArray2(71, i + 1) = PT.UseVoltageCorrection(i).ToString
            TempStrArray2(72, i + 1) = PT.ShutDownIfMaxVCExceeded(i).ToString
            TempStrArray2(73, i + 1) = PT.MaxVC(i).ToString

            TempStrArray2(2, 0) = "Blk Name"
            TempStrArray2(3, 0) = "Sig Name"
            TempStrArray2(4, 0) = "Blk Voltage"
            TempStrArray2(5, 0) = "Nom Imp"
            TempStrArray2(6, 0) = "Tot Test Time"
            TempStrArray2(7, 0) = "Nom Res"
            ' These following values work in old TB but no longer in new TB
            TempStrArray2(8, 0) = "Max Fsa Bin"    'replaced by end limit in steady state measurements
            TempStrArray2(9, 0) = "Min Fsa Bin"      'Min FSS Imp Search Bin Number
            TempStrArray2(10, 0) = "Max Imp Bin"      'Max FSS Imp Search Bin Number
            TempStrArray2(11, 0) = "Use I Mon"
            TempStrArray2(12, 0) = "Low Block I Lim"
            TempStrArray2(13, 0) = "High Block I Lim"
            'end obsolete values

            TempStrArray2(14, 0) = "Cust Name"
            TempStrArray2(15, 0) = "Part Num"
            TempStrArray2(16, 0) = "Project"
            TempStrArray2(17, 0) = "Spec"
            TempStrArray2(18, 0) = "Eng Name"
            TempStrArray2(19, 0) = "Start Date"
            TempStrArray2(20, 0) = "Email Addr"
            TempStrArray2(21, 0) = "Final Pwr"
            TempStrArray2(22, 0) = "Step Dur"
            TempStrArray2(23, 0) = "TB Cycles"
            TempStrArray2(24, 0) = "TB Freq"
            TempStrArray2(25, 0) = "TB Samples"
            TempStrArray2(26, 0) = "Duty Off"
            TempStrArray2(27, 0) = "Duty On"
            TempStrArray2(28, 0) = "Pwr Step"
            TempStrArray2(29, 0) = "Smooth After Mins"
            TempStrArray2(30, 0) = "Smooth Every Mins"
            TempStrArray2(31, 0) = "TB Peak V"
            TempStrArray2(32, 0) = "Init Pwr"
            TempStrArray2(33, 0) = "Current Pwr"
            TempStrArray2(34, 0) = "CF"
            TempStrArray2(35, 0) = "Pwr Ramp"
            TempStrArray2(36, 0) = "Data Reduce"
            TempStrArray2(37, 0) = "Duty Cycle"
            TempStrArray2(38, 0) = "Pwr Step Units"
            TempStrArray2(39, 0) = "Follow Duty Cycle"
            TempStrArray2(40, 0) = "Time Units Mult"
            TempStrArray2(41, 0) = "Pwr Units"
            TempStrArray2(42, 0) = "Save Pwr Profile"
            TempStrArray2(43, 0) = "Block Status"
            TempStrArray2(44, 0) = "Rec Samples"
            TempStrArray2(45, 0) = "Full SSP Mod"

            ''these values work in new DT
            TempStrArray2(46, 0) = "Min Fsa Search Bin"
            TempStrArray2(47, 0) = "Log Voltage"
            TempStrArray2(48, 0) = "Min Max I Lim"
            TempStrArray2(49, 0) = "Min I Period"
            TempStrArray2(50, 0) = "Check Min Max I Read"
            TempStrArray2(51, 0) = "ZMin Freq"
            TempStrArray2(52, 0) = "MT F Low"
            TempStrArray2(53, 0) = "MT F High"
            TempStrArray2(54, 0) = "MT Spacing"
            TempStrArray2(55, 0) = "MT Rec Lenght"
            TempStrArray2(56, 0) = "MT Vrms"
            TempStrArray2(57, 0) = "MT Period"
            TempStrArray2(58, 0) = "Use SSP Mon"
            TempStrArray2(59, 0) = "Max SSP Meas Num"
            TempStrArray2(60, 0) = "Auto I Lim Adjust"
            TempStrArray2(61, 0) = "Auto I Adjust Time"
            TempStrArray2(62, 0) = "Remote Report Period"
            TempStrArray2(63, 0) = "Email Notify Period"
            TempStrArray2(64, 0) = "Email On Fail"
            TempStrArray2(65, 0) = "Percent Over I Max Adjust"

            TempStrArray2(66, 0) = "MT CF"
            TempStrArray2(67, 0) = "Dont Smooth End"
            TempStrArray2(68, 0) = "Reduce to Peak"
            TempStrArray2(69, 0) = "Duty Pwr Ramp Sync (obs)"
            TempStrArray2(70, 0) = "VC Time Const"
            TempStrArray2(71, 0) = "Use V Correction"
            TempStrArray2(72, 0) = "Unused"
            TempStrArray2(73, 0) = "Unused"

            ' Exactly 101 address entries, indexes 0 to 100, are written for each block, whether
            ' they are filled or not.
            For lp = 0 To 100
                'Put the email addresses here so that when I later use these files
                'for testing they will be the same for all tests.
                EMailAddressStr255.Value = ReportingAddresses(i, lp)
                FilePut(12, EMailAddressStr255.Value, , False)
            Next lp

            ' Now that all of the normal block info has been stored
            'now check to see if a signallist is used on his block
            'if so then store the signallist array for this block

            For lp = 0 To maxchannels - 1
                'Store BOOLEAN VALUES THAT state whether this block is
                'being tested on this channel
                FilePut(12, PT.TrackThisSensorWithThisChannel(i, lp))
            Next lp

        Next i

        ' Channel status comes after the last block. Its position therefore depends on how many
        ' blocks were written.
        For lp = 0 To maxchannels - 1   'store the status of each channel
            FilePut(12, PT.ChStatus(lp))
        Next lp

        Finally
            ' Each list file is already closed inside the loop. This closes file number 13 again.
            FileClose(13)   'the signal list file
            FileClose(12)   'the block setup file
        End Try

        'COPY THE READ ONLY LONGER VERSION OF THE BLOCK SETUP FILE
        ' note that these are read only files to make sure that blocks are not accidentally changed without
        'logging this change to the change book.

        If My.Computer.FileSystem.FileExists(fname.Substring(0, fname.IndexOf(".dat")) & ".bak") Then
            ' The old backup is deleted first because CopyFile does not overwrite an existing
            ' file.
            My.Computer.FileSystem.DeleteFile(fname.Substring(0, fname.IndexOf(".dat")) & ".bak")
        End If
        ' The backup is taken only after both files are closed, so it holds the complete file.
        My.Computer.FileSystem.CopyFile(fname, fname.Substring(0, fname.IndexOf(".dat")) & ".bak")

        If WriteChannelInfo Then
            Dim csvline As String = ","
            ' False means the CSV is overwritten on every save, not appended to.
            Using csvfile As System.IO.StreamWriter = My.Computer.FileSystem.OpenTextFileWriter(DataStoreRoot & "\Setup Info.csv", False)
            ' The leading comma leaves the first cell empty, above the column of row labels.
            csvfile.WriteLine("Current Channel Setup Info")
            For lp = 0 To maxchannels - 1
                csvline = csvline & lp.ToString & ","
            Next lp
            csvline = csvline.TrimEnd(","c)
            csvfile.WriteLine(csvline)
            csvline = ""

            For i = 1 To 18
                csvline = ""
                ' The loop runs to maxchannels inclusive: column 0 is the label and columns 1 to
                ' maxchannels are the channels. A name or comment never set is Nothing, which Trim
                ' turns into an empty cell.
                For lp = 0 To maxchannels
                    csvline = csvline & Trim(TempStrArray(i, lp)) & ","
                Next lp
                csvfile.WriteLine(csvline)
            Next i

            'write the block num here
            csvfile.WriteLine("")
            csvfile.WriteLine(",Block Num->")

            csvline = ","
            ' When one block is written, NumBlocks equals WriteBlocks. The header then numbers 0
            ' to WriteBlocks, while the rows below only hold data in that block's column.
            For lp = 0 To NumBlocks
                csvline = csvline & lp.ToString & ","
            Next lp
            csvline = csvline.TrimEnd(","c)
            csvfile.WriteLine(csvline)

            ' Rows 2 to 73 match the TempStrArray2 rows filled above. Rows 0 and 1 are never set.
            For i = 2 To 73
                csvline = ""
                ' Columns run to TotBlocks inclusive: column 0 is the label and block i is in
                ' column i + 1. Blocks not written this call have empty cells.
                For lp = 0 To PT.TotBlocks
                    csvline = csvline & TempStrArray2(i, lp) & ","
                Next lp
                'write each line
                csvfile.WriteLine(csvline.TrimEnd(","c))
            Next i
            End Using
        End If

    End Sub

End Module
