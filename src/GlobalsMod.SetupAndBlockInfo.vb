' Saves and restores test-block configuration held in the shared PT and PT2 structures, using VB
' file-number binary I/O. WriteTestSetupInfo normalises unused channels, then writes a master
' setup file followed by one header file per block, retrying the whole sequence when a file is
' locked. ReadBlockInfo reads one header file field by field, either as the global setup (block
' count, channel statuses, slot 0, comments) or into a chosen block slot. Its read order is the
' file layout, so any field change must keep the same sequence and types. Errors in both routines
' are logged, not rethrown.
Option Strict Off
Option Explicit On

Imports System
Imports Microsoft.VisualBasic.Compatibility
Imports System.IO.Ports
Imports System.Security.AccessControl
Imports System.IO

Partial Module GlobalsMod

    Public Sub WriteTestSetupInfo()
        Dim b, i As Short
        Dim ShowWarning As Boolean
        Dim errorcounter As Short
        ' Nothing is written while archive data is being viewed.
        If ViewingArchiveData Then
            Exit Sub
        End If
' The Catch jumps back here, so a retry restarts the whole sequence, including files already
' written on the failed attempt.
tryagain:
        Try
            For i = 0 To maxchannels - 1
                ' An unused channel gets block index maxchannels, one past the last valid index,
                ' so it matches no real block; its speaker ID is cleared.
                If PT.ChStatus(i) = PTStatus.NotUsed Then
                    PT.Block(i) = maxchannels
                    PT.SpkrID(i) = ""
                    b = b + 1
                End If
            Next i
            Dim tempstr As String
            tempstr = PTMainForm.cmbMainBlockSelector.Text

            ' The master setup file is written before any per-block header.
            WritePTBlockSetup(DataStoreRoot & "\PTBlockSetup.dat", 99, True)
            For i = 0 To PT.TotBlocks - 1
                ' Controls on PTBlock are only read once its handle exists; then the block it
                ' shows is skipped while _Command1_3 is enabled, leaving that header file
                ' untouched.
                If PTBlock.IsHandleCreated Then
                    If PT.BlockName(i) = PTBlock.cmbBlockName.Text AndAlso PTBlock._Command1_3.Enabled Then
                        Continue For
                    End If
                End If
                ' Header files are named after the trimmed block name plus ".bsu" in the Block
                ' Headers folder, the same folder ReadBlockInfo opens.
                WriteBlockSetupOnly(DataStoreRoot & "\BlockInfo\Block Headers\" & Trim(PT.BlockName(i)) & ".bsu", i)
            Next i
            ShowWarning = False
            ' Second pass re-applies the unused-channel block index and sets ShowWarning if any
            ' channel is in DutyOff status.
            For i = 0 To maxchannels - 1
                If PT.ChStatus(i) = PTStatus.NotUsed Then
                    PT.Block(i) = maxchannels
                Else
                    If PT.ChStatus(i) = PTStatus.DutyOff Then
                        ShowWarning = True
                    End If
                End If
            Next i

            If Not ShowWarning Then
                For i = 0 To maxchannels - 1
                    If PT.View(i) Then
                    Else
                    End If
                Next i
            End If
            Exit Sub
        Catch
            ' Only a file-in-use error is retried; errorcounter starts at 0, so there are at most
            ' 5 retries (6 attempts), each after PauseTimer(0.5) and a DoEvents call.
            If ErrorToString.Contains("process cannot access the file") And errorcounter < 5 Then
                errorcounter += 1
                PauseTimer(0.5)
                My.Application.DoEvents()
                GoTo tryagain
            End If
            ' FileClose with no argument closes every file opened with FileOpen, releasing
            ' whatever the failed write left open.
            FileClose()
            LogError("Error WriteTestSetupInfo  Error = " & ErrorToString(), True, 0, 0)
        End Try
        errorcounter = 0

    End Sub
    ''' <summary>
    ''' With BSU False the file is read as the global setup into slot 0 and also sets TotBlocks,
    ''' channel statuses, block name, sensor tracking and comments; with BSU True only block fields
    ''' are read into slot FillBlockNum. BSU is never changed here.
    ''' </summary>
    Public Sub ReadBlockInfo(ByVal BlockName As String, ByRef BSU As Boolean, ByVal FillBlockNum As Short)
        Dim i, j As Short
        Dim t, ch As Short
        Try
            Dim U As Short
            If BSU Then
                If Not My.Computer.FileSystem.DirectoryExists(DataStoreRoot & "\BlockInfo\Block Headers") Then
                    My.Computer.FileSystem.CreateDirectory(DataStoreRoot & "\BlockInfo\Block Headers")
                End If
                FileOpen(12, DataStoreRoot & "\BlockInfo\Block Headers\" & BlockName.Trim, OpenMode.Binary)
            Else
                If Not My.Computer.FileSystem.DirectoryExists(DataStoreRoot & "\BlockInfo\Block Headers") Then
                    My.Computer.FileSystem.CreateDirectory(DataStoreRoot & "\BlockInfo\Block Headers")
                End If
                FileOpen(12, DataStoreRoot & "\BlockInfo\Block Headers\" & BlockName.Trim, OpenMode.Binary)
            End If
            ' The leading Short is the block count, applied only in global mode but always read to
            ' keep the position right.
            FileGet(12, U)

            If Not BSU Then
                PT.TotBlocks = U
            End If
            FileGet(12, PT.FileRev)
            FileGet(12, PT.TestStatus)
            If Not BSU Then
                For ch = 0 To maxchannels - 1
                    ' Each channel takes two Shorts; the first is overwritten by the second, which
                    ' becomes ChStatus.
                    FileGet(12, t)
                    FileGet(12, t)
                    PT.ChStatus(ch) = t
                Next
            End If
            ' t selects the target slot: 0 for the global read, FillBlockNum otherwise.
            If Not BSU Then
                t = 0
            Else
                t = FillBlockNum
            End If

            ' FileRev gates optional groups: above 0 adds VC and SSP fields, above 1 adds NomF0
            ' and Mms, above 2 adds pilot-tone settings. A revision 2 file skips the pilot-tone
            ' group, so the block name is read directly after Mms.
            If PT.FileRev > 0 Then
                FileGet(12, PT.MeasureVCTemp(t))
                FileGet(12, PT.VCWireTempCoef(t))
                FileGet(12, PT.VCWireType(t))
                FileGet(12, PT.VCR0_Old(t))
                FileGet(12, PT.VCT0(t))
                FileGet(12, PT.RefImpAvgs(t))
                FileGet(12, PT2.PilotToneNextMeasTimeInMinutes(t))
                FileGet(12, PT.VCR0(t))
                FileGet(12, PT.VCRO_FirstReReading(t))
                FileGet(12, PT.VCRO_FirstRefImpReading(t))
                FileGet(12, PT.FutureSingle(t))
                FileGet(12, PT.VCTempMon(t))
            End If
            If PT.FileRev > 0 Then
                FileGet(12, PT2.MTHiResFHigh(t))
                FileGet(12, PT2.MTHiResFLow(t))
                FileGet(12, PT2.SSPFinalRate(t))
                FileGet(12, PT2.SSPInitialRateUntil(t))
                FileGet(12, PT2.SSPSpacingMult(t))
            End If
            If PT.FileRev > 1 Then
                FileGet(12, PT2.NomF0(t))
                FileGet(12, PT2.Mms(t))
            End If
            If PT.FileRev > 2 Then
                FileGet(12, PT2.CheckImpWithPilotTone(t))
                FileGet(12, PT2.PilotToneFreq(t))
                FileGet(12, PT2.PilotTonePeriod(t))
                FileGet(12, PT2.PilotToneVoltage(t))
                ' For FileRev 3 and above this read replaces the value read earlier into the same
                ' element.
                FileGet(12, PT2.PilotToneNextMeasTimeInMinutes(t))

            End If

            ' The fixed-length .Value holders decide how many bytes each string read consumes; the
            ' block name is stored only in global mode.
            FileGet(12, BlockNameStr.Value)
            If Not BSU Then
                PT.BlockName(t) = BlockNameStr.Value
            End If
            FileGet(12, SignalNameStr.Value)
            PT.SignalName(t) = Trim(SignalNameStr.Value)
            FileGet(12, PT.BlkVoltage(t))
            FileGet(12, PT.NomImp(t))
            If t = 0 Then
                Debug.Print("RBI NomImp= " + PT.NomImp(t).ToString)
            End If
            FileGet(12, PT.TotTestTime(t))
            FileGet(12, PT.NomRes(t))

            FileGet(12, PT.MTSigCol(t))

            FileGet(12, PT.MinImpSearchBin(t))
            FileGet(12, PT.MaxImpSearchBin(t))
            FileGet(12, PT.UseCurrMon(t))
            FileGet(12, PT.BlkLowCurrentLimit(t))
            FileGet(12, PT.BlkHighCurrentLimit(t))

            FileGet(12, CustNameStr.Value)
            PT.CustName(t) = CustNameStr.Value
            FileGet(12, PartNumStr.Value)
            PT.PartNum(t) = PartNumStr.Value
            FileGet(12, ProjectStr.Value)
            PT.Project(t) = ProjectStr.Value
            FileGet(12, SpecStr.Value)
            PT.Spec(t) = SpecStr.Value
            FileGet(12, EngNameStr.Value)
            PT.EngName(t) = EngNameStr.Value
            FileGet(12, StartDateStr.Value)
            PT.StartDate(t) = StartDateStr.Value
            FileGet(12, EMailAddressStr.Value)
            PT.EMailAddress(t) = EMailAddressStr.Value
            ' Four reserved fields are read into the same holder and discarded, only to advance
            ' the file position.
            FileGetObject(12, FutureString200.Value)
            FileGetObject(12, FutureString200.Value)
            FileGetObject(12, FutureString200.Value)
            FileGetObject(12, FutureString200.Value)
            FileGet(12, PT.FinalPwr(t))
            FileGet(12, PT.StepDur(t))
            FileGet(12, PT.TBCycles(t))
            FileGet(12, PT.TBFreq(t))
            FileGet(12, PT.TBBurstSamples(t))
            FileGet(12, PT.DutyOff(t))
            FileGet(12, PT.DutyOn(t))
            FileGet(12, PT.PwrStep(t))
            FileGet(12, PT.SmoothAfterMins(t))
            FileGet(12, PT.SmoothEveryMins(t))
            FileGet(12, PT.TBPeakV(t))
            FileGet(12, PT.InitPower(t))
            FileGet(12, PT.CurrentPowerLevel(t))
            FileGet(12, PT.BlkCrestFactorDB(t))
            FileGet(12, PT.UsePwrRamp(t))
            FileGet(12, PT.UseDataSmooth(t))
            FileGet(12, PT.UseDutyCycle(t))
            FileGet(12, PwrStepUnitsStr.Value)
            PT.PwrStepUnits(t) = PwrStepUnitsStr.Value
            FileGet(12, PT.FollowDutyCycle(t))
            FileGet(12, PT.TimeUnitsMult(t))
            FileGet(12, PowerUnitsStr.Value)
            PT.PowerUnits(t) = PowerUnitsStr.Value
            FileGet(12, PT.SavePowerProfile(t))
            FileGet(12, PT.BlockStatus(t))
            FileGet(12, PT.RecSamples(t))
            ' The stored sample count is read to advance the position but then replaced by
            ' GlobalRecSamps.
            PT.RecSamples(t) = GlobalRecSamps
            FileGet(12, PT.FullSSPModel(t))
            FileGet(12, PT.MinFsaSearchBin(t))
            FileGet(12, PT.LogVoltage(t))
            FileGet(12, PT.MinMaxAmpsLimit(t))
            FileGet(12, PT.MinAmpsPeriod(t))

            FileGet(12, PT.CheckMinMaxCurrentReading(t))
            FileGet(12, PT.ZMinFreq(t))
            FileGet(12, PT.MTFLow(t))
            FileGet(12, PT.MTFHigh(t))
            FileGet(12, PT.MTSpac(t))
            FileGet(12, PT.MTRecLength(t))
            FileGet(12, PT.SSPVoltage(t))
            FileGet(12, PT.SSPInitialRate(t))
            FileGet(12, PT.UseSSPMon(t))
            FileGet(12, PT.MaxBlockSSPMeasNum(t))
            FileGet(12, PT.AutoAdjCurrMon(t))
            FileGet(12, PT.CurrentAdjustMins(t))
            FileGet(12, PT.RemoteReportPeriod(t))
            FileGet(12, PT.EmailNotifyPeriod(t))
            FileGet(12, PT.EmailOnFailure(t))
            FileGet(12, PT.PercentOverCurrentAdjust(t))


            FileGet(12, PT.MTCF(t))
            FileGet(12, PT.DontSmoothEnd(t))
            FileGet(12, PT.ReduceToPeak(t))
            FileGet(12, PT.SyncPwrRampAndDutyOn(t))
            FileGet(12, PT.VCTimeConstant(t))
            FileGet(12, PT.UseVoltageCorrection(t))
            FileGet(12, PT.ShutDownIfMaxVCExceeded(t))
            FileGet(12, PT.MaxVC(t))

            ' 0 To 100 reads 101 reporting addresses, each trimmed before storing in row t.
            For i = 0 To 100
                FileGet(12, EMailAddressStr255.Value)
                ReportingAddresses(t, i) = Trim(EMailAddressStr255.Value)
            Next


            If Not BSU Then
                For ch = 0 To maxchannels - 1
                    FileGet(12, PT.TrackThisSensorWithThisChannel(t, ch))
                Next ch
                ' Each comment record is a channel index followed by text; the text goes to
                ' PT.Comment at the index read from the file, not at the loop counter.
                For ch = 0 To maxchannels - 1
                    FileGet(12, j)
                    FileGet(12, cmt.Value)
                    PT.Comment(j) = cmt.Value.Trim
                Next
            End If

            ' On success only file number 12 is closed.
            FileClose(12)

            Exit Sub
        Catch
            ' ch and t are passed to LogError, so the log shows the channel and slot being read
            ' when the failure occurred.
            FileClose()
            LogError("Error ReadBlockInfo  Error = " & ErrorToString(), True, ch, t)
            Exit Sub
        End Try
    End Sub


End Module
