' Switches each test channel between duty-on and duty-off and steps its drive voltage, updating
' the per-channel plot arrays, log file, audio playback/recording and status labels as it goes.
' DutyOnOrOff compares the channel's current test time with two scheduled switch times in PT, and
' parks whichever switch is not due next at 1.0E+07 so only one can fire. Each switch appends
' points to XData/YData/VData at PT.TimerPointNum and ends the series with a -9999 sentinel that
' the next switch overwrites. PowerRamp moves a channel to its next voltage step and reschedules
' the next step from the previous schedule. SetTimeLabel and SetPTStatusLabel map a channel index
' from 0 to 23 onto its fixed form labels.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Math
Partial Friend Class PTMainForm
    Inherits System.Windows.Forms.Form

    Private v As Short

    Private Sub DutyOnOrOff(ByVal chn As Short)
        Try
            If chn = 5 Then chn = 5
            ' VB's And does not short-circuit, so both tests are always evaluated. This branch
            ' fires only when the channel is in DutyOff and its test time has passed the scheduled
            ' on-switch.
            If PT.ChStatus(chn) = PTStatus.DutyOff And CurrentTestTimeInMins(chn) > PT.NextDutyOnChangeInMinutes(chn) Then
                WriteDutyCycleFailDebug("DC->On", False, chn)

                ' Advancing one index lands on the -9999 sentinel left by the previous off-switch,
                ' so the new point replaces it instead of leaving a gap.
                PT.TimerPointNum(chn) = PT.TimerPointNum(chn) + 1

                Debug.Print("Duty On" & PT.TimerPointNum(chn).ToString & " " & XData(0, chn, PT.TimerPointNum(chn)).ToString & " " & YData(0, chn, PT.TimerPointNum(chn)).ToString & " " & VData(chn, PT.TimerPointNum(chn)).ToString)

                ' Resumption is plotted as a zero-level point at the current time. The next real
                ' measurement then rises from zero.
                XData(0, chn, PT.TimerPointNum(chn)) = CurrentTestTimeInMins(chn)
                YData(0, chn, PT.TimerPointNum(chn)) = 0

                If PT.LogVoltage(PT.Block(chn)) Then VData(chn, PT.TimerPointNum(chn)) = 0

                WritePTLogFile(chn)
                Debug.Print("Duty On" & PT.TimerPointNum(chn).ToString & " " & XData(0, chn, PT.TimerPointNum(chn)).ToString & " " & YData(0, chn, PT.TimerPointNum(chn)).ToString & " " & VData(chn, PT.TimerPointNum(chn)).ToString)
                ' A fresh -9999 sentinel one index past the new point marks the end of valid data
                ' until the next point is written.
                XData(0, chn, PT.TimerPointNum(chn) + 1) = -9999.0!
                YData(0, chn, PT.TimerPointNum(chn) + 1) = -9999.0

                If PT.LogVoltage(PT.Block(chn)) Then VData(chn, PT.TimerPointNum(chn) + 1) = -9999.0
                PT.ChStatus(chn) = PTStatus.InProgress
                Debug.Print("Duty On" & PT.TimerPointNum(chn).ToString & " " & XData(0, chn, PT.TimerPointNum(chn)).ToString & " " & YData(0, chn, PT.TimerPointNum(chn)).ToString & " " & VData(chn, PT.TimerPointNum(chn)).ToString)

                'Start Rec
                Play_Rec.PlayWaves(chn, "N")
                PauseTimer(0.1)

                ' Blocks here, pumping the message loop with DoEvents, until the capture buffer of
                ' the device serving the next channel's SCChan stops capturing. Recording is
                ' started only after that buffer is free.
                While Play_Rec.ADev.CapBuf((Play_Rec.ADev.CapDeviceForChannel(SCChan(NextCh(chn))))).Capturing
                    System.Windows.Forms.Application.DoEvents()
                End While

                ' If the neighbouring channel from NextCh is already running, recording is started
                ' for that channel with its own block's sample count. Otherwise recording is
                ' started for this channel.
                If PT.ChStatus(NextCh(chn)) = PTStatus.InProgress Then
                    Play_Rec.StartRec(NextCh(chn), True, PT.RecSamples(PT.Block(NextCh(chn))), False)
                Else
                    Play_Rec.StartRec(chn, True, PT.RecSamples(PT.Block(chn)), False)
                End If

                'Update timer so that 
                PT.NextDutyOffChangeInMinutes(chn) = PT.NextDutyOnChangeInMinutes(chn) + PT.DutyOn(PT.Block(chn))

                ' If the tick came so late that the grid time has already passed, the schedule
                ' restarts from now and the reset is logged. Example: current time 45 is past 40,
                ' so off becomes 55.
                If (PT.NextDutyOffChangeInMinutes(chn) < CurrentTestTimeInMins(chn)) Then
                    PT.NextDutyOffChangeInMinutes(chn) = CurrentTestTimeInMins(chn) + PT.DutyOn(PT.Block(chn))
                    LogError("Duty Cycle Off Reset", False, chn, PT.Block(chn))
                End If

                ' Parking the on-switch far in the future keeps the first branch from firing again
                ' until the off branch reschedules it.
                PT.NextDutyOnChangeInMinutes(chn) = 1.0E+07!
                SetPTStatusLabel(chn, "Ch" & Str(chn + 1 + BaseChannel) & "  OK", System.Drawing.Color.Chartreuse)

            ElseIf CurrentTestTimeInMins(chn) > PT.NextDutyOffChangeInMinutes(chn) Then
                Debug.Print("Duty Off" & PT.TimerPointNum(chn).ToString & " " & XData(0, chn, PT.TimerPointNum(chn)).ToString & " " & YData(0, chn, PT.TimerPointNum(chn)).ToString & " " & VData(chn, PT.TimerPointNum(chn)).ToString)
                PT.TimerPointNum(chn) = PT.TimerPointNum(chn) + 1
                WriteDutyCycleFailDebug("DC->Off", False, chn)

                ' Three points are written 0.001 min apart. The first holds the last level, the
                ' second drops to zero and the third is the sentinel. Example: at 40.0 with last Y
                ' 5, the points are (40.001, 5), (40.002, 0) and (-9999, -9999), giving a square
                ' edge on the plot.
                XData(0, chn, PT.TimerPointNum(chn)) = CurrentTestTimeInMins(chn) + 0.001
                YData(0, chn, PT.TimerPointNum(chn)) = YData(0, chn, PT.TimerPointNum(chn) - 1)
                If PT.LogVoltage(PT.Block(chn)) Then VData(chn, PT.TimerPointNum(chn)) = VData(chn, PT.TimerPointNum(chn) - 1)

                WritePTLogFile(chn)
                Debug.Print("Duty Off" & PT.TimerPointNum(chn).ToString & " " & XData(0, chn, PT.TimerPointNum(chn)).ToString & " " & YData(0, chn, PT.TimerPointNum(chn)).ToString & " " & VData(chn, PT.TimerPointNum(chn)).ToString)

                PT.TimerPointNum(chn) = PT.TimerPointNum(chn) + 1

                ' The zero point's time comes from the point just written, not from the current
                ' time.
                XData(0, chn, PT.TimerPointNum(chn)) = XData(0, chn, PT.TimerPointNum(chn) - 1) + 0.001
                YData(0, chn, PT.TimerPointNum(chn)) = 0
                If PT.LogVoltage(PT.Block(chn)) Then VData(chn, PT.TimerPointNum(chn)) = 0

                WritePTLogFile(chn)
                Debug.Print("Duty Off" & PT.TimerPointNum(chn).ToString & " " & XData(0, chn, PT.TimerPointNum(chn)).ToString & " " & YData(0, chn, PT.TimerPointNum(chn)).ToString & " " & VData(chn, PT.TimerPointNum(chn)).ToString)

                PT.TimerPointNum(chn) = PT.TimerPointNum(chn) + 1

                XData(0, chn, PT.TimerPointNum(chn)) = -9999.0!
                YData(0, chn, PT.TimerPointNum(chn)) = -9999.0
                If PT.LogVoltage(PT.Block(chn)) Then VData(chn, PT.TimerPointNum(chn)) = -9999.0

                'Update timer so that 
                PT.NextDutyOnChangeInMinutes(chn) = PT.NextDutyOffChangeInMinutes(chn) + PT.DutyOff(PT.Block(chn))

                If (PT.NextDutyOnChangeInMinutes(chn) < CurrentTestTimeInMins(chn)) Then
                    PT.NextDutyOnChangeInMinutes(chn) = CurrentTestTimeInMins(chn) + PT.DutyOff(PT.Block(chn))
                    LogError("Duty Cycle On Reset", False, chn, PT.Block(chn))
                End If

                ' The off-switch is parked so this branch cannot repeat until the on branch
                ' schedules it again.
                PT.NextDutyOffChangeInMinutes(chn) = 1.0E+07!
                If chn = 5 Then chn = 5
                SetPTStatusLabel(chn, "Ch" & Str(chn + 1 + BaseChannel) & "  OK/Duty Off.", System.Drawing.Color.Yellow)
                ' The status becomes DutyOff only after the label is set. This is the state the
                ' first branch tests for on a later call.
                PT.ChStatus(chn) = PTStatus.DutyOff
                SetPTMeter(chn, 0, 0, 0)
                Play_Rec.PlayWaves(99, "O")
                If PT.ChStatus(chn) <> PTStatus.DutyOff Then PauseTimer(0.2)
                PlotData(0, 0, 99, False)
                Debug.Print("Duty Off" & PT.TimerPointNum(chn).ToString & " " & XData(0, chn, PT.TimerPointNum(chn)).ToString & " " & YData(0, chn, PT.TimerPointNum(chn)).ToString & " " & VData(chn, PT.TimerPointNum(chn)).ToString)
            Else
                If PT.UseDutyCycle(PT.Block(chn)) And PT.ChStatus(chn) = PTStatus.InProgress And PT.NextDutyOffChangeInMinutes(chn) - CurrentTestTimeInMins(chn) > PT.DutyOff(PT.Block(chn)) Then
                End If
            End If
            ' Reached after every branch that does not throw, including straight after the off
            ' branch's SetPTMeter(chn, 0, 0, 0).
            SetPTMeter(chn, 1, 1, 0)
            Exit Sub
        Catch
            ' The error log receives chn + 1 and is not offset by BaseChannel, unlike the status
            ' label text. File numbers 19 and 6 are closed so they are not left open after the
            ' failure.
            LogError("Error DutyTimer Error = " & ErrorToString(), True, chn + 1, PT.Block(chn))
            FileClose(19)
            FileClose(6)
        End Try
    End Sub

    ''' <summary>
    ''' Maps channel index 0 to 23 onto its _lblTimeLeft_ label. Any other index matches no case and
    ''' changes nothing.
    ''' </summary>
    Private Sub SetTimeLabel(ByVal I As Short, ByVal msg As String)
        Select Case I
            Case 0
                _lblTimeLeft_0.Text = msg
            Case 1
                _lblTimeLeft_1.Text = msg
            Case 2
                _lblTimeLeft_2.Text = msg
            Case 3
                _lblTimeLeft_3.Text = msg
            Case 4
                _lblTimeLeft_4.Text = msg
            Case 5
                _lblTimeLeft_5.Text = msg
            Case 6
                _lblTimeLeft_6.Text = msg
            Case 7
                _lblTimeLeft_7.Text = msg
            Case 8
                _lblTimeLeft_8.Text = msg
            Case 9
                _lblTimeLeft_9.Text = msg
            Case 10
                _lblTimeLeft_10.Text = msg
            Case 11
                _lblTimeLeft_11.Text = msg
            Case 12
                _lblTimeLeft_12.Text = msg
            Case 13
                _lblTimeLeft_13.Text = msg
            Case 14
                _lblTimeLeft_14.Text = msg
            Case 15
                _lblTimeLeft_15.Text = msg
            Case 16
                _lblTimeLeft_16.Text = msg
            Case 17
                _lblTimeLeft_17.Text = msg
            Case 18
                _lblTimeLeft_18.Text = msg
            Case 19
                _lblTimeLeft_19.Text = msg
            Case 20
                _lblTimeLeft_20.Text = msg
            Case 21
                _lblTimeLeft_21.Text = msg
            Case 22
                _lblTimeLeft_22.Text = msg
            Case 23
                _lblTimeLeft_23.Text = msg
        End Select
    End Sub

    Private Sub SetPTStatusLabel(ByVal I As Short, ByVal msg As String, ByVal backColor As System.Drawing.Color)
        Select Case I
            Case 0
                _lblPTStat_0.Text = msg
                _lblPTStat_0.BackColor = backColor
                _lblPTStat_24.Text = PT.SpkrID(I)
            Case 1
                _lblPTStat_1.Text = msg
                _lblPTStat_1.BackColor = backColor
                _lblPTStat_25.Text = PT.SpkrID(I)
            Case 2
                _lblPTStat_2.Text = msg
                _lblPTStat_2.BackColor = backColor
                _lblPTStat_26.Text = PT.SpkrID(I)
            Case 3
                _lblPTStat_3.Text = msg
                _lblPTStat_3.BackColor = backColor
                _lblPTStat_27.Text = PT.SpkrID(I)
            Case 4
                _lblPTStat_4.Text = msg
                _lblPTStat_4.BackColor = backColor
                _lblPTStat_28.Text = PT.SpkrID(I)
            Case 5
                _lblPTStat_5.Text = msg
                _lblPTStat_5.BackColor = backColor
                _lblPTStat_29.Text = PT.SpkrID(I)
            Case 6
                _lblPTStat_6.Text = msg
                _lblPTStat_6.BackColor = backColor
                _lblPTStat_30.Text = PT.SpkrID(I)
            Case 7
                _lblPTStat_7.Text = msg
                _lblPTStat_7.BackColor = backColor
                _lblPTStat_31.Text = PT.SpkrID(I)
            Case 8
                _lblPTStat_8.Text = msg
                _lblPTStat_8.BackColor = backColor
                _lblPTStat_32.Text = PT.SpkrID(I)
            Case 9
                _lblPTStat_9.Text = msg
                _lblPTStat_9.BackColor = backColor
                _lblPTStat_33.Text = PT.SpkrID(I)
            Case 10
                _lblPTStat_10.Text = msg
                _lblPTStat_10.BackColor = backColor
                _lblPTStat_34.Text = PT.SpkrID(I)
            Case 11
                _lblPTStat_11.Text = msg
                _lblPTStat_11.BackColor = backColor
                _lblPTStat_35.Text = PT.SpkrID(I)
            Case 12
                _lblPTStat_12.Text = msg
                _lblPTStat_12.BackColor = backColor
                _lblPTStat_36.Text = PT.SpkrID(I)
            Case 13
                _lblPTStat_13.Text = msg
                _lblPTStat_13.BackColor = backColor
                _lblPTStat_37.Text = PT.SpkrID(I)
            Case 14
                _lblPTStat_14.Text = msg
                _lblPTStat_14.BackColor = backColor
                _lblPTStat_38.Text = PT.SpkrID(I)
            Case 15
                _lblPTStat_15.Text = msg
                _lblPTStat_15.BackColor = backColor
                _lblPTStat_39.Text = PT.SpkrID(I)
            Case 16
                _lblPTStat_16.Text = msg
                _lblPTStat_16.BackColor = backColor
                _lblPTStat_40.Text = PT.SpkrID(I)
            Case 17
                _lblPTStat_17.Text = msg
                _lblPTStat_17.BackColor = backColor
                _lblPTStat_41.Text = PT.SpkrID(I)
            Case 18
                _lblPTStat_18.Text = msg
                _lblPTStat_18.BackColor = backColor
                _lblPTStat_42.Text = PT.SpkrID(I)
            Case 19
                _lblPTStat_19.Text = msg
                _lblPTStat_19.BackColor = backColor
                _lblPTStat_43.Text = PT.SpkrID(I)
            Case 20
                _lblPTStat_20.Text = msg
                _lblPTStat_20.BackColor = backColor
                _lblPTStat_44.Text = PT.SpkrID(I)
            Case 21
                _lblPTStat_21.Text = msg
                _lblPTStat_21.BackColor = backColor
                _lblPTStat_45.Text = PT.SpkrID(I)
            Case 22
                _lblPTStat_22.Text = msg
                _lblPTStat_22.BackColor = backColor
                _lblPTStat_46.Text = PT.SpkrID(I)
            Case 23
                _lblPTStat_23.Text = msg
                _lblPTStat_23.BackColor = backColor
                _lblPTStat_47.Text = PT.SpkrID(I)

        End Select
    End Sub

    Private Sub PowerRamp(ByVal chn As Short)
        Dim Voltage As Single
        Dim Power As Single
        Dim j As Short

        Try
            Debug.Print("Power Up Start")

            ' Debug dump of the voltage of every running or duty-off channel, taken before the
            ' step. The matching dump after the step lets the two be compared.
            For j = 0 To maxchannels - 1
                If (PT.ChStatus(j) = PTStatus.InProgress Or PT.ChStatus(j) = PTStatus.DutyOff) Then Debug.Print("chn = " & j.ToString & " v = " & PT.Voltage(j))
            Next j

            Power = PT.Voltage(chn) ^ 2 / PT.NomImp(PT.Block(chn))

            ' When auto adjustment is enabled, the current limit is scaled by new voltage over old
            ' voltage. Example: a 2 A limit at 10 V stepping to 12 V becomes 2.4 A. This must run
            ' before PT.Voltage is overwritten, because it divides by the old value.
            If PT.AutoAdjCurrMon(PT.Block(chn)) = True Then PT.HighCurrentLimit(chn) = PT.HighCurrentLimit(chn) * NextVoltageStep(chn) / PT.Voltage(chn)
            Voltage = NextVoltageStep(chn)

            If PT.Voltage(chn) > Voltage Then
                chn = chn
            End If
            PT.Voltage(chn) = Voltage

            ' Channels are paired onto one output-level index: Floor(chn / 2) maps channels 4 and
            ' 5 to 2. Setting this channel's level therefore reapplies levels for its pair.
            Play_Rec.SetDeviceOutputLevels(Floor(chn / 2))
            ' The next step time is added to the previous schedule, not to the current time, so
            ' late ticks do not stretch the total ramp.
            PT.NextPowerLevelChangeInMinutes(chn) = PT.NextPowerLevelChangeInMinutes(chn) + PT.StepDur(PT.Block(chn))

            ' Clears the measurement-reached flag and sets the counter to -1, so this channel's
            ' measurement counting starts over at the new voltage.
            NumMeasReached(chn) = False
            MeasCounter(chn) = -1
            Debug.Print("Power Up end")
            For j = 0 To maxchannels - 1
                If (PT.ChStatus(j) = PTStatus.InProgress Or PT.ChStatus(j) = PTStatus.DutyOff) Then Debug.Print("chn = " & j.ToString & " v = " & PT.Voltage(j))
            Next j

            Exit Sub
        Catch
            ' Logs with a one-based channel number and closes file number 19 before returning.
            LogError("Error PowerRamp Timer Error = " & ErrorToString(), True, chn + 1, PT.Block(chn))
            FileClose(19)
        End Try
    End Sub

    'UPGRADE_WARNING: Event PTBlockTimer.Tick may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
    Private Sub PTBlockTimer_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PTBlockTimer.Tick
    End Sub
End Class
