''' <summary>
''' Lets the operator inspect one channel's test state and restart that channel's test, either from
''' the start or from its last measurement, or edit its current limits. Load fills the labels for
''' the channel in InfoChannel. Command1_Click acts on ResetChannel, which falls back to InfoChannel
''' when it holds -99, and needs two clicks of the first button before it resets anything. After a
''' reset it saves setup info, flags ResetMeas for the channel and clicks the main form's run
''' button, and CloseTimer later disposes the form. Button1 stores edited limits and refreshes the
''' meter.
''' </summary>
Friend Class ResetForm
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' One handler serves all three buttons; any sender other than _Command1_0 sets index 1, which
    ''' skips the reset and only closes the form.
    ''' </summary>
    Private Sub Command1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command1.Click, _Command1_0.Click, _Command1_1.Click
        Dim CheckedIndex As Short

        Dim TimeSinceLastMeas As Single

        If eventSender.Equals(_Command1_0) Then
            CheckedIndex = 0
        Else
            CheckedIndex = 1
        End If
        Try


            'Reset low and high current limits


            If ResetChannel = -99 Then ResetChannel = CShort(InfoChannel)
            'Reset to last measurement or reset from start
            If CheckedIndex = 0 Then
                ' The first click only relabels the button and returns; the second click sees the
                ' changed text and goes on, so a reset always needs two clicks.
                If _Command1_0.Text = "Reset Now" Then
                    _Command1_0.ForeColor = System.Drawing.Color.Red
                    _Command1_0.Text = "Confirm Reset Channel " & Str(ResetChannel + 1)
                    Exit Sub
                End If


                ' Option 0 restarts from scratch: it clears point number, times and pause total,
                ' and copies the block's default current limits and adjust interval back to the
                ' channel.
                If _Option1_0.Checked = True Then
                    PT.ChStatus(ResetChannel) = PTStatus.InProgress
                    PT.TimerPointNum(ResetChannel) = 0
                    PT.TestLastTime(ResetChannel) = 0
                    PT.TotPauseTime(ResetChannel) = 0
                    PT.TestStartTime(ResetChannel) = 0
                    PT.NextWriteAddress(PT.Block(ResetChannel)) = 0
                    PT.ResetMode = 0
                    LastTimePoint(ResetChannel) = 1
                    PT.HighCurrentLimit(ResetChannel) = PT.BlkHighCurrentLimit(PT.Block(ResetChannel))
                    PT.LowCurrentLimit(ResetChannel) = PT.BlkLowCurrentLimit(PT.Block(ResetChannel))
                    PT.NextCurrentLimitAdustTime(ResetChannel) = PT.CurrentAdjustMins(PT.Block(ResetChannel))
                Else
                    TimeSinceLastMeas = XData(0, ResetChannel, PT.TimerPointNum(ResetChannel))
                    PT.ChStatus(ResetChannel) = PTStatus.InProgress
                    ' The gap since the last test time is added to the pause total so it does not
                    ' count as test time; e.g. last time 100, now 130, prior pause 5 gives 35.
                    PT.TotPauseTime(ResetChannel) = CSng(MinutesSinceStart() - PT.TestLastTime(ResetChannel) + PT.TotPauseTime(ResetChannel))
                    PT.TestLastTime(ResetChannel) = MinutesSinceStart()
                    WriteDutyCycleFailDebug("Reset From Last Time Ch=" & (ResetChannel + 1).ToString, False, ResetChannel)
                    ' When the block checks min/max current, the point number is moved back to the
                    ' last point that exceeded the limit, so later lookups use that point.
                    If PT.CheckMinMaxCurrentReading(PT.Block(ResetChannel)) = 1 Then PT.TimerPointNum(ResetChannel) = CInt(LastPtExceedingMinMaxLimit(ResetChannel))
                    If PT.UseDutyCycle(PT.Block(ResetChannel)) = True Then
                        ' The branch taken depends on whether the next on-change holds the
                        ' 10000000 value; only the other change time is moved. E.g. off-change 60
                        ' with point time 40 leaves 20 minutes, and a current test time of 45 sets
                        ' it to 65.
                        If PT.NextDutyOnChangeInMinutes(ResetChannel) = 10000000 Then
                            Dim TimeSinceLastDutyOn As Double = XData(0, ResetChannel, PT.TimerPointNum(ResetChannel))
                            Dim TimeLeftInDutyOn As Double = PT.NextDutyOffChangeInMinutes(ResetChannel) - TimeSinceLastDutyOn
                            PT.NextDutyOffChangeInMinutes(ResetChannel) = CSng(CurrentTestTimeInMins(ResetChannel) + TimeLeftInDutyOn)
                            WriteDutyCycleFailDebug("Reset DCOnState", False, ResetChannel)
                        Else
                            Dim TimeSinceLastDutyOff As Double = XData(0, ResetChannel, PT.TimerPointNum(ResetChannel))
                            Dim TimeLeftInDutyOff As Double = PT.NextDutyOnChangeInMinutes(ResetChannel) - TimeSinceLastDutyOff
                            PT.NextDutyOnChangeInMinutes(ResetChannel) = CSng(CurrentTestTimeInMins(ResetChannel) + TimeLeftInDutyOff)
                            WriteDutyCycleFailDebug("Reset DCOffState", False, ResetChannel)
                        End If
                    End If
                    PT.NextWriteAddress(PT.Block(ResetChannel)) = 0
                    ' A point time of -9999 has no data, so the sensor index is compared with the
                    ' previous point instead. Either loop steps the sensor index back until its
                    ' value is no later than that time or the index reaches 0.
                    If XData(0, ResetChannel, PT.TimerPointNum(ResetChannel)) = -9999 Then
                        While PT.THSensorPntNum(ResetChannel) > 0 AndAlso GetSensorValue(ResetChannel, maxchannels, PT.THSensorPntNum(ResetChannel)) > XData(0, ResetChannel, PT.TimerPointNum(ResetChannel) - 1)
                            PT.THSensorPntNum(ResetChannel) -= 1
                        End While
                    Else
                        While PT.THSensorPntNum(ResetChannel) > 0 AndAlso GetSensorValue(ResetChannel, maxchannels, PT.THSensorPntNum(ResetChannel)) > XData(0, ResetChannel, PT.TimerPointNum(ResetChannel))
                            PT.THSensorPntNum(ResetChannel) -= 1
                        End While
                    End If
                    PT.ResetMode = 1
                End If
                WriteTestSetupInfo()
                ' When TestStatus is not 1 the run button is clicked twice, with CloseTimer
                ' enabled between the clicks; otherwise it is clicked once after the timer is
                ' enabled.
                If PT.TestStatus <> 1 Then
                    ResetMeas(ResetChannel) = True
                    PTMainForm.Run_PowerTest.PerformClick()
                    CloseTimer.Enabled = True
                    PTMainForm.Run_PowerTest.PerformClick()
                Else
                    ResetMeas(ResetChannel) = True
                    CloseTimer.Enabled = True
                    PTMainForm.Run_PowerTest.PerformClick()
                End If

            End If
            Me.Close()


        Catch
            ' The channel is logged 1-based, matching the labels the operator sees.
            LogError("Error in ResetForm Command1_click " & ErrorToString(), True, CShort(ResetChannel + 1), PT.Block(ResetChannel))
        End Try
    End Sub

    Private Sub ResetForm_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
    End Sub

    Private Sub ResetForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
    End Sub

    Private Sub ResetForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim TimeType As String

        'Loads information for current test
        Dim Temp As Short = CShort(InfoChannel)
        ' Channel numbers shown to the operator are 1-based.
        lblChn.Text = ((InfoChannel + 1).ToString & " " & PT.SpkrID(CInt(InfoChannel)))
        lblBlk.Text = PT.BlockName(PT.Block(CInt(InfoChannel)))
        lblTst.Text = PT.SignalName(PT.Block(CInt(InfoChannel)))
        ' Remaining time is total test time minus elapsed time, where elapsed is last time minus
        ' start minus pauses. E.g. total 600, last 500, start 100, pause 50 gives elapsed 350 and
        ' remainder 250, then divided by 60 for this check.
        Dim Tempdbl As Single = CSng((PT.TotTestTime(PT.Block(Temp)) - (PT.TestLastTime(Temp) - PT.TestStartTime(Temp) - PT.TotPauseTime(Temp))) / 60) 'convert back to minutes
        ' A non-positive remainder shows 0 unless the channel is finished or its block equals
        ' maxchannels. Otherwise the remainder is recomputed and scaled by the block's unit
        ' multiplier.
        If Tempdbl <= 0 And PT.ChStatus(Temp) <> PTStatus.Finished And PT.Block(Temp) <> maxchannels Then
            Tempdbl = 0
        Else
            Tempdbl = CSng((PT.TotTestTime(PT.Block(Temp)) - (PT.TestLastTime(Temp) - PT.TestStartTime(Temp) - PT.TotPauseTime(Temp))) * PT.TimeUnitsMult(PT.Block(Temp)))
        End If
        ' The unit text must match exactly, including the trailing space in "hrs. "; any other
        ' value formats as whole seconds.
        If PT.TestTimeUnits(PT.Block(Temp)) = "mins" Then
            TimeType = "0.0 mins."
        ElseIf PT.TestTimeUnits(PT.Block(Temp)) = "hrs. " Then
            TimeType = "0.000 hrs."
        Else
            TimeType = "0 secs."
        End If

        lblRemTime.Text = Format(Tempdbl, TimeType)
        txtLower.Text = Format(PT.LowCurrentLimit(Temp), "0.00")
        txtUpper.Text = Format(PT.HighCurrentLimit(Temp), "0.00")
        GroupBox3.Enabled = True
        ' Running, finished and paused states leave GroupBox1 as it is; only the remaining states
        ' reach the branch that enables it.
        If PT.ChStatus(Temp) = PTStatus.InProgress Or PT.ChStatus(Temp) = PTStatus.DutyOff Then
            lblStatus.Text = "OK/In Prog."
            ' Duty Off is shown either for the DutyOff status or when duty cycling is used but not
            ' currently on.
            If (PT.DutyCycleOn(Temp) = False And PT.UseDutyCycle(PT.Block(Temp)) = True) Or PT.ChStatus(Temp) = PTStatus.DutyOff Then
                lblStatus.Text = "OK/Duty Off."
            End If
        ElseIf PT.ChStatus(Temp) = PTStatus.Finished Then
            lblStatus.Text = "OK/Done"
        ElseIf PT.ChStatus(Temp) = PTStatus.BlockPause Or PT.ChStatus(Temp) = PTStatus.PauseAll Then
            lblStatus.Text = "OK/Paused"
        Else
            GroupBox1.Enabled = True
            If PT.ChStatus(Temp) = PTStatus.Fail_amp Then
                lblStatus.Text = "Check Amp"
            ElseIf PT.ChStatus(Temp) = PTStatus.Fail_open Then
                lblStatus.Text = "Fail/Open"
                GroupBox1.Enabled = True
            ElseIf PT.ChStatus(Temp) = PTStatus.Fail_short Then
                lblStatus.Text = "Fail/Short"
                GroupBox1.Enabled = True
            ElseIf PT.ChStatus(Temp) = PTStatus.RecordFailure Then
                lblStatus.Text = "Audio Dev."
                GroupBox1.Enabled = True
            ElseIf PT.ChStatus(Temp) = PTStatus.Fail_UnKnown Then
                lblStatus.Text = "Fail/????"
                GroupBox1.Enabled = True
            ElseIf PT.ChStatus(Temp) = PTStatus.Fail_VHigh Then
                lblStatus.Text = "Fail/Voltage High"
                GroupBox1.Enabled = True
            ElseIf PT.ChStatus(Temp) = PTStatus.Fail_VLow Then
                lblStatus.Text = "Fail/Voltage Low"
                GroupBox1.Enabled = True
                'Add in Not Used so that when a time pauses from fail/open you can enabled.  this allows user to start the test without having to push the continue all.  
            ElseIf PT.ChStatus(Temp) = PTStatus.NotUsed Or PT.Block(Temp) = maxchannels Then
                lblStatus.Text = "Available"

            ElseIf PT.ChStatus(Temp) = PTStatus.NewBlockWaitingToStart Then
                lblStatus.Text = "Waiting To Start."
                frmMyOKBox.Label1.Text = "This Channel is Waiting To Start.  If other channels are running, you must stop and start the test from the Main Form to begin the test for this block."

                frmMyOKBox.Show()
            End If


        End If

    End Sub

    Private Sub CloseTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseTimer.Tick
        ' The timer is disabled first so the tick runs only once before the form is disposed.
        CloseTimer.Enabled = False
        Dispose()
        Close()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Val reads the leading number in the text, so text that does not start with a number
        ' stores 0.
        PT.LowCurrentLimit(CInt(InfoChannel)) = CSng(Val(txtLower.Text))
        PT.HighCurrentLimit(CInt(InfoChannel)) = CSng(Val(txtUpper.Text))
        ' The meter gets the current point's value when it is not -9999. Otherwise it gets the
        ' previous point's value, but only if the point number minus 1 is above 0 and that value
        ' is not -9999. If the point number minus 1 is 0 or less, the meter is set to 0.
        If YData(0, CInt(InfoChannel), PT.TimerPointNum(CInt(InfoChannel))) <> -9999 Then
            PTMainForm.SetPTMeter(CShort(InfoChannel), 0, 0, YData(0, CInt(InfoChannel), PT.TimerPointNum(CInt(InfoChannel))))
        ElseIf PT.TimerPointNum(CInt(InfoChannel)) - 1 > 0 Then
            If YData(0, CInt(InfoChannel), PT.TimerPointNum(CInt(InfoChannel)) - 1) <> -9999 Then
                PTMainForm.SetPTMeter(CShort(InfoChannel), 0, 0, YData(0, CInt(InfoChannel), PT.TimerPointNum(CInt(InfoChannel)) - 1))
            End If
        Else
            PTMainForm.SetPTMeter(CShort(InfoChannel), 0, 0, 0)
        End If
        ' Brings the meter window to the front after it has been updated.
        frmPTMeter.BringToFront()
    End Sub


End Class
