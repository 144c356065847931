Option Strict Off
Option Explicit On


Imports Microsoft.VisualBasic.Compatibility
Partial Module GlobalsMod
    ''' <summary>
    ''' Copied into PT.RecSamples for the block after each archive load, so every channel in a block
    ''' uses the same sample count no matter what the archive stored.
    ''' </summary>
    Public GlobalRecSamps As Integer

    ''' <summary>
    ''' Indexed as (trace set 0 to 2, channel, point). The archive loader fills only set 0, while
    ''' ReadPTLogFile fills set AX.
    ''' </summary>
    Public XData(,,) As Single
    Public YData(,,) As Single
    ''' <summary>
    ''' Indexed as (channel, point), beside XData and YData. Points are read into it only when the
    ''' block's LogVoltage flag is set.
    ''' </summary>
    Public VData(,) As Single
    Public LogVoltage As Boolean
    Public TestStartTime As Single
    ''' <summary>
    ''' Indexed as (block, entry). The archive loader fills entries 0 to 100, which is 101 addresses
    ''' per block.
    ''' </summary>
    Public ReportingAddresses(,) As String
    Public FutureSingle As Single
    Public PT2 As PTInfo2



    ''' <summary>
    ''' Reads a binary archive in a fixed order: general header, block settings, PT2 extras, 101
    ''' reporting addresses, then one record per channel. Each FileGet advances the file position,
    ''' so the reads must stay in exactly this order and with these types. BlockIdx is never
    ''' assigned and keeps its default of 0, so every block-level field lands in slot 0.
    ''' </summary>
    Public Sub ReadArchivedBlock25(ByVal fname As String)
        Dim Block As Short
        Dim Status As Short
        Dim Channel As Short
        Dim LogChannel As Short
        Dim Yr, Month, Day, hour, Min, sec As Short
        Dim MaxXYPairs As Short
        Dim I As Short
        Dim J As Short
        Dim Temp As Boolean
        Dim QQ As Short
        Dim qq2 As Integer
        Dim blkanderror As Boolean
        Dim BoolBlock As Short
        Dim BlockIdx As Short
        Dim Temp1 As Single
        Dim Temp2 As Single

        ' The file is opened before the Try, so an open failure goes straight to the caller. The
        ' Finally below therefore never runs for a file that did not open.
        FileOpen(12, fname, OpenMode.Binary)
        Try

        'Read In General Info
        FileGet(12, MaxXYPairs)
        FileGet(12, PT.TestStatus)
        FileGet(12, maxchannels)
        FileGet(12, Yr)
        FileGet(12, Month)
        FileGet(12, Day)
        FileGet(12, hour)
        FileGet(12, Min)
        FileGet(12, sec)
        FileGet(12, Block)
        FileGet(12, Channel)
        FileGet(12, LogChannel)

        ' These ReDims drop any data already loaded and leave room for only two points per
        ' channel. RedimDataXYArrays must grow the arrays before a channel's points are read.
        ReDim XData(2, maxchannels - 1, 1)
        ReDim YData(2, maxchannels - 1, 1)

        ' InitGlobals runs before the per-channel resets, so the loop below overrides whatever it
        ' set for point counts and status.
        PTMainForm.InitGlobals()

        For J = 0 To maxchannels - 1
            PTMainForm.RedimAndZeroTHSensorArrays(J)
            PT.TimerPointNum(J) = 0
            PT.SSPPntNumber(J) = 0
            PT.THSensorPntNum(J) = 0
            ' Every channel starts as NotUsed. Only channels whose record flag is True get a
            ' status from the file below.
            PT.ChStatus(J) = PTStatus.NotUsed
        Next J

        ' The value is read only to advance past its bytes in the file.
        FileGet(12, BoolBlock) 'This is not a good reading it is a column storing each BoolBlock, only read for reference

        'Read BlockNameStr
        FileGet(12, BlockNameStr.Value)
        ' Fixed-length strings come back padded, and Trim strips the padding before the value is
        ' stored.
        PT.BlockName(BlockIdx) = BlockNameStr.Value.Trim

        'Read SignalNameStr
        FileGet(12, SignalNameStr.Value)
        PT.SignalName(BlockIdx) = SignalNameStr.Value.Trim

        FileGet(12, PT.BlkVoltage(BlockIdx))
        FileGet(12, PT.NomImp(BlockIdx))
        FileGet(12, PT.TotTestTime(BlockIdx))

        FileGet(12, PT.NomRes(BlockIdx))
        FileGet(12, PT.MTSigCol(BlockIdx))
        FileGet(12, PT.MinImpSearchBin(BlockIdx))
        FileGet(12, PT.MaxImpSearchBin(BlockIdx))
        FileGet(12, PT.UseCurrMon(BlockIdx))
        FileGet(12, PT.BlkLowCurrentLimit(BlockIdx))
        FileGet(12, PT.BlkHighCurrentLimit(BlockIdx))

        'Read CustNameStr
        FileGet(12, CustNameStr.Value)
        PT.CustName(BlockIdx) = CustNameStr.Value.Trim

        'Read PartNumStr
        FileGet(12, PartNumStr.Value)
        PT.PartNum(BlockIdx) = PartNumStr.Value.Trim

        'Read ProjectStr
        FileGet(12, ProjectStr.Value)
        PT.Project(BlockIdx) = ProjectStr.Value.Trim

        'Read SpecStr
        FileGet(12, SpecStr.Value)
        PT.Spec(BlockIdx) = SpecStr.Value.Trim

        'Read EngNameStr
        FileGet(12, EngNameStr.Value)
        PT.EngName(BlockIdx) = EngNameStr.Value.Trim

        'Read StartDateStr
        FileGet(12, StartDateStr.Value)
        PT.StartDate(BlockIdx) = StartDateStr.Value.Trim

        'Read EMailAddressStr
        FileGet(12, EMailAddressStr.Value)
        PT.EMailAddress(BlockIdx) = EMailAddressStr.Value.Trim
        ' These four reads skip reserved 200-character fields so the next read starts at the right
        ' byte.
        FileGet(12, FutureString200.Value)
        FileGet(12, FutureString200.Value)
        FileGet(12, FutureString200.Value)
        FileGet(12, FutureString200.Value)

        FileGet(12, PT.FinalPwr(BlockIdx))
        FileGet(12, PT.StepDur(BlockIdx))
        FileGet(12, PT.TBCycles(BlockIdx))
        FileGet(12, PT.TBFreq(BlockIdx))
        FileGet(12, PT.TBBurstSamples(BlockIdx))
        FileGet(12, PT.DutyOff(BlockIdx))
        FileGet(12, PT.DutyOn(BlockIdx))
        FileGet(12, PT.PwrStep(BlockIdx))
        FileGet(12, PT.SmoothAfterMins(BlockIdx))
        FileGet(12, PT.SmoothEveryMins(BlockIdx))
        FileGet(12, PT.TBPeakV(BlockIdx))
        FileGet(12, PT.InitPower(BlockIdx))
        FileGet(12, PT.CurrentPowerLevel(BlockIdx))
        FileGet(12, PT.BlkCrestFactorDB(BlockIdx))
        FileGet(12, PT.UsePwrRamp(BlockIdx))
        FileGet(12, PT.UseDataSmooth(BlockIdx))
        FileGet(12, PT.UseDutyCycle(BlockIdx))

        FileGet(12, PwrStepUnitsStr.Value)
        PT.PwrStepUnits(BlockIdx) = PwrStepUnitsStr.Value.Trim
        FileGet(12, PT.FollowDutyCycle(BlockIdx))
        FileGet(12, PT.TimeUnitsMult(BlockIdx))
        FileGet(12, PowerUnitsStr.Value)
        PT.PowerUnits(BlockIdx) = PowerUnitsStr.Value.Trim
        FileGet(12, PT.SavePowerProfile(BlockIdx))

        FileGet(12, PT.BlockStatus(BlockIdx))
        FileGet(12, PT.RecSamples(BlockIdx))
        'This is for backward compatibility to use the same number of samples for all channels in a block
        PT.RecSamples(BlockIdx) = GlobalRecSamps
        FileGet(12, PT.FullSSPModel(BlockIdx))
        FileGet(12, PT.MinFsaSearchBin(BlockIdx))
        FileGet(12, PT.LogVoltage(BlockIdx))
        FileGet(12, PT.MinMaxAmpsLimit(BlockIdx))
        FileGet(12, PT.MinAmpsPeriod(BlockIdx))
        FileGet(12, PT.CheckMinMaxCurrentReading(BlockIdx))
        FileGet(12, PT.ZMinFreq(BlockIdx))
        FileGet(12, PT.MTFLow(BlockIdx))
        FileGet(12, PT.MTFHigh(BlockIdx))
        FileGet(12, PT.MTSpac(BlockIdx))
        FileGet(12, PT.MTRecLength(BlockIdx))
        FileGet(12, PT.SSPVoltage(BlockIdx))
        FileGet(12, PT.SSPInitialRate(BlockIdx))
        FileGet(12, PT.UseSSPMon(BlockIdx))
        FileGet(12, PT.MaxBlockSSPMeasNum(BlockIdx))
        FileGet(12, PT.AutoAdjCurrMon(BlockIdx))
        FileGet(12, PT.CurrentAdjustMins(BlockIdx))
        FileGet(12, PT.RemoteReportPeriod(BlockIdx))
        FileGet(12, PT.EmailNotifyPeriod(BlockIdx))
        FileGet(12, PT.EmailOnFailure(BlockIdx))
        FileGet(12, PT.PercentOverCurrentAdjust(BlockIdx))
        FileGet(12, PT.MTCF(BlockIdx))
        FileGet(12, PT.DontSmoothEnd(BlockIdx))

        FileGet(12, PT.ReduceToPeak(BlockIdx))
        FileGet(12, PT.SyncPwrRampAndDutyOn(BlockIdx))
        FileGet(12, PT.VCTimeConstant(BlockIdx))
        FileGet(12, PT.UseVoltageCorrection(BlockIdx))
        FileGet(12, PT.ShutDownIfMaxVCExceeded(BlockIdx))
        FileGet(12, PT.MaxVC(BlockIdx))

        FileGet(12, PT2.MTHiResFLow(BlockIdx))
        FileGet(12, PT2.MTHiResFHigh(BlockIdx))
        FileGet(12, PT2.SSPSpacingMult(BlockIdx))
        FileGet(12, PT2.SSPFinalRate(BlockIdx))
        FileGet(12, PT2.SSPInitialRateUntil(BlockIdx))
        FileGet(12, PT2.CheckImpWithPilotTone(BlockIdx))
        FileGet(12, PT2.UseSignalList(BlockIdx))
        FileGet(12, PT2.Boolean3(BlockIdx))
        FileGet(12, PT2.Boolean4(BlockIdx))
        FileGet(12, PT2.Boolean5(BlockIdx))
        FileGet(12, PT2.Boolean6(BlockIdx))
        FileGet(12, PT2.Boolean7(BlockIdx))
        FileGet(12, PT2.Boolean8(BlockIdx))
        FileGet(12, PT2.Boolean9(BlockIdx))
        FileGet(12, PT2.Boolean10(BlockIdx))
        FileGet(12, PT2.PilotTonePtNum(BlockIdx))
        FileGet(12, PT2.Integer2(BlockIdx))
        FileGet(12, PT2.Integer3(BlockIdx))
        FileGet(12, PT2.Integer4(BlockIdx))
        FileGet(12, PT2.Integer5(BlockIdx))
        FileGet(12, PT2.Integer6(BlockIdx))
        FileGet(12, PT2.Integer7(BlockIdx))
        FileGet(12, PT2.Integer8(BlockIdx))
        FileGet(12, PT2.Integer9(BlockIdx))
        FileGet(12, PT2.Integer10(BlockIdx))
        FileGet(12, PT2.NumSignalsInList(BlockIdx))
        FileGet(12, PT2.Short2(BlockIdx))
        FileGet(12, PT2.Short3(BlockIdx))
        FileGet(12, PT2.Short4(BlockIdx))
        FileGet(12, PT2.Short5(BlockIdx))
        FileGet(12, PT2.Short6(BlockIdx))
        FileGet(12, PT2.Short7(BlockIdx))
        FileGet(12, PT2.Short8(BlockIdx))
        FileGet(12, PT2.Short9(BlockIdx))
        FileGet(12, PT2.Short10(BlockIdx))
        FileGet(12, PT2.NomF0(BlockIdx))
        FileGet(12, PT2.Sd(BlockIdx))
        FileGet(12, PT2.Mms(BlockIdx))
        FileGet(12, PT2.PilotToneFreq(BlockIdx))
        FileGet(12, PT2.PilotToneVoltage(BlockIdx))
        FileGet(12, PT2.PilotTonePeriod(BlockIdx))
        FileGet(12, PT2.PilotToneNextMeasTimeInMinutes(BlockIdx))
        FileGet(12, PT2.Single8(BlockIdx))
        FileGet(12, PT2.Single9(BlockIdx))
        FileGet(12, PT2.Single10(BlockIdx))

        ' These addresses are stored without Trim, unlike the other strings, so they keep their
        ' padding.
        For I = 0 To 100
            FileGet(12, EMailAddressStr255.Value)
            ReportingAddresses(BlockIdx, I) = EMailAddressStr255.Value
        Next

        'Read the Archived XPoints and YPoints Into XData and YData, VData
        For J = 0 To maxchannels - 1
            ' The channel number is taken from the record, not from J. J only counts records, and
            ' Channel selects the slot in every PT array below.
            FileGet(12, Channel)
            FileGet(12, Temp)
            ' A record whose flag is False holds only the channel number and the flag, so nothing
            ' more is read for it.
            If Temp = True Then
                PTMainForm.Text = "Loading Archived Data Channel " & CStr(Channel)
                PT.View(Channel) = True
                FileGet(12, Status)
                PT.ChStatus(Channel) = Status
                FileGet(12, PT.Block(Channel))
                FileGet(12, PT.TestLastTime(Channel))
                FileGet(12, PT.TotPauseTime(Channel))
                FileGet(12, PT.TestStartTime(Channel))
                LogNameStr.Value = PT.LogName(PT.Block(Channel))
                FileGetObject(12, LogNameStr.Value)
                PT.LogName(PT.Block(Channel)) = LogNameStr.Value.Trim
                FileGet(12, PT.BlockMaxTimerPoint(PT.Block(Channel)))
                FileGet(12, PT.TimerPointNum(Channel))
                SpkrIDD.Value = PT.SpkrID(Channel)
                FileGet(12, SpkrIDD.Value)
                PT.SpkrID(Channel) = SpkrIDD.Value.Trim
                FileGet(12, PT.StartYear(Channel))
                FileGet(12, PT.Voltage(Channel))
                FileGet(12, PT.CrestFactorDB(Channel))
                FileGet(12, PT.LowCurrentLimit(Channel))
                FileGet(12, PT.HighCurrentLimit(Channel))
                FileGet(12, PT.NextCurrentLimitAdustTime(Channel))

                FileGet(12, PT.LastDataRedTime(Channel))
                FileGet(12, PT.SSPLastDataRedTime(Channel))
                FileGet(12, PT.NextDutyOnChangeInMinutes(Channel))
                FileGet(12, PT.NextDutyOffChangeInMinutes(Channel))
                FileGet(12, PT.NextPowerLevelChangeInMinutes(Channel))
                FileGet(12, PT.MeasureVCTemp(Channel))
                FileGet(12, PT.VCWireTempCoef(Channel))
                FileGet(12, PT.VCWireType(Channel))
                FileGet(12, PT.VCR0_Old(Channel))
                FileGet(12, PT.VCT0(Channel))
                FileGet(12, PT.RefImpAvgs(Channel))
                FileGet(12, PT2.PilotToneNextMeasTimeInMinutes(Channel))
                FileGet(12, PT.VCR0(Channel))
                FileGet(12, PT.VCRO_FirstReReading(Channel))
                FileGet(12, PT.VCRO_FirstRefImpReading(Channel))
                FileGet(12, PT.FutureSingle(Channel))
                FileGet(12, PT.FutureBool(Channel))

                cmt.Value = PT.Comment(Channel)
                FileGetObject(12, cmt.Value)
                PT.Comment(Channel) = cmt.Value.Trim

                ' Must run after TimerPointNum is read and before the point loop, because the loop
                ' writes up to index TimerPointNum.
                PTMainForm.RedimDataXYArrays(CInt(Channel))

                'Now that arrays are redimed correctly size read data into the XData and YData arrays
                Try
                    ' TimerPointNum is the last point index, so the loop reads TimerPointNum + 1
                    ' points. A count of 0 reads none. When LogVoltage is set, each point's X, Y
                    ' and V values are interleaved in the file.
                    If PT.TimerPointNum(Channel) > 0 Then
                        For qq2 = 0 To PT.TimerPointNum(Channel)
                            FileGet(12, XData(0, Channel, qq2))
                            FileGet(12, YData(0, Channel, qq2))
                            If PT.LogVoltage(BlockIdx) = True Then FileGet(12, VData(Channel, qq2))
                        Next
                    End If
                Catch
                    FileClose(12)
                    PTMainForm.Text = "SYDANIA LifeTest"
                    PT.TimerPointNum(Channel) = qq2 - 1
                    Exit Sub
                End Try

                ' When True, an SSP section follows: a point count, then MaxSSPs + 1 values for
                ' each point from 0 to that count.
                FileGet(12, blkanderror)

                If blkanderror = True Then
                    ' Finding SSP data turns on SSP monitoring for the block, whatever value was
                    ' read earlier for it.
                    PT.UseSSPMon(BlockIdx) = 1
                    FileGet(12, PT.SSPPntNumber(Channel))
                    ' Must run after SSPPntNumber is read so the SSP arrays can hold the points
                    ' read next.
                    PTMainForm.ReDimSSPArrays()
                    For qq2 = 0 To PT.SSPPntNumber(Channel)
                        For I = 0 To PT.MaxSSPs
                            FileGet(12, PT.SSPs(Channel, I, qq2))
                        Next
                    Next
                End If

                ' One flag is stored per sensor for this channel. A True flag means a point count,
                ' a sensor ID and pairs of values follow for that sensor.
                For QQ = 0 To maxchannels - 1
                    PT.TrackThisSensorWithThisChannel(QQ, Channel) = False 'Initialize the array
                    FileGet(12, PT.TrackThisSensorWithThisChannel(QQ, Channel))
                    If PT.TrackThisSensorWithThisChannel(QQ, Channel) Then
                        FileGet(12, PT.THSensorPntNum(Channel))
                        ' With a count of 100000 or more the arrays are not resized, and the loop
                        ' below writes into them at their current size.
                        If PT.THSensorPntNum(Channel) < 100000 Then PTMainForm.ReDimTHSensorArrays()
                        FileGet(12, THSensorID.Value)
                        ' The ID is stored by sensor index QQ, not by channel, and is not trimmed.
                        PT.THSensorID(QQ) = THSensorID.Value
                        For qq2 = 0 To PT.THSensorPntNum(Channel)
                            FileGet(12, Temp1)
                            ' In each pair, the first value goes to sensor QQ and the second to
                            ' index maxchannels, one past the last sensor.
                            SetSensorValue(Channel, QQ, qq2, Temp1)
                            FileGet(12, Temp2)
                            SetSensorValue(Channel, maxchannels, qq2, Temp2)
                        Next
                    End If
                Next

            End If
        Next

        FileClose(12)
        ' Restores the window title that was changed while channels were loading.
        PTMainForm.Text = "SYDANIA LifeTest"
        FileClose(13)
        Finally
            ' Runs on every exit once the file is open, including after Exit Sub and after a read
            ' exception. With no Catch here, the exception still reaches the caller.
            FileClose(12)
        End Try
    End Sub

End Module
