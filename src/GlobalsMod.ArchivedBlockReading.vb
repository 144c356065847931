Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Imports System.Runtime.CompilerServices

Partial Module GlobalsMod

#Region "Archiving"

#Region "Archive Reading"

    ''' <summary>
    ''' Loads an archived test from fname through file number 12 in a fixed positional order. A
    ''' leading Short chooses between chaining to ReadArchivedBlock25 and decoding a channel count
    ''' with a test status. One block header is then read into block 0, followed by 101 reporting
    ''' addresses and one record per channel. Each channel record holds its timer points, its SSP
    ''' data and its sensor-tracking data.
    ''' </summary>
    Public Sub ReadArchivedBlock(ByVal fname As String)

        Dim X As Short
        Dim Channel As Short
        Dim i As Short
        Dim J As Short
        Dim k As Short
        Dim Dummy As Short
        Dim Dummy2 As Single
        Dim Dummy3 As Single
        Dim TotalChannels As Short
        Dim ch As Short
        Dim X55 As Integer
        Dim Datasamps As Integer
        Dim TT As Integer
        Dim Version As Short


        Dim SSPDefined As Boolean
        Dim TempBool As Boolean

        ' The open sits outside the Try, so the Finally only runs once file 12 has been opened.
        FileOpen(12, fname, OpenMode.Binary)
        Try

        Dim BlkNum As Short = 0

        'Read the test type
        FileGet(12, TotalChannels)

        ' A leading value from 2 to 99, such as 16, marks the older layout and is handed to
        ' ReadArchivedBlock25. The Exit Sub below still runs the Finally.
        If TotalChannels < 100 And TotalChannels > 1 Then
            FileClose(12)
            ReadArchivedBlock25((fname))      'Chain to the original load routine for data files
            Exit Sub
        End If

        PT.TestStatus = TotalChannels

        ' The value packs the channel count with the status. For example, 800 gives 8 channels
        ' with status 0, 1601 gives 16 with status 1, and 2401 gives 24 with status 1. Below 800,
        ' maxchannels keeps its current value and the status is used unchanged.
        If PT.TestStatus < 800 Then
        ElseIf PT.TestStatus <= 801 Then
            maxchannels = 8
            PT.TestStatus = PT.TestStatus - 800
        ElseIf PT.TestStatus <= 1601 Then
            maxchannels = 16
            PT.TestStatus = PT.TestStatus - 1600
        Else
            maxchannels = 24
            PT.TestStatus = PT.TestStatus - 2400
        End If

        ' maxchannels has to be decoded first, because these bounds and the reset loop below
        ' depend on it. The last bound of 1 is only a start. Each channel with data calls
        ' RedimDataXYArrays before its points are read.
        ReDim XData(2, maxchannels - 1, 1)
        ReDim YData(2, maxchannels - 1, 1)

        PTMainForm.InitGlobals()    'Initialize all globals

        ' Every channel starts as NotUsed with zero point counts, so any channel without a data
        ' record in the file stays empty.
        For ch = 0 To maxchannels - 1       'Left over scheduled tests will wreck havoc!
            PTMainForm.RedimAndZeroTHSensorArrays(ch)
            PT.TimerPointNum(ch) = 0
            PT.SSPPntNumber(ch) = 0
            PT.THSensorPntNum(ch) = 0
            PT.ChStatus(ch) = PTStatus.NotUsed
        Next

        'First the data channel 1 stuff IS read although we don't care about it.

        FileGet(12, X)
        ' A value of 1000 or more marks version 2. Otherwise Version stays 0 and the older SSP
        ' layout below applies.
        If X >= 1000 Then
            X = X - 1000
            Version = 2
        End If
        ' From here to MaxVC the fields follow the block section order of WriteBlockSetupOnly and
        ' WritePTBlockSetupFileRev0. All of them are loaded into block 0.
        FileGet(12, BlockNameStr.Value)
        PT.BlockName(BlkNum) = BlockNameStr.Value.Trim

        FileGet(12, SignalNameStr.Value)
        PT.SignalName(BlkNum) = SignalNameStr.Value.Trim

        FileGet(12, PT.BlkVoltage(BlkNum))

        FileGet(12, PT.NomImp(BlkNum))
        If BlkNum = 0 Then Debug.Print("RAB NomImp= " & PT.NomImp(BlkNum).ToString)

        FileGet(12, PT.TotTestTime(BlkNum))
        FileGet(12, PT.NomRes(BlkNum))
        FileGet(12, PT.MTSigCol(BlkNum))
        FileGet(12, PT.MinImpSearchBin(BlkNum))
        FileGet(12, PT.MaxImpSearchBin(BlkNum))
        FileGet(12, PT.UseCurrMon(BlkNum))
        FileGet(12, PT.BlkLowCurrentLimit(BlkNum))
        FileGet(12, PT.BlkHighCurrentLimit(BlkNum))
        FileGet(12, CustNameStr.Value)
        PT.CustName(BlkNum) = CustNameStr.Value.Trim

        FileGet(12, PartNumStr.Value)
        PT.PartNum(BlkNum) = PartNumStr.Value.Trim

        FileGet(12, ProjectStr.Value)
        PT.Project(BlkNum) = ProjectStr.Value.Trim

        FileGet(12, SpecStr.Value)
        PT.Spec(BlkNum) = SpecStr.Value.Trim

        FileGet(12, EngNameStr.Value)
        PT.EngName(BlkNum) = EngNameStr.Value.Trim

        FileGet(12, StartDateStr.Value)
        PT.StartDate(BlkNum) = StartDateStr.Value.Trim

        FileGet(12, EMailAddressStr.Value)
        PT.EMailAddress(BlkNum) = EMailAddressStr.Value.Trim

        ' These are four reserved slots, read and discarded only to keep the position.
        FileGet(12, FutureString200.Value)
        FileGet(12, FutureString200.Value)
        FileGet(12, FutureString200.Value)
        FileGet(12, FutureString200.Value)

        FileGet(12, PT.FinalPwr(BlkNum))
        FileGet(12, PT.StepDur(BlkNum))
        FileGet(12, PT.TBCycles(BlkNum))
        FileGet(12, PT.TBFreq(BlkNum))
        FileGet(12, PT.TBBurstSamples(BlkNum))
        FileGet(12, PT.DutyOff(BlkNum))
        FileGet(12, PT.DutyOn(BlkNum))
        FileGet(12, PT.PwrStep(BlkNum))
        FileGet(12, PT.SmoothAfterMins(BlkNum))
        FileGet(12, PT.SmoothEveryMins(BlkNum))
        FileGet(12, PT.TBPeakV(BlkNum))
        FileGet(12, PT.InitPower(BlkNum))
        FileGet(12, PT.CurrentPowerLevel(BlkNum))
        FileGet(12, PT.BlkCrestFactorDB(BlkNum))
        FileGet(12, PT.UsePwrRamp(BlkNum))
        FileGet(12, PT.UseDataSmooth(BlkNum))
        FileGet(12, PT.UseDutyCycle(BlkNum))
        FileGet(12, PwrStepUnitsStr.Value)
        PT.PwrStepUnits(BlkNum) = PwrStepUnitsStr.Value.Trim

        FileGet(12, PT.FollowDutyCycle(BlkNum))
        FileGet(12, PT.TimeUnitsMult(BlkNum))
        FileGet(12, PowerUnitsStr.Value)
        PT.PowerUnits(BlkNum) = PowerUnitsStr.Value.Trim

        FileGet(12, PT.SavePowerProfile(BlkNum))
        FileGet(12, PT.BlockStatus(BlkNum))
        FileGet(12, PT.RecSamples(BlkNum))
        ' The stored RecSamples is read only to advance the position, and the global value
        ' replaces it.
        PT.RecSamples(BlkNum) = GlobalRecSamps
        FileGet(12, PT.FullSSPModel(BlkNum))
        FileGet(12, PT.MinFsaSearchBin(BlkNum))
        FileGet(12, PT.LogVoltage(BlkNum))
        FileGet(12, PT.MinMaxAmpsLimit(BlkNum))
        FileGet(12, PT.MinAmpsPeriod(BlkNum))
        FileGet(12, PT.CheckMinMaxCurrentReading(BlkNum))
        FileGet(12, PT.ZMinFreq(BlkNum))
        FileGet(12, PT.MTFLow(BlkNum))
        FileGet(12, PT.MTFHigh(BlkNum))
        FileGet(12, PT.MTSpac(BlkNum))
        FileGet(12, PT.MTRecLength(BlkNum))
        FileGet(12, PT.SSPVoltage(BlkNum))
        FileGet(12, PT.SSPInitialRate(BlkNum))
        FileGet(12, PT.UseSSPMon(BlkNum))
        FileGet(12, PT.MaxBlockSSPMeasNum(BlkNum))
        FileGet(12, PT.AutoAdjCurrMon(BlkNum))
        FileGet(12, PT.CurrentAdjustMins(BlkNum))
        FileGet(12, PT.RemoteReportPeriod(BlkNum))
        FileGet(12, PT.EmailNotifyPeriod(BlkNum))
        FileGet(12, PT.EmailOnFailure(BlkNum))
        FileGet(12, PT.PercentOverCurrentAdjust(BlkNum))
        FileGet(12, PT.MTCF(BlkNum))
        FileGet(12, PT.DontSmoothEnd(BlkNum))
        FileGet(12, PT.ReduceToPeak(BlkNum))
        FileGet(12, PT.SyncPwrRampAndDutyOn(BlkNum))
        FileGet(12, PT.VCTimeConstant(BlkNum))
        FileGet(12, PT.UseVoltageCorrection(BlkNum))
        FileGet(12, PT.ShutDownIfMaxVCExceeded(BlkNum))
        FileGet(12, PT.MaxVC(BlkNum))

        ' Reads 101 addresses, 0 to 100, into block 0 without trimming.
        For J = 0 To 100
            FileGet(12, EMailAddressStr255.Value)
            ReportingAddresses(BlkNum, J) = EMailAddressStr255.Value
        Next

        ' Each record names its own channel i, and data is stored under i rather than Channel. The
        ' records therefore need not be in channel order.
        For Channel = 0 To maxchannels - 1
            FileGet(12, i)
            FileGet(12, TempBool)

            ' When the flag is False, only the index and the flag are consumed, and the next
            ' record follows straight on.
            If TempBool Then        'If there IS any recorded data

                PTMainForm.Text = "Loading Archived Data Channel " & i.ToString

                PT.View(i) = True
                FileGet(12, k)
                PT.ChStatus(i) = k
                FileGet(12, PT.Block(i))
                FileGet(12, PT.TestLastTime(i))
                FileGet(12, PT.TotPauseTime(i))
                FileGet(12, PT.TestStartTime(i))
                ' LogName and Comment are read with FileGetObject to match the FilePutObject calls
                ' used when writing. The holder is first loaded with the current value.
                LogNameStr.Value = PT.LogName(PT.Block(i))
                FileGetObject(12, LogNameStr.Value)
                PT.LogName(PT.Block(i)) = LogNameStr.Value.Trim

                FileGet(12, PT.BlockMaxTimerPoint(PT.Block(i)))
                FileGet(12, PT.TimerPointNum(i))
                SpkrIDD.Value = PT.SpkrID(i)
                FileGet(12, SpkrIDD.Value)
                PT.SpkrID(i) = SpkrIDD.Value.Trim
                FileGet(12, PT.StartYear(i))
                FileGet(12, PT.Voltage(i))
                FileGet(12, PT.CrestFactorDB(i))
                FileGet(12, PT.LowCurrentLimit(i))
                FileGet(12, PT.HighCurrentLimit(i))
                FileGet(12, PT.NextCurrentLimitAdustTime(i))
                FileGet(12, PT.LastDataRedTime(i))
                FileGet(12, PT.SSPLastDataRedTime(i))

                FileGet(12, PT.NextDutyOnChangeInMinutes(i))
                FileGet(12, PT.NextDutyOffChangeInMinutes(i))
                FileGet(12, PT.NextPowerLevelChangeInMinutes(i))
                cmt.Value = PT.Comment(i)
                FileGetObject(12, cmt.Value)
                PT.Comment(i) = cmt.Value.Trim
                PTMainForm.RedimDataXYArrays(i)
                ' VData is recreated when it is missing or its first bound differs from
                ' maxchannels. Otherwise it is only grown, keeping its values. For example, a
                ' second bound of 50 with 80 points becomes 80, while a bound of 120 stays 120.
                If PT.LogVoltage(PT.Block(0)) Then
                    If VData Is Nothing OrElse VData.GetUpperBound(0) <> maxchannels - 1 Then
                        ReDim VData(maxchannels - 1, PT.TimerPointNum(i))
                    ElseIf VData.GetUpperBound(1) < PT.TimerPointNum(i) Then
                        ReDim Preserve VData(maxchannels - 1, PT.TimerPointNum(i))
                    End If
                End If
                ' Points run from 0 through TimerPointNum inclusive, so 5 gives 6 pairs. A count
                ' of 0 reads nothing, not even point 0.
                If PT.TimerPointNum(i) > 0 Then
                    For TT = 0 To PT.TimerPointNum(i)
                        FileGet(12, XData(0, i, TT))
                        FileGet(12, YData(0, i, TT))
                        If PT.LogVoltage(BlkNum) Then FileGet(12, VData(i, TT))
                    Next
                End If

                ' Older files carry no flag of their own, so the SSP section depends on the
                ' block's UseSSPMon. FileGet into the literal True or False reads a Boolean into a
                ' temporary, only consuming its bytes.
                If Version < 2 Then
                    If PT.UseSSPMon(BlkNum) = 1 Then
                        FileGet(12, True)
                        FileGet(12, PT.SSPPntNumber(i))

                        ' In this branch a count of 0 reads no points. The version-2 branch below
                        ' reads point 0 even then.
                        If PT.SSPPntNumber(i) > 0 Then
                            For X55 = 0 To PT.SSPPntNumber(i)
                                ' Each point holds MaxSSPs + 1 values.
                                For Dummy = 0 To PT.MaxSSPs
                                    FileGet(12, PT.SSPs(i, Dummy, X55))
                                Next
                            Next
                        End If
                    Else
                        FileGet(12, False)
                    End If

                Else
                    ' Version 2 stores its own flag and switches UseSSPMon on when SSP data is
                    ' present. ReDimSSPArrays runs after the count is known and before any points
                    ' are filled.
                    FileGet(12, SSPDefined)
                    If SSPDefined Then
                        PT.UseSSPMon(BlkNum) = 1
                        FileGet(12, PT.SSPPntNumber(i))
                        PTMainForm.ReDimSSPArrays()
                        For X55 = 0 To PT.SSPPntNumber(i)
                            For Dummy = 0 To PT.MaxSSPs
                                FileGet(12, PT.SSPs(i, Dummy, X55))
                            Next
                        Next
                    End If
                End If

                ' Each channel stores one tracking flag per sensor J. A set flag is followed by a
                ' count, a sensor ID and count + 1 value pairs. The second value of each pair goes
                ' to sensor index maxchannels. THSensorPntNum(i) is shared by all J, so the last
                ' tracked sensor's count is the one kept.
                For J = 0 To maxchannels - 1
                    PT.TrackThisSensorWithThisChannel(J, i) = False
                    FileGet(12, PT.TrackThisSensorWithThisChannel(J, i))
                    If PT.TrackThisSensorWithThisChannel(J, i) Then
                        FileGet(12, PT.THSensorPntNum(i))
                        ' The arrays are resized only for counts below 100000.
                        If PT.THSensorPntNum(i) < 100000 Then PTMainForm.ReDimTHSensorArrays()
                        FileGet(12, THSensorID.Value)
                        PT.THSensorID(J) = THSensorID.Value
                        For Datasamps = 0 To PT.THSensorPntNum(i)
                            FileGet(12, Dummy2)
                            SetSensorValue(i, J, Datasamps, Dummy2)

                            FileGet(12, Dummy3)

                            SetSensorValue(i, maxchannels, Datasamps, Dummy3)
                        Next
                    End If
                Next

            End If
        Next

        Finally
            ' Runs on normal completion, on an exception, and on the chained Exit Sub.
            FileClose(12)
        End Try

        ' The title is only restored when no exception escapes. Otherwise it keeps the last
        ' "Loading" text.
        PTMainForm.Text = "SYDANIA LifeTest"

    End Sub

#End Region

#End Region

End Module
