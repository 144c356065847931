' Starts or stops the life test from a single button, choosing the path by whether Run_PowerTest
' reads "Run LifeTest". The start path checks EQ tables and sound devices, resumes paused
' channels, charges elapsed idle time to pause totals, and assigns playback files per channel
' pair. It then takes initial pilot-tone reference impedances and SSP readings, schedules
' duty-cycle, ramp and report times, and hands control to Run_PT or OldRun_PT depending on VandI.
' The stop path refreshes the meter, closes open files and rewrites setup info. Both paths then
' smooth data, pause running channels, send final reports and call Stop_PT unless PT.TestStatus is
' 1.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.IO.File
Partial Friend Class PTMainForm
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Per-channel measurement count, zeroed for each channel just before the run loop starts; it
    ''' is indexed 0 to maxchannels-1 with no ReDim here, so it must already hold that many
    ''' elements.
    ''' </summary>
    Public MeasCounter() As Short
    ''' <summary>
    ''' Per-channel flag cleared alongside MeasCounter before the run loop starts.
    ''' </summary>
    Public NumMeasReached() As Boolean

    Public Sub RunPowerTest()
        ' PTStarted becomes True if at least one channel is InProgress, DutyOff or BlockPause;
        ' without one the start is cancelled.
        Dim PTStarted As Boolean = False, i, j As Short
        Dim IsDevicesSet As Boolean
        Dim LastImpRec As Boolean
        ' After an audio failure only a start request is refused; a stop request goes on so a
        ' running test can still be halted.
        If PTDBug = False And SoundCardFailure = True Then
            MsgBox("There was an audio inteface problem.  You must restart the audio interface and software before continuing the test.")
            If Run_PowerTest.Text = "Run LifeTest" Then Exit Sub
        End If

        WriteDutyCycleFailDebug("Start Button Clicked", False, 99)
        Try


            Me.Text = HeaderLabel & " - Main" & KTString

            ' The selector handlers are called directly with an empty EventArgs to refresh the
            ' status page and plot controls.
            cmbPTBlocks_SelectedIndexChanged(cmbMainStatusPageBlockSelector, New System.EventArgs())

            CheckingAgain = False
            cmbPTPlotControl_TextChanged(cmbMainBlockSelector, New System.EventArgs()) 'Set these to 0

            'Set block statusses back
            For i = 0 To CShort(maxchannels - 1)
                ' Channels whose block has status 2 are resumed before the next loop turns those
                ' block statuses to 1, because this test depends on the value still being 2.
                If PT.BlockStatus(PT.Block(i)) = 2 Then
                    PT.ChStatus(i) = PTStatus.InProgress
                    If LifeTest.PTBlock.IsHandleCreated Then
                        LifeTest.PTBlock.btnManualKill.Enabled = True
                    End If
                End If
            Next i
            For i = 0 To PT.TotBlocks - 1
                If PT.BlockStatus(i) = 2 Then PT.BlockStatus(i) = 1 'Paused, but running - set to cont.
            Next i
            Me._cmdPTBlockControl_1.Enabled = True
            cmbMainBlockSelector.Enabled = True
            If Run_PowerTest.Text = "Run LifeTest" Then
                Me.Text = "Initializing Test ..." & KTString
                If Not PTDBug Then
                    If IsNothing(IEQTable) Then
                        MsgBox("EQ Tables not found.  Calibration is required before tests can be run.")
                        Exit Sub
                    Else
                        ' An EQ table with fewer than three elements counts as missing, just like
                        ' Nothing.
                        If UBound(IEQTable) < 2 Then
                            MsgBox("EQ Tables not found.  Calibration is required before tests can be run.")
                            Exit Sub
                        End If
                    End If
                End If

                IsDevicesSet = checkdevices()
                ' Either debug flag lets the start go on with unconfirmed devices.
                If IsDevicesSet = False And PTDBug = False And PTDBug2 = False Then
                    MsgBox("One or more sound devices not set properly.  Please check the I/O setup and verify the sound devices are available through the Windows Control panel. You may need to 1)Exit the software 2)Power all sound devices on and off 3)Restart the computer.")

                    PTSetStatus("Run LifeTest")
                    Exit Sub
                End If

                ' Every later failure exit calls PTSetStatus("Run LifeTest") to undo this before
                ' returning.
                PTSetStatus("Stop LifeTest")

                For i = 0 To CShort(maxchannels - 1)
                    LastRecStart(i) = 0
                    ' ResetChannel is resumed once and then set to -99, which matches no channel
                    ' index, so it is not applied again on the next start.
                    If PT.ChStatus(i) = PTStatus.PauseAll Or i = ResetChannel Then
                        PT.ChStatus(i) = PTStatus.InProgress
                    End If
                    If i = ResetChannel Then
                        ResetChannel = -99
                    End If
                    If PT.ChStatus(i) = PTStatus.InProgress Or PT.ChStatus(i) = PTStatus.DutyOff Or PT.ChStatus(i) = PTStatus.BlockPause Then
                        PTStarted = True
                    End If
                    ' Only channels that have not yet logged a timer point take their block's
                    ' voltage; resumed channels keep their own value.
                    If PT.ChStatus(i) = PTStatus.InProgress And PT.TimerPointNum(i) = 0 Then
                        PT.Voltage(i) = PT.BlkVoltage(PT.Block(i))
                    End If
                Next i

                If PTStarted = False Then
                    MsgBox("There are no channels scheduled to run.  Create blocks or remove Pause")
                    Stop_PT()
                    Exit Sub
                End If

                For i = 0 To CShort(maxchannels - 1)
                    PT.DutyCycleOn(i) = True
                    If Not ResetMeas(i) Then
                        ' Time since the channel's last update counts as pause time: TestLastTime
                        ' 120 and now 150 adds 30 to TotPauseTime and moves TestLastTime to 150. A
                        ' DutyOff channel with TestLastTime 0 is skipped, so it is not charged
                        ' every minute since start.
                        If PT.ChStatus(i) = PTStatus.InProgress Or (PT.ChStatus(i) = PTStatus.DutyOff And PT.TestLastTime(i) <> 0) Then
                            PT.TotPauseTime(i) = PT.TotPauseTime(i) + MinutesSinceStart() - PT.TestLastTime(i)
                            PT.TestLastTime(i) = MinutesSinceStart()
                        End If
                    Else 'Fixes bug where recording hangs when user prematurely reads meas.
                        ResetMeas(i) = False
                    End If
                Next i

                'Test for valid 1 meter EQ voltage (check to make sure there is an EQ file).
                For i = 0 To CShort(maxchannels - 1)
                    ' Only channels in saved blocks are checked; a non-positive voltage aborts the
                    ' whole start.
                    If BlockNotSaveYet(PT.Block(i)) = False And PT.ChStatus(i) = PTStatus.InProgress And PT.Voltage(i) <= 0 Then
                        MsgBox("Voltage on channel " & (i + 1).ToString & " is invalid.  Check setup.")
                        PTSetStatus("Run LifeTest")
                        Exit Sub
                    End If
                Next i
                'Create a .wav file for every pair from which waveform can be read
                For i = 0 To CShort(maxchannels - 1) Step 2
                    ' Channels are handled in pairs i and i+1 that share one file; Str adds a
                    ' leading space to positive numbers, so channel 0 gets "Ch 1_ 2.wav".
                    If Not PTDBug Then
                        Try
                            If PT.ChStatus(i) <> PTStatus.NotUsed And BlockNotSaveYet(PT.Block(i)) = False Then
                                Play_Rec.ADev.WaveFiles(Play_Rec.ADev.PlayDeviceForChannel(i)) = DataStoreRoot & "\PTest Signals\Ch" & Str(i + 1) & "_" & Str(i + 2) & ".wav"
                                If PT2.CheckImpWithPilotTone(PT.Block(i)) Then
                                    ' Blocks that check impedance with a pilot tone also get a
                                    ' per-channel pilot file.
                                    PilotWaveFile(i) = DataStoreRoot & "\PTest Signals\Ch" & Str(i + 1) & "_PT.wav"
                                End If
                            End If
                            If Not PT.ChStatus(i + 1) = PTStatus.NotUsed And BlockNotSaveYet(PT.Block(i + 1)) = False Then
                                Play_Rec.ADev.WaveFiles(Play_Rec.ADev.PlayDeviceForChannel(i + 1)) = DataStoreRoot & "\PTest Signals\Ch" & Str(i + 1) & "_" & Str(i + 2) & ".wav"
                                If PT2.CheckImpWithPilotTone(PT.Block(i + 1)) Then
                                    PilotWaveFile(i + 1) = DataStoreRoot & "\PTest Signals\Ch" & Str(i + 2) & "_PT.wav"
                                End If
                            End If
                        Catch
                            ' Any exception while assigning files restores the idle status and
                            ' title and abandons the start.
                            MsgBox("Problem with assigning wave files to audio device.  Check audio interface and I/O setup.")
                            PTSetStatus("Run LifeTest")
                            Me.Text = "LifeTest" & KTString
                            Exit Sub
                        End Try
                    End If
                    If LongFileInfo.TestSignalIsLong(i) And PT.ChStatus(i) <> PTStatus.NotUsed Then
                        ' The next update window is the second chunk of samples: with
                        ' SamplesPerWriteChunk 4096 it spans samples 4096 to 8191.
                        LongFileInfo.LowSampleNextUpdate(i) = LongFileInfo.SamplesPerWriteChunk
                        LongFileInfo.HighSampleNextUpdate(i) = LongFileInfo.SamplesPerWriteChunk * 2 - 1
                    End If
                    If LongFileInfo.TestSignalIsLong(i + 1) And PT.ChStatus(i + 1) <> PTStatus.NotUsed Then
                        LongFileInfo.LowSampleNextUpdate(i + 1) = LongFileInfo.SamplesPerWriteChunk
                        LongFileInfo.HighSampleNextUpdate(i + 1) = LongFileInfo.SamplesPerWriteChunk * 2 - 1
                    End If
                Next i

                LastImpRec = True

                For i = 0 To CShort(maxchannels - 1)
                    ' Blocks that ask for at most one SSP measurement lose their old SSP file, so
                    ' old readings are not mixed with the new run.
                    If PT.MaxBlockSSPMeasNum(PT.Block(i)) <= 1 Then 'Get rid of extra SSPs if < 2 requested
                        If My.Computer.FileSystem.FileExists(DataStoreRoot & "\SSP Data\" & Trim(PT.BlockName(PT.Block(i))) & "-SSP.bin") Then
                            VB.FileSystem.Kill(DataStoreRoot & "\SSP Data\" & Trim(PT.BlockName(PT.Block(i))) & "-SSP.bin")
                        End If

                    End If
                Next i


                Me.FillLookUpTables()
                'Next we need to load MT Freq response
                For i = 0 To CShort(PT.TotBlocks - 1)
                    ' UseSSPMon is indexed by block number here, so every block is visited, not
                    ' every channel.
                    If PT.UseSSPMon(i) = 1 Then
                        LoadMTFreqResponse(i)
                    End If
                Next i

                'Get initial impedance and SSP
                Me.Text = HeaderLabel & ".   Initializing Test..." & KTString
                Me.Refresh()
                'Set up initial pilot tone parameters here so that SSP and impedance get recorded concurrently
                For i = 0 To CShort(maxchannels - 1)
                    ' The method returns early without the rest of initialization if PT.TestStatus
                    ' reaches 1 during setup.
                    If PT.TestStatus = 1 Then
                        Me.Text = HeaderLabel & KTString
                        Exit Sub
                    End If
                    If PT.Block(i) <> maxchannels Then
                        If (PT.ChStatus(i) = PTStatus.InProgress Or PT.ChStatus(i) = PTStatus.DutyOff) And PT2.CheckImpWithPilotTone(PT.Block(i)) Then
                            ' The reference impedance is measured only at pilot-tone point 0;
                            ' resumed channels keep their stored reference.
                            If PT2.PilotTonePtNum(i) = 0 Then 'Measure Z ref if initial PT pt
                                Call Play_Rec.SetUpAudioDevices()
                                ' Channel pairs share output devices, so the pair index is i/2
                                ' rounded down: channel 5 uses pair 2.
                                Call Play_Rec.SetDeviceOutputLevels(CShort(Math.Floor(i / 2)))
                                ' The reference impedance is the mean of RefImpAvgs pilot-tone
                                ' readings, so RefImpAvgs must be at least 1. The sum starts from
                                ' 0. Readings of 8.1, 8.0 and 7.9
                                ' give 8.0.
                                PToneImp(i, 1, PT2.PilotTonePtNum(i)) = 0
                                For j = 1 To PT.RefImpAvgs(PT.Block(i))
                                    PToneImp(i, 1, PT2.PilotTonePtNum(i)) += GetImpFromPilotTone(i)
                                Next j
                                PToneImp(i, 1, PT2.PilotTonePtNum(i)) = PToneImp(i, 1, PT2.PilotTonePtNum(i)) / PT.RefImpAvgs(PT.Block(i))
                                ' Slot 1 keeps the reference and slot 0 is cleared for the first
                                ' regular reading.
                                PToneImp(i, 0, PT2.PilotTonePtNum(i)) = 0
                                ' The next pilot-tone reading falls one block period after the
                                ' current scheduled time.
                                PT2.PilotToneNextMeasTimeInMinutes(i) += PT2.PilotTonePeriod(PT.Block(i)) 'Set next meas time
                                PilotToneAvgCounterChannel(i) = PT.RefImpAvgs(PT.Block(i))
                            End If
                        End If
                    End If
                Next i

                For i = 0 To CShort(maxchannels - 1)
                    ' Each channel gets its own SSP file, with the (MT) tag beside its own number:
                    ' channel 0 gets "Ch 1(MT)_ 2.wav" and channel 1 gets "Ch 1_ 2(MT).wav".
                    If (i Mod 2) = 0 Then
                        SSPWaveFile(i) = DataStoreRoot & "\PTest Signals\MT\Ch" & Str(i + 1) & "(MT)_" & Str(i + 2) & ".wav"
                    Else
                        SSPWaveFile(i) = DataStoreRoot & "\PTest Signals\MT\Ch" & Str(i) & "_" & Str(i + 1) & "(MT).wav"
                    End If
                Next i
                For i = 0 To CShort(maxchannels - 1)
                    ' For each running channel that uses SSP monitoring, the devices are set up,
                    ' the relay is switched for voltage and current, the SSP is read, output
                    ' levels are restored for its pair, and the first point is plotted.
                    If (PT.ChStatus(i) = PTStatus.InProgress Or PT.ChStatus(i) = PTStatus.DutyOff) And PT.UseSSPMon(PT.Block(i)) = 1 Then
                        Call Play_Rec.SetUpAudioDevices()
                        LastImpRec = False
                        Call SetRelayToRecVandI(i)
                        GetSSP(i)
                        Call Play_Rec.SetDeviceOutputLevels(CShort(Math.Floor(i / 2)))
                        PlotData(CShort(0), 0, i, False)
                    Else
                    End If
                Next i
                ' SSPMeasuringChannel is set to 99 once all initial SSP readings are done.
                SSPMeasuringChannel = 99

                'Normal PT initialization
                For i = 0 To CShort(maxchannels - 1)
                    If PT.ChStatus(i) = PTStatus.InProgress Or PT.ChStatus(i) = PTStatus.DutyOff Then
                        If PT.UseDutyCycle(PT.Block(i)) Then
                            ' On a fresh channel the first duty change is the switch off after
                            ' DutyOn minutes; the next switch on is pushed to 10000000 minutes so
                            ' it cannot fire first.
                            If PT.TimerPointNum(i) = 0 Then
                                PT.NextDutyOffChangeInMinutes(i) = PT.DutyOn(PT.Block(i))
                                PT.NextDutyOnChangeInMinutes(i) = 10000000
                            Else
                            End If
                        End If
                        If PT.UsePwrRamp(PT.Block(i)) Then
                            If PT.TimerPointNum(i) = 0 Then
                                ' A fresh ramping channel makes its first power step after one
                                ' StepDur.
                                PT.NextPowerLevelChangeInMinutes(i) = PT.StepDur(PT.Block(i))
                            End If
                        End If
                    End If
                Next i

                'Start running the test
                TempTimer.Enabled = False
                For i = 0 To CShort(maxchannels - 1)
                    ' The temperature timer runs only if at least one channel has an active
                    ' sensor.
                    If PT.SensorActive(i) Then
                        TempTimer.Enabled = True
                    End If
                Next i

                For i = 0 To PT.TotBlocks - 1
                    If PT.EmailNotifyPeriod(i) > 0 Then
                        ' Reports are due one period from now: a 60-minute period at minute 200 is
                        ' due at 260. Remote data is also sent at once.
                        NextEmailReportTime(i) = MinutesSinceStart() + PT.EmailNotifyPeriod(i)
                    End If
                    If PT.RemoteReportPeriod(i) > 0 Then
                        NextRemoteReportTime(i) = MinutesSinceStart() + PT.RemoteReportPeriod(i)
                        UpdateRemoteData((i))
                    End If
                Next i

                WriteTestSetupInfo()

                'Log the test setup data
                If SignalError = True Then
                    PTSetStatus("Run LifeTest")
                    SignalError = False
                    Exit Sub
                End If

                For i = 0 To CShort(maxchannels - 1)
                    ' The power-versus-time file is deleted only for channels starting fresh, so a
                    ' resumed test keeps appending to its profile.
                    If PT.SavePowerProfile(PT.Block(i)) And (PT.TimerPointNum(i) <= 0 And PT.ChStatus(i) = PTStatus.InProgress) Then
                        If My.Computer.FileSystem.FileExists(DataStoreRoot & "\PT Data\" & Trim(PT.BlockName(PT.Block(i))) & "-Power vs Time.csv") Then
                            VB.FileSystem.Kill(DataStoreRoot & "\PT Data\" & Trim(PT.BlockName(PT.Block(i))) & "-Power vs Time.csv")
                        End If
                    End If
                    If PT.ChStatus(i) = PTStatus.InProgress And PT.BlockStatus(PT.Block(i)) = 2 Then
                        PT.BlockStatus(PT.Block(i)) = 1 'Paused, but running - set to cont.
                    End If
                    ' Correction, measurement count and reached flag start from zero for each
                    ' channel before the run loop.
                    PT.VoltageCorrectionInDB(i) = 0
                    MeasCounter(i) = 0
                    NumMeasReached(i) = False
                    ReDim VoltageMeasurements(maxchannels - 1, 375)
                    If PT.ChStatus(i) <> PTStatus.NotUsed Then
                        ' SSPPntNumber is moved back past entries holding -1000 or -9999, so it
                        ' points at the last stored reading.
                        Do While PT.SSPs(i, 0, PT.SSPPntNumber(i)) = -1000 Or PT.SSPs(i, 0, PT.SSPPntNumber(i)) = -9999
                            PT.SSPPntNumber(i) = PT.SSPPntNumber(i) - 1
                        Loop
                    End If
                Next i
                ' The SSP graph and table buttons are disabled while the test runs, and only if
                ' those windows exist.
                If LifeTest.frmSSPGraph.IsHandleCreated Then
                    LifeTest.frmSSPGraph.Button2.Enabled = False
                End If
                If LifeTest.SSPTable.IsHandleCreated Then
                    LifeTest.SSPTable.Button2.Enabled = False
                    LifeTest.SSPTable.Button1.Enabled = False
                End If
                ' VandI picks which run loop drives the test.
                If VandI = False Then
                    OldRun_PT()
                Else
                    Run_PT()
                End If
                Call LifeTest.frmPTMeter.RefreshStatus(0)
                Me.Text = "LifeTest" & KTString
                ' Control comes back here when the run loop returns; Stop_PT then runs unless
                ' PT.TestStatus is 1, and duty cycles are turned back on for all channels.
                If PT.TestStatus <> 1 Then Stop_PT()
                For i = 0 To CShort(maxchannels - 1)
                    PT.DutyCycleOn(i) = True
                Next i
            Else
                ' Stop path: the meter is refreshed and duty cycles turned back on.
                Call LifeTest.frmPTMeter.RefreshStatus(0)
                For i = 0 To CShort(maxchannels - 1)
                    PT.DutyCycleOn(i) = True
                Next i
                ' FileClose with no arguments closes every file opened through the VB file
                ' functions.
                VB.FileSystem.FileClose()
                Me._cmdPTBlockControl_0.Enabled = True

                WriteTestSetupInfo()

            End If

            ' Both paths end here: data is smoothed, running channels are set to PauseAll with
            ' their meters zeroed, and final email and remote reports are sent.
            If PT.TestStatus <> 1 Then Stop_PT()


            For i = 0 To CShort(maxchannels - 1)
                If PT.UseDataSmooth(PT.Block(i)) Then
                    DataReduce(i)
                End If
                If PT.ChStatus(i) = PTStatus.InProgress Then
                    PT.ChStatus(i) = PTStatus.PauseAll
                    If PT.ChStatus(i) = PTStatus.DutyOff And TestIO Then

                        TestIO = TestIO
                    End If

                    SetPTMeter(i, 0, 0, 0)
                End If
            Next i

            For i = 0 To PT.TotBlocks - 1
                If PT.EmailNotifyPeriod(i) > 0 Then
                    SendEmailReport(CShort(i))
                End If
                If PT.RemoteReportPeriod(i) > 0 Then
                    UpdateRemoteData((i))
                End If
            Next i

            ' The status page is refreshed again so it shows the channel states after the stop.
            cmbPTBlocks_SelectedIndexChanged(cmbMainStatusPageBlockSelector, New System.EventArgs())

        Catch
            ' Any exception is logged with its message, and the call below still stops the test
            ' unless PT.TestStatus is 1.
            Call LogError("Error RunPowerTest Error = " & VB.ErrorToString(), True, 0, 0)
        End Try
        If PT.TestStatus <> 1 Then Stop_PT()

    End Sub

End Class
