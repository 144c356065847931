' Runs the main measurement cycle of a multi-channel life test. Run_PT prepares each block's
' window and starts playback and looped recording. It then sweeps every channel repeatedly until
' SomeChannelsStillActive returns False, the test status becomes 1, a hardware failure is detected
' or TimeToReset fires. Within a sweep, ChannelInProgress decides whether a channel is measured,
' paired channels share one playback position, and ProcessChannel does the work; per-block email
' and remote reports, plotting and sensor reads follow each sweep. UpdateRemoteData writes
' per-channel status and the latest reading to binary report files and honours the -9999 markers
' that Run_PT leaves in XData and YData.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Imports Microsoft.DirectX.DirectSound
Imports Exocortex.DSP
Partial Friend Class PTMainForm
	Inherits System.Windows.Forms.Form
	'UPGRADE_NOTE: DefInt A-Z statement was removed. Variables were explicitly declared as type Short. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="92AFC71D-2C71-4D95-8442-B840BA85F558"'
	'2908 replace all byte with short
	Dim Tries As Short

	Public Sub Run_PT()
		Dim channel, MaxChannel As Short
		Dim i0 As Short
		Dim Tdelay As Single
		Dim counter As Boolean
		Dim CHFailedCheck As Short
		Dim hr As Integer
		Dim OldAccess As Integer
        Dim OldPlayPosition As Long 'temp debug
		Dim ErrLog As Single
		Dim dataval As Single
		Dim SSPDaysPerRecTime As Integer
		Dim SSPHoursPerRecTime As Integer
		Dim SSPMinsPerRecTime As Single
		Dim i As Short
		Dim TempVar As Object
		Dim l As Integer
        Dim p0, p, j, j0 As Integer
        Dim PlayPosSinceStart As Double
        Dim TimeSinceStart As Double
		Dim GraphRecTimeEnd As Double
		Dim Blknum As Short
		Dim SensorPosition As Single
		Dim LogData As Boolean
		Dim StartPos, EndPos As Short
		Dim iSec As Integer
		Dim CheckingError As Boolean
		Dim CurDevice As Short
		Dim T0, T1, T2 As Integer
		Dim tmin As Single
        Dim angle As Single

		' This local array hides the class-level Tries field inside Run_PT. Reset attempts are
		' therefore counted per channel only for the lifetime of this call, and a successful
		' processing pass sets a channel's count back to zero.
		Dim Tries(maxchannels) As Short
        Dim ch, CurrentInterval As Short
        Dim CurrTime As Single
		Dim UseNewNext As Boolean
		Dim N, tempmin, tempmax As Integer
        Dim strBadUnit As String

        Dim dummy As Short

		On Error GoTo ProcessError
		WriteDutyCycleFailDebug("Start Test", False)

        '6/18/09
        PT.WriteInterval = 10

		RecError = False

		' Every block's window is loaded with its own recording sample count before any audio
		' starts, so the sweep below can assume each block is ready.
		For l = 0 To (PT.TotBlocks - 1)
			Text = HeaderLabel & ".  Preparing block # " & (l).ToString & " to run..." & KTString
			LoadWindow(l, PT.RecSamples(l))
		Next l


		Text = HeaderLabel & " - Main" & KTString
		Text = HeaderLabel & ".  Initializing Test..." & KTString

        ' The button is left as "Resume" or "Start" if it already shows either word; any other
        ' caption becomes "Pause" while the test runs.
        If ((_cmdPTBlockControl_0.Text <> "Resume") And (_cmdPTBlockControl_0.Text <> "Start")) Then
            _cmdPTBlockControl_0.Text = "Pause"
        End If

        ' With no channel in the InProgress state, the test is stopped immediately and both block
        ' control buttons are re-enabled, so the user can start again without entering the loop.
        If AllChannelsAreIdle() Then
            Call Stop_PT()
            _cmdPTBlockControl_0.Enabled = True
            _cmdPTBlockControl_1.Enabled = True
            Exit Sub


        End If

        Call Play_Rec.PlayWaves(99, "C")

		'1/20/2011 Moved this inside run PT and declared this
		RestartLoop = False

        Call Play_Rec.StartPTLoopRec()

        ' Waits for the length of the first block's recording, expressed as samples divided by
        ' 44100 per second. For example, 88200 samples gives 2, so at least one full recording
        ' exists before the first sweep.
        Call PauseTimer(PT.RecSamples(0) / 44100.0)

        'User Control Block Location

        'added 5-08 to plot to "0" first reserved block rather than block 0
        cmbPTPlotControl_SelectedIndexChanged(cmbMainBlockSelector, New System.EventArgs())


		RefreshPTGraph = True

        Do
            'Changed for both users on a block
            For channel = 0 To (maxchannels - 1)
                ' Hardware checks are skipped in debug mode. A USB or sound-card fault calls
                ' Stop_PT here, and the loop is left later once the channel reaches the failure
                ' check after processing.
                If Not PTDBug Then
                    If (Not USBConnectionsOK(strBadUnit) Or NoUSB) Then
                        Call LogError("USB Connection Problem for LifeTest Unit " & strBadUnit & ". Program Stopped.  Unplug/Plug LT USB cable and restart program. (Run_PT)", True, channel + 1, PT.Block(channel))
                        Call WriteDutyCycleFailDebug("USB Connection Problem for LifeTest Unit", False, channel)
                        Call Stop_PT()
                    End If


                    If (SoundCardFailure) Then
                        Call LogError("Sound Card Not Responsisve. Program Stopped.  Power down/up audio interface and then restart program. (Run_PT)", True, channel + 1, PT.Block(channel))
                        Call WriteDutyCycleFailDebug("USB Connection Problem for LifeTest Unit", False, channel)
                        Call Stop_PT()
                    End If

                End If

                If ChannelIsActive(channel) Then
                    ' The channel is processed only after its recording has finished successfully.
                    ' Otherwise the reset-and-retry branch below handles it, unless every channel
                    ' is idle or the power test button's text contains "Run".
                    If WaitForCurrentChannelToFinishRecordingOK(channel, CHFailedCheck) Then
                        Call Application.DoEvents()
                        If (ChannelInProgress(channel)) Then
                            ' A pending measurement reset is consumed here, and the channel is
                            ' skipped for this sweep instead of being measured.
                            If ResetMeas(channel) Then
                                ResetMeas(channel) = False
                                GoTo NextChannel
                            End If

                            If CMonOnly Then
                                Call ProcessChannelCurrentMonitorAllChannels(channel)
                            Else

                                If channel = 1 Then channel = 1

                                'try to make both channels same time for dual
                                If channel Mod 2 = 0 Then
                                    StartPos = channel
                                    EndPos = channel + 1
                                Else
                                    StartPos = channel - 1
                                    EndPos = channel
                                End If

                                OldPlayPosition = CLng(ADev.PlayBuf(ADev.PlayDeviceForChannel(channel)).PlayPosition)

                                'try to make both channels same time for dual
                                For p0 = StartPos To EndPos
                                    CurrentWaveFilePlayPosition(p0) = OldPlayPosition
                                Next p0

                                Call ProcessChannel(channel)
                                If RestartLoop Then RestartLoop = False
                                If ResetMeas(channel) Then
                                    ResetMeas(channel) = False
                                    GoTo NextChannel
                                End If
                            End If


                            If NoUSB Then Exit Sub


                            ' If processing ended the channel or asked for a reset, the timer
                            ' point index steps back by one (never below 0). That slot in XData
                            ' and YData is then overwritten with -9999, which UpdateRemoteData
                            ' reads as "use the previous point".
                            If Not ChannelInProgress(channel) Or ResetMeas(channel) Then
                                If PT.TimerPointNum(channel) > 0 Then PT.TimerPointNum(channel) = PT.TimerPointNum(channel) - 1
                                XData(0, channel, PT.TimerPointNum(channel)) = -9999
                                YData(0, channel, PT.TimerPointNum(channel)) = -9999
                                ResetMeas(channel) = False
                            End If


                            If (Not PTDBug And (NoUSB Or SoundCardFailure)) Then
                                Exit Do
                            End If

                            WriteDutyCycleFailDebug("Processed Ch" & (channel + 1).ToString, False, channel)

                            My.Application.DoEvents()
                            Tries(channel) = 0


                        End If 'move 6-2009, can lose sound cards
                        CheckingError = False

                    ElseIf (Not AllChannelsAreIdle() And (Not Run_PowerTest.Text.Contains("Run"))) Then

                        ' Each failed wait triggers one device reset for that channel, up to 100
                        ' times. GoTo LoopStart2 abandons the rest of this sweep and skips
                        ' reporting, plotting and the exit checks, so the next sweep starts again
                        ' at channel 0.
                        If (Tries(channel) < 100) Then

                            'audio device Reset doesnt work (need to completely shutdown system to fix.
                            Call Application.DoEvents()
                            Tries(channel) += 1

                            Call WriteDutyCycleFailDebug("Reset Audio Devices in Run_PT. Tries =" & Tries(channel).ToString, False, channel)

                            Call ResetandRestartAudioDeviceByChannel(channel)

                            Call LogError("Reset Audio Devices at time ." & XData(0, channel, PT.TimerPointNum(channel)).ToString & " Tries = " & Tries(channel).ToString, False, channel + 1, PT.Block(channel))

                            GoTo LoopStart2

                        Else
                            ' After 100 failed resets, SoundCardFailure is set so later hardware
                            ' checks also see the failure, the test is stopped and the loop ends.
                            SoundCardFailure = True
                            Call LogError("Error with audio device connection.  Check setup and restart program.", True, channel + 1, PT.Block(channel))

                            Call WriteDutyCycleFailDebug("After 100 Reset Tries =" & Tries(channel).ToString, False, channel)
                            Call Stop_PT()
                            My.Application.DoEvents()
                            Exit Do


                        End If
                    ElseIf PT.UseDutyCycle(PT.Block(channel)) Then
                        DutyOnOrOff(channel)
                    End If
                End If

                ' A channel resting in its duty-off period shows a zeroed meter.
                If PT.ChStatus(channel) = PTStatus.DutyOff Then
                    Call SetPTMeter(channel, 0, 0, 0)
                    Call UpdateStatusPage()
                    If PT.UseSSPMon(PT.Block(channel)) = 1 And CurrentTestTimeInMins(channel) > PT.NextSSPMeasTime(channel) Then
                    End If
                End If
                Call Application.DoEvents()
                ' A TestStatus of 1 ends the sweep loop at once; the same value makes the status
                ' helpers report no channel in progress.
                If PT.TestStatus = 1 Then Exit Do '4-2010
NextChannel:
                ' When CheckingAgain is set, decrementing channel makes the following Next revisit
                ' the same channel, and the flag is cleared so this happens only once per request.
                If CheckingAgain Then
                    channel = channel - 1
                    CheckingAgain = False
                End If
                ' The paused title is written only when it is not already showing. Otherwise the
                ' status page and meter form are refreshed for every channel.
                If (Me.Text <> "LifeTest - Main.  (All Channels Paused.)" & KTString And AllChannelsAreIdle()) Then
                    '5-2011 to prevent rewriting
                    Me.Text = "LifeTest - Main.  (All Channels Paused.)" & KTString
                Else
                    Call UpdateStatusPage()
                    frmPTMeter.RefreshStatus(99)
                End If

                '3208 4 testing
                If (channel = 3) Then channel = 3

                ' A ResetBlock value other than -99 means a block reset is pending, and it is
                ' carried out between channels rather than in the middle of a measurement.
                If ResetBlock <> -99 Then Call ResetBlockNow()
            Next channel

            Call cmbPTBlocks_SelectedIndexChanged(cmbMainStatusPageBlockSelector, New System.EventArgs())
            Call WriteTestSetupInfo()

            For j = 0 To (PT.TotBlocks - 1)
                ' Each report time advances by its period rather than jumping to the current time,
                ' so missed periods catch up one per sweep. For example, with period 60, next time
                ' 60 and 185 minutes elapsed, successive sweeps report and advance the time to
                ' 120, 180 and then 240.
                If PT.EmailNotifyPeriod(j) > 0 And NextEmailReportTime(j) < MinutesSinceStart() Then
                    Call SendEmailReport(j)
                    NextEmailReportTime(j) = NextEmailReportTime(j) + PT.EmailNotifyPeriod(j)
                End If
                If PT.RemoteReportPeriod(j) > 0 And NextRemoteReportTime(j) < MinutesSinceStart() Then
                    Call UpdateRemoteData(j)
                    NextRemoteReportTime(j) = NextRemoteReportTime(j) + PT.RemoteReportPeriod(j)
                End If
            Next j

            If Not AllChannelsAreIdle() Then
                Call PlotData(0, 0, 99, False)
            Else
                If Me.Text <> "LifeTest - Main.  (All Channels Paused.)" & KTString Then Me.Text = "LifeTest - Main.  (All Channels Paused.)" & KTString
            End If

            ' A sensor read can interrupt the recording setup, so recording is restarted after the
            ' relay is set for the lowest active channel.
            If UpDateSensorsNow Or PT.TempPeriodElapsed Then
                Call ReadTHSensors()
                Call SetRelayForLowestActiveChannel()
                Call Play_Rec.StartPTLoopRec()
                Call PlotData(0, 0, 99, False)
            End If

            If Not SomeChannelsStillActive() Then Exit Do

            Call UpdateStatusPage()

            ' AutoResetNow tells the caller that the loop ended for a scheduled reset and not
            ' because the test finished.
            If TimeToReset() Then
                AutoResetNow = True
                Exit Do
            End If

LoopStart2:
        Loop


        Call WriteDutyCycleFailDebug("Past Loop", False)

        '12-2011

		Call StopVoltageMeasurement()

        'change 5-08
        'can lose sound here with more than 8 channels
        Call Play_Rec.StopWaves(99)

        ' A TestStatus of 0 after the loop means a normal finish: the SSP forms' buttons are
        ' re-enabled if their windows exist, and the main status becomes "Run LifeTest". Any
        ' status other than 0 or 1 stops the test.
        If (PT.TestStatus = 0) Then
            For l = 0 To (maxchannels / 2 - 1)

                If (PT.ChStatus(2 * l) <> PTStatus.NotUsed Or PT.ChStatus(2 * l + 1) <> PTStatus.NotUsed) Then

                    If Not PTDBug Then
                    End If

                End If

            Next l
            'change 6-08
            If frmSSPGraph.IsHandleCreated Then
                frmSSPGraph.Button2.Enabled = True
            End If

            If SSPTable.IsHandleCreated Then
                SSPTable.Button2.Enabled = True
            End If


            Call PTSetStatus("Run LifeTest")
            Call cmbPTBlocks_SelectedIndexChanged(cmbMainStatusPageBlockSelector, New System.EventArgs())
            Call UpdateStatusPage()

        Else
            If (1 <> PT.TestStatus) Then
                Call Stop_PT()
            End If
            Call UpdateStatusPage()

        End If
        Exit Sub
' Any run-time error stops playback, closes every open file number, logs the channel and block
' that were current, and stops the test.
ProcessError: 
        Call Play_Rec.StopWaves(99)
        FileClose()
        Call LogError("Error Run_PT ProcessError: Error = " & ErrorToString(), True, channel + 1, PT.Block(channel))
        Call Stop_PT()
    End Sub
    ''' <summary>
    ''' The wait text is assigned before the scan, so Exit Function returns it as soon as any
    ''' channel is in its duty-off state; otherwise the result is an empty string.
    ''' </summary>
    Private Function AnyDutyOff() As String
        Dim i As Short
        AnyDutyOff = "(Waiting For Duty Cycle On)"
        For i = 0 To maxchannels - 1
            If PT.ChStatus(i) = PTStatus.DutyOff Then Exit Function
        Next i

        AnyDutyOff = ""

    End Function
    ''' <summary>
    ''' Returns True only when no channel is InProgress. Channels that are in duty-off, paused,
    ''' finished or unused all count as idle.
    ''' </summary>
    Private Function AllChannelsAreIdle() As Boolean

        Dim i As Short
        AllChannelsAreIdle = False
        For i = 0 To maxchannels - 1
            If PT.ChStatus(i) = PTStatus.InProgress Then Exit Function

        Next i
        AllChannelsAreIdle = True
	End Function
	''' <summary>
	''' Tries report addresses 0 to 10 for the block. Only entries containing a backslash are
	''' treated as directories, and a missing directory logs an error and ends the whole update. Any
	''' exception closes file 77 and ends the remaining attempts.
	''' </summary>
	Private Sub UpdateRemoteData(ByVal blk As Short)
        Dim CH, l As Short
		Dim CrntTime As Single 'added as float rather than short
		Dim tempStation As New VB6.FixedLengthString(100)
		Dim tempStr As New VB6.FixedLengthString(100)
		Dim tempBlock As New VB6.FixedLengthString(100)
		Dim tempComment As New VB6.FixedLengthString(100)
		Dim tempCrntTime As New VB6.FixedLengthString(20)

		Try

			'6-2009 attempt multiple times
			l = 0

			Do 

				If ReportingAddresses(blk, l).Contains("\") Or ReportingAddresses(blk, l).Contains("\\") Then
					If Not My.Computer.FileSystem.DirectoryExists(ReportingAddresses(blk, l)) Then
						LogError("Unable to write to directory " & ReportingAddresses(blk, l), True, , blk)
						Exit Sub
					End If


					'Open directory file for writing for the current block
                    FileOpen(77, ReportingAddresses(blk, l) & "\LT-" & PT.SystemName & "-" & PT.SystemLocation & "-" & blk.ToString & ".rmf", OpenMode.Binary)
                    If My.Computer.FileSystem.FileExists(ReportingAddresses(blk, l) & "\LT-" & PT.SystemName & "-" & PT.SystemLocation & "-" & blk.ToString & ".rmf") Then
                    End If

                    StationNameStr.Value = PT.SystemName & "-" & PT.SystemLocation


					'Write newest data for each channel
					For CH = 0 To maxchannels - 1

                        ' Remaining time is the block's total test time minus run time, where run
                        ' time is last time minus start time minus pause time. For example, 7200 −
                        ' (3000 − 0 − 600) = 4800, which becomes 80 here. The formatted text below
                        ' uses 4800 × TimeUnitsMult instead.
                        CrntTime = CSng((PT.TotTestTime(PT.Block(CH)) - (PT.TestLastTime(CH) - PT.TestStartTime(CH) - PT.TotPauseTime(CH))) / 60)
                        ' A channel whose time has run out is marked Finished and reported as
                        ' "0.0". Its audio is muted while the run button reads "Stop LifeTest",
                        ' and channels whose block equals maxchannels are excluded from this
                        ' check.
                        If CrntTime <= 0 And PT.ChStatus(CH) <> PTStatus.Finished And PT.Block(CH) <> maxchannels Then
                            tempCrntTime.Value = "0.0"
                            PT.ChStatus(CH) = PTStatus.Finished
                            If Run_PowerTest.Text = "Stop LifeTest" Then ADev.vol(CH) = -10000 'Mute audio when finished with last one to go
                        Else
                            tempCrntTime.Value = Format$((PT.TotTestTime(PT.Block(CH)) - (PT.TestLastTime(CH) - PT.TestStartTime(CH) - PT.TotPauseTime(CH))) * PT.TimeUnitsMult(PT.Block(CH)), "0.000")
                        End If

						'4-2010
						FilePut(77, CH + BaseChannel,)

						BlockNameStr.Value = PT.BlockName(blk)
						FilePutObject(77, StationNameStr.Value)
						FilePutObject(77, BlockNameStr.Value)

						cmt.Value = PT.Comment(CH)
						FilePutObject(77, cmt.Value)

                        ' Channels outside this block get a single zero Short after their common
                        ' fields instead of the status, limits, time and reading.
                        If PT.Block(CH) = blk Then 'don't write if not in block
                            If PT.TestStatus = 0 Then
                                FilePut(77, PT.ChStatus(CH),)
                            Else
                                ' While the test is paused, channels that are still InProgress are
                                ' reported as PauseAll.
                                If (PT.ChStatus(CH) = PTStatus.InProgress And PT.TestStatus = 1) Then
                                    'rec => rev status when paused, changed 3-2009
                                    FilePut(77, PTStatus.PauseAll,)
                                Else
                                    FilePut(77, PT.ChStatus(CH),)
                                End If
							End If

                            FilePut(77, PT.LowCurrentLimit(CH),)
                            FilePut(77, PT.HighCurrentLimit(CH),)
                            FilePut(77, PT.Voltage(CH),)
                            FilePut(77, PT.TimeUnitsMult(PT.Block(CH)),)
							FilePutObject(77, tempCrntTime.Value)


							' If the newest slot holds the -9999 marker left by Run_PT, the
							' previous point's current is reported instead.
							If (XData(0, CH, PT.TimerPointNum(CH)) = -9999) And PT.TimerPointNum(CH) > 0 Then
                                tempStr.Value = Format$(YData(0, CH, PT.TimerPointNum(CH) - 1), "0.00")
                                If PT.LogVoltage(blk) Then
                                    tempBlock.Value = Format$(VData(CH, PT.TimerPointNum(CH) - 1), "0.00")

                                End If
                            Else
                                tempStr.Value = Format$(YData(0, CH, PT.TimerPointNum(CH)), "0.00")
                                If PT.LogVoltage(blk) Then
                                    tempBlock.Value = Format$(VData(CH, PT.TimerPointNum(CH)), "0.00")

                                End If
                            End If

							FilePutObject(77, tempStr.Value)

                        Else
                            FilePut(77, CShort(0),)

						End If
					Next CH

				End If
				FileClose(77)
				l = l + 1
			Loop While l <= 10

		Catch ex As Exception
			FileClose(77)
		End Try
	End Sub
    ''' <summary>
    ''' CurDev covers two channels, 2×CurDev and 2×CurDev+1; for example, CurDev 3 covers channels 6
    ''' and 7. Duty-off channels in the pair are re-evaluated first, and the result is False if
    ''' either channel is the SSP measuring channel.
    ''' </summary>
    Private Function LorRChannelInProgress(ByVal CurDev As Short) As Boolean

        LorRChannelInProgress = False
        If PT.TestStatus = 1 Then Exit Function
        If PT.UseDutyCycle(PT.Block(2 * CurDev)) And PT.ChStatus(2 * CurDev) = PTStatus.DutyOff Then
            Call DutyOnOrOff(2 * CurDev)
        End If
        If PT.UseDutyCycle(PT.Block(2 * CurDev + 1)) And PT.ChStatus(2 * CurDev + 1) = PTStatus.DutyOff Then
            Call DutyOnOrOff(2 * CurDev + 1)
        End If
        If 2 * CurDev = SSPMeasuringChannel Or 2 * CurDev + 1 = SSPMeasuringChannel Then Exit Function

        ' A pending reset on either channel clears both flags and makes the pair report not in
        ' progress for this call.
        If ResetMeas(2 * CurDev) Or ResetMeas(2 * CurDev + 1) Then
            ResetMeas(2 * CurDev) = False
            ResetMeas(2 * CurDev + 1) = False
        Else

            If PT.ChStatus(2 * CurDev) = PTStatus.InProgress Then LorRChannelInProgress = True
            If PT.ChStatus(2 * CurDev + 1) = PTStatus.InProgress Then LorRChannelInProgress = True
        End If
    End Function
    Private Function ChannelInProgress(ByVal chn As Short) As Boolean
        ChannelInProgress = False
        If PT.TestStatus = 1 Then Exit Function
        ' A duty-off channel is re-evaluated first. If that switches it on, False is still
        ' returned, so measuring begins on a later sweep.
        If PT.UseDutyCycle(PT.Block(chn)) And PT.ChStatus(chn) = PTStatus.DutyOff Then

            Call DutyOnOrOff(chn)

            If (PT.ChStatus(chn) = PTStatus.InProgress) Then

                Exit Function
            End If

        End If

        ' The channel currently used for SSP measurement is never reported as in progress.
        If chn = SSPMeasuringChannel Then Exit Function

        If ResetMeas(chn) And (PT.ChStatus(chn) = PTStatus.InProgress) Then

            'Channel was reset and is now starting so reset meas break deleted

        End If
        If PT.ChStatus(chn) = PTStatus.InProgress Then
            ChannelInProgress = True

        End If
    End Function

End Class
