' Saves and loads one block's setup parameters as a flat binary file on VB file number 12, and
' computes a block's power from its voltage and nominal impedance. WriteBlockSetupOnly and
' ReadBlockSetupOnly list the same fields in the same order, and that order is the whole file
' format: sequential FilePut/FileGet calls store no field names, so each value is found only by
' the bytes written before it. Per-block values live in the PT and PT2 arrays indexed by block
' number. Strings pass through shared module-level holders whose Value is written or filled. Both
' routines create the headers directory if needed, close only file 12 on success, and on any
' exception close every open file and log the error.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Math
Imports Microsoft.VisualBasic.Compatibility
Imports System.Runtime.InteropServices
Imports System.IO


Partial Module GlobalsMod




    ''' <summary>
    ''' Writes block WriteBlockNum's setup to the file at BlockName, one value after another in
    ''' binary mode. Any field added, removed, reordered or retyped here must be changed the same
    ''' way in ReadBlockSetupOnly, or every value after it loads from the wrong offset.
    ''' </summary>
    Sub WriteBlockSetupOnly(ByVal BlockName As String, ByVal WriteBlockNum As Short)

        Dim k As Short, i As Short, A As Short, j As Short
        ' Holds the single file number passed to FileClose, so that only file 12 is closed and
        ' other open files are left alone.
        Dim TempCh() As Integer

        ' When BlockNotSaveYet is True for this block, the routine returns before creating the
        ' directory or opening a file, so nothing is written.
        If BlockNotSaveYet(WriteBlockNum) = True Then Exit Sub

        Try

            'NOTE make sure the save directory exists
            If My.Computer.FileSystem.DirectoryExists(DataStoreRoot + "\BlockInfo\Block Headers") = False Then
                My.Computer.FileSystem.CreateDirectory(DataStoreRoot + "\BlockInfo\Block Headers")
            End If

            ' The path is used exactly as passed, so the caller supplies the full path. The reader
            ' instead joins the headers directory with the trimmed name. If file number 12 is
            ' already in use, FileOpen throws and the Catch closes all files.
            FileOpen(12, BlockName, OpenMode.Binary)

            ' The revision comes first and is not per block. The reader loads it into the shared
            ' PT.FileRev.
            FilePut(FileNumber:=12, Value:=PT.FileRev)
            ' A indexes every per-block array below. It stays 0 until this point, so an error
            ' thrown earlier is logged against block 0.
            A = WriteBlockNum
            FilePut(FileNumber:=12, Value:=PT.MeasureVCTemp(A))
            FilePut(FileNumber:=12, Value:=PT.VCWireTempCoef(A))
            FilePut(FileNumber:=12, Value:=PT.VCWireType(A))
            FilePut(FileNumber:=12, Value:=PT.VCR0_Old(A))
            FilePut(FileNumber:=12, Value:=PT.VCT0(A))
            FilePut(FileNumber:=12, Value:=PT.RefImpAvgs(A))
            ' This field is written here and again after PilotToneVoltage. The reader reads both
            ' slots, so both must stay for the offsets to line up.
            FilePut(FileNumber:=12, Value:=PT2.PilotToneNextMeasTimeInMinutes(A))
            FilePut(FileNumber:=12, Value:=PT.VCR0(A))
            FilePut(FileNumber:=12, Value:=PT.VCRO_FirstReReading(A))
            FilePut(FileNumber:=12, Value:=PT.VCRO_FirstRefImpReading(A))
            FilePut(FileNumber:=12, Value:=PT.FutureSingle(A))
            FilePut(FileNumber:=12, Value:=PT.VCTempMon(A))
            FilePut(FileNumber:=12, Value:=PT2.MTHiResFHigh(A))
            FilePut(FileNumber:=12, Value:=PT2.MTHiResFLow(A))
            FilePut(FileNumber:=12, Value:=PT2.SSPFinalRate(A))
            FilePut(FileNumber:=12, Value:=PT2.SSPInitialRateUntil(A))
            FilePut(FileNumber:=12, Value:=PT2.SSPSpacingMult(A))
            FilePut(FileNumber:=12, Value:=PT2.NomF0(A))
            FilePut(FileNumber:=12, Value:=PT2.Mms(A))
            FilePut(FileNumber:=12, Value:=PT2.CheckImpWithPilotTone(A))
            FilePut(FileNumber:=12, Value:=PT2.PilotToneFreq(A))
            FilePut(FileNumber:=12, Value:=PT2.PilotTonePeriod(A))
            FilePut(FileNumber:=12, Value:=PT2.PilotToneVoltage(A))
            FilePut(FileNumber:=12, Value:=PT2.PilotToneNextMeasTimeInMinutes(A))

            ' The block name is trimmed before saving, so the file never holds its surrounding
            ' spaces.
            BlockNameStr.Value = PT.BlockName(A).Trim
            ' Strings go through the shared holders with StringIsFixedLength False. The reader
            ' uses the same holders and flag, so the two sides stay aligned.
            FilePut(FileNumber:=12, Value:=BlockNameStr.Value, RecordNumber:=-1, StringIsFixedLength:=False)

            SignalNameStr.Value = PT.SignalName(A).Trim

            FilePut(FileNumber:=12, Value:=SignalNameStr.Value, RecordNumber:=-1, StringIsFixedLength:=False)
            FilePut(FileNumber:=12, Value:=PT.BlkVoltage(A))
            FilePut(FileNumber:=12, Value:=PT.NomImp(A))
            FilePut(FileNumber:=12, Value:=PT.TotTestTime(A))
            FilePut(FileNumber:=12, Value:=PT.NomRes(A))
            FilePut(FileNumber:=12, Value:=PT.MTSigCol(A))
            FilePut(FileNumber:=12, Value:=PT.MinImpSearchBin(A))
            FilePut(FileNumber:=12, Value:=PT.MaxImpSearchBin(A))
            FilePut(FileNumber:=12, Value:=PT.UseCurrMon(A))
            FilePut(FileNumber:=12, Value:=PT.BlkLowCurrentLimit(A))
            FilePut(FileNumber:=12, Value:=PT.BlkHighCurrentLimit(A))

            ' The customer, part, project, spec, engineer, start date and e-mail strings are saved
            ' untrimmed, as held in PT.
            CustNameStr.Value = PT.CustName(A)
            FilePut(FileNumber:=12, Value:=CustNameStr.Value, RecordNumber:=-1, StringIsFixedLength:=False)
            PartNumStr.Value = PT.PartNum(A)
            FilePut(FileNumber:=12, Value:=PartNumStr.Value, RecordNumber:=-1, StringIsFixedLength:=False)
            ProjectStr.Value = PT.Project(A)
            FilePut(FileNumber:=12, Value:=ProjectStr.Value, RecordNumber:=-1, StringIsFixedLength:=False)
            SpecStr.Value = PT.Spec(A)
            FilePut(FileNumber:=12, Value:=SpecStr.Value, RecordNumber:=-1, StringIsFixedLength:=False)
            EngNameStr.Value = PT.EngName(A)
            FilePut(FileNumber:=12, Value:=EngNameStr.Value, RecordNumber:=-1, StringIsFixedLength:=False)
            StartDateStr.Value = PT.StartDate(A)
            FilePut(FileNumber:=12, Value:=StartDateStr.Value, RecordNumber:=-1, StringIsFixedLength:=False)
            EMailAddressStr.Value = PT.EMailAddress(A)
            FilePut(FileNumber:=12, Value:=EMailAddressStr.Value, RecordNumber:=-1, StringIsFixedLength:=False)

            ' Four placeholder object slots, each written from the same holder. The reader
            ' consumes exactly four FileGetObject calls at this position.
            FilePutObject(12, Value:=FutureString200.Value)
            FilePutObject(12, Value:=FutureString200.Value)
            FilePutObject(12, Value:=FutureString200.Value)
            FilePutObject(12, Value:=FutureString200.Value)

            FilePut(FileNumber:=12, Value:=PT.FinalPwr(A))
            FilePut(FileNumber:=12, Value:=PT.StepDur(A))
            FilePut(FileNumber:=12, Value:=PT.TBCycles(A))
            FilePut(FileNumber:=12, Value:=PT.TBFreq(A))
            FilePut(FileNumber:=12, Value:=PT.TBBurstSamples(A))
            FilePut(FileNumber:=12, Value:=PT.DutyOff(A))
            FilePut(FileNumber:=12, Value:=PT.DutyOn(A))
            FilePut(FileNumber:=12, Value:=PT.PwrStep(A))
            FilePut(FileNumber:=12, Value:=PT.SmoothAfterMins(A))
            FilePut(FileNumber:=12, Value:=PT.SmoothEveryMins(A))
            FilePut(FileNumber:=12, Value:=PT.TBPeakV(A))
            FilePut(FileNumber:=12, Value:=PT.InitPower(A))
            FilePut(FileNumber:=12, Value:=PT.CurrentPowerLevel(A))
            FilePut(FileNumber:=12, Value:=PT.BlkCrestFactorDB(A))
            FilePut(FileNumber:=12, Value:=PT.UsePwrRamp(A))
            FilePut(FileNumber:=12, Value:=PT.UseDataSmooth(A))
            FilePut(FileNumber:=12, Value:=PT.UseDutyCycle(A))

            ' The file gets the shared holder's current value, not PT.PwrStepUnits(A). The array
            ' entry is then set from that holder, so after a save both match the holder.
            FilePut(FileNumber:=12, Value:=PwrStepUnitsStr.Value, RecordNumber:=-1, StringIsFixedLength:=False)
            PT.PwrStepUnits(A) = PwrStepUnitsStr.Value
            FilePut(FileNumber:=12, Value:=PT.FollowDutyCycle(A))
            FilePut(FileNumber:=12, Value:=PT.TimeUnitsMult(A))
            ' Same pattern as the power step units: the file gets the holder's value, and
            ' PT.PowerUnits(A) is then set from it.
            FilePut(FileNumber:=12, Value:=PowerUnitsStr.Value, RecordNumber:=-1, StringIsFixedLength:=False)
            PT.PowerUnits(A) = PowerUnitsStr.Value
            FilePut(FileNumber:=12, Value:=PT.SavePowerProfile(A))
            FilePut(FileNumber:=12, Value:=PT.BlockStatus(A))
            ' The block's own RecSamples is saved first. Only after that is the in-memory value
            ' replaced by GlobalRecSamps, so the file keeps the earlier per-block value.
            FilePut(FileNumber:=12, Value:=PT.RecSamples(A))
            PT.RecSamples(A) = GlobalRecSamps

            FilePut(FileNumber:=12, Value:=PT.FullSSPModel(A))

            FilePut(FileNumber:=12, Value:=PT.MinFsaSearchBin(A))

            FilePut(FileNumber:=12, Value:=PT.LogVoltage(A))

            FilePut(FileNumber:=12, Value:=PT.MinMaxAmpsLimit(A))
            FilePut(FileNumber:=12, Value:=PT.MinAmpsPeriod(A))
            FilePut(FileNumber:=12, Value:=PT.CheckMinMaxCurrentReading(A))
            FilePut(FileNumber:=12, Value:=PT.ZMinFreq(A))
            FilePut(FileNumber:=12, Value:=PT.MTFLow(A))
            FilePut(FileNumber:=12, Value:=PT.MTFHigh(A))
            FilePut(FileNumber:=12, Value:=PT.MTSpac(A))
            FilePut(FileNumber:=12, Value:=PT.MTRecLength(A))
            FilePut(FileNumber:=12, Value:=PT.SSPVoltage(A))
            FilePut(FileNumber:=12, Value:=PT.SSPInitialRate(A))
            FilePut(FileNumber:=12, Value:=PT.UseSSPMon(A))
            FilePut(FileNumber:=12, Value:=PT.MaxBlockSSPMeasNum(A))
            FilePut(FileNumber:=12, Value:=PT.AutoAdjCurrMon(A))
            FilePut(FileNumber:=12, Value:=PT.CurrentAdjustMins(A))
            FilePut(FileNumber:=12, Value:=PT.RemoteReportPeriod(A))
            FilePut(FileNumber:=12, Value:=PT.EmailNotifyPeriod(A))
            FilePut(FileNumber:=12, Value:=PT.EmailOnFailure(A))
            FilePut(FileNumber:=12, Value:=PT.PercentOverCurrentAdjust(A))
            FilePut(FileNumber:=12, Value:=PT.MTCF(A))
            FilePut(FileNumber:=12, Value:=PT.DontSmoothEnd(A))
            FilePut(FileNumber:=12, Value:=PT.ReduceToPeak(A))
            FilePut(FileNumber:=12, Value:=PT.SyncPwrRampAndDutyOn(A))
            FilePut(FileNumber:=12, Value:=PT.VCTimeConstant(A))
            FilePut(FileNumber:=12, Value:=PT.UseVoltageCorrection(A))
            FilePut(FileNumber:=12, Value:=PT.ShutDownIfMaxVCExceeded(A))
            FilePut(FileNumber:=12, Value:=PT.MaxVC(A))

            ' Writes 101 slots (0 to 100), each holding the block's own reporting address. The reader
            ' loads them into ReportingAddresses(A, 0..100).
            For i = 0 To 100
                ' Each address is copied into the shared 255-length holder before writing, so the
                ' same holder serves all 101 slots.
                EMailAddressStr255.Value = ReportingAddresses(A, i)
                FilePut(FileNumber:=12, Value:=EMailAddressStr255.Value, RecordNumber:=-1, StringIsFixedLength:=False)
            Next i

            ' Closes only file 12 by passing its number in a one-element array.
            ReDim TempCh(0)
            TempCh(0) = 12
            FileClose(TempCh)

        Catch ex As Exception
            FileClose() 'closes all files
            ' ErrorToString gives the message of the current error. A is the block index only if
            ' the failure came after it was set; otherwise it is 0.
            LogError("Error WriteBlockSetupOnly  Error = " & ErrorToString(), True, 0, A)
        End Try

    End Sub
    ''' <summary>
    ''' Loads the fields saved by WriteBlockSetupOnly into block FillBlockNum's entries in PT, PT2
    ''' and ReportingAddresses, reading in the identical order. The file is found in the headers
    ''' directory under the trimmed BlockName.
    ''' </summary>
    Sub ReadBlockSetupOnly(ByVal BlockName As String, ByRef BSU As Boolean, ByVal FillBlockNum As Short)

        'This loads all the general parameters to block #FillBlockNum based upon what is in BlockName

        Dim k As Short, j As Short, A As Short, i As Short
        Dim TempCh() As Integer

        Try

            'Block Setup Info Files
            If My.Computer.FileSystem.DirectoryExists(DataStoreRoot + "\BlockInfo\Block Headers") = False Then
                My.Computer.FileSystem.CreateDirectory(DataStoreRoot + "\BlockInfo\Block Headers")
            End If

            ' The path is built from the headers directory and the trimmed name, so callers pass
            ' only the file name here.
            FileOpen(12, DataStoreRoot + "\BlockInfo\Block Headers\" + BlockName.Trim, OpenMode.Binary, , OpenShare.Default)

            ' The revision is read into the shared PT.FileRev with no check against it. The rest
            ' of the layout is read as this routine expects it.
            FileGet(12, PT.FileRev)
            ' A stays 0 until here, so a failure in opening the file is logged against block 0.
            A = FillBlockNum
            FileGet(FileNumber:=12, Value:=PT.MeasureVCTemp(A))
            FileGet(FileNumber:=12, Value:=PT.VCWireTempCoef(A))
            FileGet(FileNumber:=12, Value:=PT.VCWireType(A))
            FileGet(FileNumber:=12, Value:=PT.VCR0_Old(A))
            FileGet(FileNumber:=12, Value:=PT.VCT0(A))
            FileGet(FileNumber:=12, Value:=PT.RefImpAvgs(A))
            ' This field is read twice, like the writer writes it twice. The later read overwrites
            ' this one with the second saved copy.
            FileGet(FileNumber:=12, Value:=PT2.PilotToneNextMeasTimeInMinutes(A))
            FileGet(FileNumber:=12, Value:=PT.VCR0(A))
            FileGet(FileNumber:=12, Value:=PT.VCRO_FirstReReading(A))
            FileGet(FileNumber:=12, Value:=PT.VCRO_FirstRefImpReading(A))
            FileGet(FileNumber:=12, Value:=PT.FutureSingle(A))
            FileGet(FileNumber:=12, Value:=PT.VCTempMon(A))
            FileGet(FileNumber:=12, Value:=PT2.MTHiResFHigh(A))
            FileGet(FileNumber:=12, Value:=PT2.MTHiResFLow(A))
            FileGet(FileNumber:=12, Value:=PT2.SSPFinalRate(A))
            FileGet(FileNumber:=12, Value:=PT2.SSPInitialRateUntil(A))
            FileGet(FileNumber:=12, Value:=PT2.SSPSpacingMult(A))
            FileGet(FileNumber:=12, Value:=PT2.NomF0(A))
            FileGet(FileNumber:=12, Value:=PT2.Mms(A))
            FileGet(FileNumber:=12, Value:=PT2.CheckImpWithPilotTone(A))
            FileGet(FileNumber:=12, Value:=PT2.PilotToneFreq(A))
            FileGet(FileNumber:=12, Value:=PT2.PilotTonePeriod(A))
            FileGet(FileNumber:=12, Value:=PT2.PilotToneVoltage(A))
            FileGet(FileNumber:=12, Value:=PT2.PilotToneNextMeasTimeInMinutes(A))


            ' The block name is stored as read, without a Trim. That works because the writer
            ' trimmed it before saving.
            FileGet(12, Value:=BlockNameStr.Value, StringIsFixedLength:=False)
            PT.BlockName(A) = BlockNameStr.Value

            'Signal Name

            FileGet(FileNumber:=12, Value:=SignalNameStr.Value, StringIsFixedLength:=False)
            ' The signal name is trimmed again on load, which also strips any padding the holder
            ' carries.
            PT.SignalName(A) = Trim(SignalNameStr.Value)

            FileGet(12, PT.BlkVoltage(A))
            FileGet(12, PT.NomImp(A))
            ' Debug.Print runs only in debug builds, so this traces block 0's nominal impedance
            ' there and nothing in release.
            If A = 0 Then
                Debug.Print("RBSO NomImp= " + PT.NomImp(A).ToString)
            End If
            FileGet(12, PT.TotTestTime(A))
            FileGet(12, PT.NomRes(A))
            FileGet(12, PT.MTSigCol(A))
            FileGet(12, PT.MinImpSearchBin(A))
            FileGet(12, PT.MaxImpSearchBin(A))
            FileGet(12, PT.UseCurrMon(A))
            FileGet(12, PT.BlkLowCurrentLimit(A))
            FileGet(12, PT.BlkHighCurrentLimit(A))

            ' Each string is read into its shared holder and then copied into the block's array
            ' entry, mirroring the writer's holders.
            FileGet(12, Value:=CustNameStr.Value, StringIsFixedLength:=False)
            PT.CustName(A) = CustNameStr.Value

            FileGet(12, Value:=PartNumStr.Value, StringIsFixedLength:=False)
            PT.PartNum(A) = PartNumStr.Value

            FileGet(12, Value:=ProjectStr.Value, StringIsFixedLength:=False)
            PT.Project(A) = ProjectStr.Value

            FileGet(12, Value:=SpecStr.Value, StringIsFixedLength:=False)
            PT.Spec(A) = SpecStr.Value

            FileGet(12, Value:=EngNameStr.Value, StringIsFixedLength:=False)
            PT.EngName(A) = EngNameStr.Value

            FileGet(12, Value:=StartDateStr.Value, StringIsFixedLength:=False)
            PT.StartDate(A) = StartDateStr.Value

            FileGet(12, Value:=EMailAddressStr.Value, StringIsFixedLength:=False)
            PT.EMailAddress(A) = EMailAddressStr.Value

            'obsoleted future string.
            FileGetObject(12, Value:=FutureString200.Value)
            ' These four reads skip the four placeholder slots. Their contents are discarded into
            ' the shared holder.
            FileGetObject(12, Value:=FutureString200.Value)
            FileGetObject(12, Value:=FutureString200.Value)
            FileGetObject(12, Value:=FutureString200.Value)

            FileGet(12, PT.FinalPwr(A))
            FileGet(12, PT.StepDur(A))
            FileGet(12, PT.TBCycles(A))
            FileGet(12, PT.TBFreq(A))
            FileGet(12, PT.TBBurstSamples(A))
            FileGet(12, PT.DutyOff(A))
            FileGet(12, PT.DutyOn(A))
            FileGet(12, PT.PwrStep(A))
            FileGet(12, PT.SmoothAfterMins(A))
            FileGet(12, PT.SmoothEveryMins(A))
            FileGet(12, PT.TBPeakV(A))
            FileGet(12, PT.InitPower(A))
            FileGet(12, PT.CurrentPowerLevel(A))
            FileGet(12, PT.BlkCrestFactorDB(A))
            FileGet(12, PT.UsePwrRamp(A))
            FileGet(12, PT.UseDataSmooth(A))

            FileGet(FileNumber:=12, Value:=PT.UseDutyCycle(A))
            FileGet(FileNumber:=12, Value:=PwrStepUnitsStr.Value, StringIsFixedLength:=False)
            PT.PwrStepUnits(A) = PwrStepUnitsStr.Value
            FileGet(12, PT.FollowDutyCycle(A))
            FileGet(12, PT.TimeUnitsMult(A))
            FileGet(12, Value:=PowerUnitsStr.Value, StringIsFixedLength:=False)
            PT.PowerUnits(A) = PowerUnitsStr.Value
            FileGet(12, PT.SavePowerProfile(A))
            FileGet(12, PT.BlockStatus(A))
            FileGet(12, PT.RecSamples(A))

            ' The value just read from the file is replaced at once by GlobalRecSamps, so the
            ' saved RecSamples only advances the read position.
            PT.RecSamples(A) = GlobalRecSamps

            FileGet(12, PT.FullSSPModel(A))

            FileGet(12, PT.MinFsaSearchBin(A))

            'Voltage Recording Option
            FileGet(12, PT.LogVoltage(A))

            FileGet(12, PT.MinMaxAmpsLimit(A))
            FileGet(12, PT.MinAmpsPeriod(A))
            FileGet(12, PT.CheckMinMaxCurrentReading(A))
            FileGet(12, PT.ZMinFreq(A))
            FileGet(12, PT.MTFLow(A))
            FileGet(12, PT.MTFHigh(A))
            FileGet(12, PT.MTSpac(A))
            FileGet(12, PT.MTRecLength(A))
            FileGet(12, PT.SSPVoltage(A))
            FileGet(12, PT.SSPInitialRate(A))
            FileGet(12, PT.UseSSPMon(A))
            FileGet(12, PT.MaxBlockSSPMeasNum(A))
            FileGet(12, PT.AutoAdjCurrMon(A))
            FileGet(12, PT.CurrentAdjustMins(A))
            FileGet(12, PT.RemoteReportPeriod(A))
            FileGet(12, PT.EmailNotifyPeriod(A))
            FileGet(12, PT.EmailOnFailure(A))
            FileGet(12, PT.PercentOverCurrentAdjust(A))

            FileGet(12, PT.MTCF(A))
            FileGet(12, PT.DontSmoothEnd(A))
            FileGet(12, PT.ReduceToPeak(A))
            FileGet(12, PT.SyncPwrRampAndDutyOn(A))
            FileGet(12, PT.VCTimeConstant(A))
            FileGet(12, PT.UseVoltageCorrection(A))
            FileGet(12, PT.ShutDownIfMaxVCExceeded(A))
            ' MaxVC is the last scalar. The 101 address strings must follow it in the file.
            FileGet(12, PT.MaxVC(A))

            'This loop reads the array of reporting address strings.
            For i = 0 To 100
                ' There are 101 reads for indices 0 to 100, matching the writer's loop. Each
                ' address is trimmed before it is stored.
                FileGet(FileNumber:=12, Value:=EMailAddressStr255.Value, StringIsFixedLength:=False)
                ReportingAddresses(A, i) = Trim(EMailAddressStr255.Value)
            Next i

            ' Closes only file 12, leaving any other open files untouched.
            ReDim TempCh(0)
            TempCh(0) = 12
            FileClose(TempCh)

        Catch ex As Exception
            FileClose() 'closes all files
            ' The log tag reads "ReadBlockInfo" rather than this routine's name. A is 0 if the
            ' error came before it was set.
            LogError("Error ReadBlockInfo  Error = " & ErrorToString(), True, 0, A)
        End Try

    End Sub
    ''' <summary>
    ''' Returns the block's power as voltage squared over nominal impedance, as a Single.
    ''' </summary>
    Function CurPower(ByVal ChNumb As Short) As Single

        ' The ^ operator yields a Double, so the division is done in Double. For example, Voltage
        ' 10 and NomImp 8 give 100 / 8 = 12.5. A NomImp of 0 gives Infinity instead of an
        ' exception, and NaN when the voltage is also 0.
        CurPower = CSng((PT.Voltage(ChNumb) ^ 2) / PT.NomImp(ChNumb))

    End Function


End Module
