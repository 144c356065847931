' Builds and sends an email status report for one test block, and decides when audio capture has
' finished for a device (a pair of channels) or for a single channel. It also decides whether any
' channel still needs the test loop to keep running. All methods read and update the shared PT
' arrays (ChStatus, Block, test times) and check SSPMeasuringChannel. The recording waits use the
' capture buffers in Play_Rec.ADev. A device index d always covers channels 2*d and 2*d+1, and
' stalled captures downgrade InProgress channels to RecordFailure.
Option Strict Off
Option Explicit On

Imports Microsoft.DirectX
Imports Microsoft.DirectX.DirectSound

Partial Friend Class PTMainForm
	Inherits System.Windows.Forms.Form

    Private n As Boolean
    Private r As Boolean

    ''' <summary>
    ''' Builds a plain-text report for block blk from PT settings and from the status of each of its
    ''' channels, then sends it over SMTP. Every exception, including a bad address or a failed
    ''' send, is logged in the Catch and not rethrown, so callers get no signal of failure.
    ''' </summary>
    Public Sub SendEmailReport(ByVal blk As Short)
        Dim ch As Short
        Dim TheEmailAddresses As String
        Dim TimeLeftChar As String
        Dim Status As String
        Dim TimeLeft As String
        Dim TimeLeftMins As Single
        Dim mm As System.Net.Mail.MailMessage = New System.Net.Mail.MailMessage
        Try
            mm.From = New System.Net.Mail.MailAddress(PT.returnemail)
            ' No report is sent when the first reporting-address slot is Nothing or blank, even if
            ' later slots hold addresses.
            If IsNothing(ReportingAddresses(blk, 0)) Then Exit Sub

            If ReportingAddresses(blk, 0).Trim = "" Then Exit Sub
            TheEmailAddresses = ""

            ' Joins address slots 0 to 10 into one comma-separated string, skipping Nothing, empty
            ' and backslash-containing entries. For example, slots "a@x", "", "b@y" give
            ' "a@x,b@y", which MailAddressCollection.Add accepts as a list.
            For ch = 0 To 10
                If Not IsNothing(ReportingAddresses(blk, ch)) Then
                    If ReportingAddresses(blk, ch).Contains("\") = False And ReportingAddresses(blk, ch).Contains("\") = False Then
                        If TheEmailAddresses.Length > 0 And ReportingAddresses(blk, ch).Length > 0 Then
                            TheEmailAddresses = TheEmailAddresses & "," & ReportingAddresses(blk, ch)
                        ElseIf ReportingAddresses(blk, ch).Length > 0 Then
                            TheEmailAddresses = ReportingAddresses(blk, ch)
                        End If
                    End If
                End If
            Next ch

            mm.To.Add(TheEmailAddresses)
            ' Without UseSSL the client keeps its default port and credentials.
            Dim SmTPClient As New System.Net.Mail.SmtpClient(PT.smtpserver.Trim)
            If PT.UseSSL = True Then
                SmTPClient.Port = 587
                SmTPClient.UseDefaultCredentials = False
                SmTPClient.Credentials = New System.Net.NetworkCredential(Mid(PT.returnemail, 1, InStr(PT.returnemail, "@") - 1), PT.EmailPassWord)
                SmTPClient.EnableSsl = True
            End If
            mm.Body = "This is a LifeTest Report from " & PT.SystemName.Trim & " " & PT.SystemLocation.Trim & vbCrLf
            mm.Body = mm.Body & Now.ToString() & vbCrLf
            mm.Body = mm.Body & vbCrLf
            mm.Body = mm.Body & "Part Number: " & PT.PartNum(blk) & vbCrLf
            mm.Body = mm.Body & "Project: " & PT.Project(blk) & vbCrLf
            mm.Body = mm.Body & "Customer: " & PT.CustName(blk) & vbCrLf
            mm.Body = mm.Body & "Specification: " & PT.Spec(blk) & vbCrLf
            mm.Body = mm.Body & "Engineer: " & PT.EngName(blk) & vbCrLf
            mm.Body = mm.Body & "Test Signal: " & PT.SignalName(blk) & vbCrLf
            ' TotTestTime is treated as minutes and shown in hours; FormatString chooses the
            ' pattern from the hour value.
            mm.Body = mm.Body & "Test Duration: " & Format(PT.TotTestTime(blk) / 60, FormatString(PT.TotTestTime(blk) / 60)) & " hrs." & vbCrLf
            If PT.UsePwrRamp(blk) Then
                mm.Body = mm.Body & "Power Profile: " & Format(PT.InitPower(blk), "0.0") & "->" & Format(PT.FinalPwr(blk), "0.0 Watts")
                mm.Body = mm.Body & vbCrLf
            Else
                mm.Body = mm.Body & "Power Profile: " & Format(PT.InitPower(blk), "0.0") & "W (" & Format(PT.Voltage(blk), "0.00") & "Vrms)" & vbCrLf
            End If
            ' The Run button caption serves as state here: "Cancel Autostart" marks a restart
            ' after power loss, which adds POWER FAILURE to the subject and a restart line to the
            ' body.
            If Run_PowerTest.Text = "Cancel Autostart" Then
                mm.Subject = "LifeTest Report from " & PT.SystemName.Trim & " " & PT.SystemLocation.Trim & " POWER FAILURE "
                mm.Body = mm.Body & "POWER FAILURE.  Test restarted at " & Now.ToString()
            Else
                mm.Subject = "LifeTest Report from " & PT.SystemName.Trim & " " & PT.SystemLocation.Trim
            End If
            mm.Body = mm.Body & vbCrLf
            mm.Body = mm.Body & "Channel Status" & vbCrLf

            Status = ""
            ' Picks the time-left pattern from the block's unit label: "mins" gives one decimal,
            ' "hrs." gives three, and anything else gives whole numbers. The trailing space is
            ' trimmed when the line is built.
            If (PT.TestTimeUnits(blk) = "mins") Then
                TimeLeftChar = "0.0 "
            ElseIf (PT.TestTimeUnits(blk) = "hrs.") Then
                TimeLeftChar = "0.000 "
            Else
                TimeLeftChar = "0 "
            End If

            ' Lists only channels assigned to blk that are not NotUsed.
            For ch = 0 To maxchannels - 1
                If (PT.Block(ch) = blk) And (PT.ChStatus(ch) <> PTStatus.NotUsed) Then
                    If PT.ChStatus(ch) = PTStatus.DutyOff Then
                        ' Time left in hours is the total, minus elapsed time less paused time,
                        ' divided by 60. DutyOff channels take elapsed time from
                        ' CurrentTestTimeInMins instead of last time minus start time. Example:
                        ' total 600, elapsed 240, paused 30 gives (600 - 210) / 60 = 6.5.
                        TimeLeftMins = (PT.TotTestTime(blk) - (CurrentTestTimeInMins(ch) - PT.TotPauseTime(ch))) / 60
                    Else
                        TimeLeftMins = (PT.TotTestTime(blk) - (PT.TestLastTime(ch) - PT.TestStartTime(ch) - PT.TotPauseTime(ch))) / 60
                    End If
                    ' An overdue channel that isn't Finished shows "0.0" rather than a negative
                    ' value. Otherwise hours go back to minutes (times 60) and then through the
                    ' block's TimeUnitsMult, so 6.5 becomes 390 times that multiplier.
                    If TimeLeftMins <= 0 And PT.ChStatus(ch) <> PTStatus.Finished And Not blk = maxchannels Then
                        TimeLeft = "0.0"
                    Else
                        TimeLeft = Format(TimeLeftMins * 60 * PT.TimeUnitsMult(PT.Block(ch)), TimeLeftChar)
                    End If

                    ' Status is not cleared per channel, so a status not matched by any branch
                    ' reuses the previous channel's text. Str puts a leading space before positive
                    ' numbers, giving e.g. "Ch 3".
                    If PT.ChStatus(ch) = PTStatus.InProgress Or PT.ChStatus(ch) = PTStatus.DutyOff Then
                        If PT.ChStatus(ch) = PTStatus.DutyOff Then
                            Status = "Ch" & Str(ch + 1 + BaseChannel) & "->  OK/Duty Off"
                        Else
                            Status = "Ch" & Str(ch + 1 + BaseChannel) & "->  OK/In Progress."
                        End If
                    ElseIf PT.ChStatus(ch) = PTStatus.Finished Then
                        Status = "Ch" & Str(ch + 1 + BaseChannel) & "->  OK/Done"
                    ElseIf PT.ChStatus(ch) = PTStatus.BlockPause Or PT.ChStatus(ch) = PTStatus.PauseAll Then
                        Status = "Ch" & Str(ch + 1 + BaseChannel) & "->  OK/Paused"
                    ElseIf PT.ChStatus(ch) = PTStatus.Fail_amp Then
                        Status = "Ch" & Str(ch + 1 + BaseChannel) & "->  Fail/Check Amp"
                    ElseIf PT.ChStatus(ch) = PTStatus.Fail_open Then
                        Status = "Ch" & Str(ch + 1 + BaseChannel) & "->  Fail/Open ckt."
                    ElseIf PT.ChStatus(ch) = PTStatus.Fail_short Then
                        Status = "Ch" & Str(ch + 1 + BaseChannel) & "->  Fail/Short ckt."
                    ElseIf PT.ChStatus(ch) = PTStatus.RecordFailure Then
                        Status = "Ch" & Str(ch + 1 + BaseChannel) & "->  Fail/Audio Device"
                    ElseIf PT.ChStatus(ch) = PTStatus.Fail_UnKnown Then
                        Status = "Ch" & Str(ch + 1 + BaseChannel) & "->  Fail/Unknown reason"
                    ElseIf PT.ChStatus(ch) = PTStatus.StoppedByUser Then
                        Status = "Ch" & Str(ch + 1 + BaseChannel) & "->  Stopped By User"
                    End If

                    ' Power is the channel voltage squared over the block's nominal impedance, so
                    ' 20 Vrms into 8 ohms reports 50W.
                    mm.Body = mm.Body & Status & "  Time Left:" & TimeLeft.Trim & " " & PT.TestTimeUnits(PT.Block(ch)) & " Power:" & Format(PT.Voltage(ch) ^ 2 / PT.NomImp(PT.Block(ch)), "0.#0") & "W (" & Format(PT.Voltage(ch), "0.00") & "Vrms)"

                    mm.Body = mm.Body & vbCrLf
                End If
            Next ch
            mm.Body = mm.Body & vbCrLf

            SmTPClient.Send(mm)
        Catch
            LogError("Error Send Email Report Error = " & ErrorToString(), True, ch + 1, ch)
        End Try
    End Sub
    ''' <summary>
    ''' Checks both channels of device curdev for InProgress or DutyOff. When either is active, it
    ''' calls RedimDataArrays before returning True, so testing activity also resizes the data
    ''' arrays.
    ''' </summary>
    Private Function DeviceIsActive(ByVal curdev As Short) As Boolean
        DeviceIsActive = False
        If PT.ChStatus(2 * curdev) = PTStatus.InProgress Or PT.ChStatus(2 * curdev) = PTStatus.DutyOff Then
            DeviceIsActive = True
            RedimDataArrays()
        ElseIf PT.ChStatus(2 * curdev + 1) = PTStatus.InProgress Or PT.ChStatus(2 * curdev + 1) = PTStatus.DutyOff Then
            DeviceIsActive = True
            RedimDataArrays()
        End If
    End Function
    ''' <summary>
    ''' Single-channel form of the device check: an InProgress or DutyOff channel triggers
    ''' RedimDataXYArrays(chn) and returns True.
    ''' </summary>
    Private Function ChannelIsActive(ByVal chn As Short) As Boolean

        If PT.ChStatus(chn) = PTStatus.InProgress Or PT.ChStatus(chn) = PTStatus.DutyOff Then
            ChannelIsActive = True
            If chn = 3 Then chn = 3
            RedimDataXYArrays(chn)
        Else
            ChannelIsActive = False
        End If
    End Function
    ''' <summary>
    ''' Returns True once capture for the device's channel pair has run past the expected record
    ''' span. The debug flags return True at once. When the SSP measuring channel is on this device,
    ''' it returns False without waiting. looptimer2 receives the Timer value at the start of the
    ''' buffer watch.
    ''' </summary>
    Private Function WaitForCurrentDeviceToFinishRecordingOK(ByVal CurDev As Short, ByRef LastResetChannel As Short, ByRef looptimer1 As Double, ByRef looptimer2 As Double) As Boolean
        Dim ssp As Short
        Dim samples As Integer
        Dim firstpos As Integer
        Dim buffer1stop As Integer
        Dim buffer1start As Integer
        Dim LocalBuffBytes As Integer
        Dim LocalCurPos As Integer
        Dim BuffBytes As Double

        WaitForCurrentDeviceToFinishRecordingOK = False
        ssp = 0

        Dim recok As Boolean = False
        If PTDBug = True Or PTDBug2 = True Then
            recok = True
            Return recok
        End If
        If SSPMeasuringChannel = CurDev * 2 Or SSPMeasuringChannel = CurDev * 2 + 1 Then Return recok
        Try

            Dim looptimer As Double
            ' In VandI mode it only polls Capturing while pumping UI messages. Capture stopping
            ' gives True; exceeding samples/SampRate seconds gives False, so 48000 samples at
            ' 48000 Hz allow 1 s.
            If VandI = True Then
                looptimer = DateAndTime.Timer
                Do While Play_Rec.ADev.CapBuf(Play_Rec.ADev.CapDeviceForChannel(CurDev * 2)).Capturing

                    Application.DoEvents()
                    If DateAndTime.Timer - looptimer > Play_Rec.GetRecSamples(CShort(2 * CurDev)) / AxisInfo.SampRate Then
                        Exit Try
                    End If
                Loop
                recok = True

                Exit Try
            End If

            WaitForCurrentDeviceToFinishRecordingOK = False
            looptimer2 = DateAndTime.Timer
            ' Otherwise it watches the read position in the circular capture buffer. The record
            ' starts at buffer1start, the position saved by the previous call. Positions and
            ' buffer size are halved so they share units, and the record spans 2*samples of those
            ' units.
            buffer1start = LastRecStart(CurDev)
            samples = Play_Rec.GetRecSamples(CShort(2 * CurDev))
            BuffBytes = Play_Rec.ADev.CapBuf(Play_Rec.ADev.CapDeviceForChannel(2 * CurDev)).Caps.BufferBytes
            LocalBuffBytes = BuffBytes / 2
            Do
                Play_Rec.ADev.CapBuf(Play_Rec.ADev.CapDeviceForChannel(2 * CurDev)).GetCurrentPosition(firstpos, LocalCurPos)
                LocalCurPos = LocalCurPos / 2
                ' A read position of 0 is taken as not yet started and re-read after a
                ' quarter-record pause. ssp counts these retries together with the stall checks
                ' below, and at 5 the device's InProgress channels become RecordFailure and the
                ' result is False.
                Do While LocalCurPos = 0
                    PauseTimer((samples / AxisInfo.SampRate) / 4)
                    Play_Rec.ADev.CapBuf(Play_Rec.ADev.CapDeviceForChannel(2 * CurDev)).GetCurrentPosition(firstpos, LocalCurPos)
                    LocalCurPos = LocalCurPos / 2
                    ssp = ssp + 1
                    If ssp = 5 Then
                        'not in VandI mode. signal problem.
                        recok = False
                        If SSPMeasuringChannel = CurDev * 2 Or SSPMeasuringChannel = CurDev * 2 + 1 Then Exit Try

                        If PT.ChStatus(CurDev * 2) = PTStatus.InProgress Then PT.ChStatus(CurDev * 2) = PTStatus.RecordFailure
                        If PT.ChStatus(CurDev * 2 + 1) = PTStatus.InProgress Then PT.ChStatus(CurDev * 2 + 1) = PTStatus.RecordFailure
                        Exit Try
                    End If
                Loop
                ' This branch handles a record that wraps past the buffer end, which then ends at
                ' buffer1start + 2*samples - LocalBuffBytes. Example: buffer 100000, start 90000,
                ' samples 10000 give an end of 10000, and a position between 10000 and 90000 means
                ' done. Otherwise it sleeps for the remaining distance plus 20%, converted to
                ' seconds by /SampRate/2.
                If LocalBuffBytes - buffer1start < 2 * samples Then
                    If LocalCurPos > buffer1start + 2 * samples - LocalBuffBytes And LocalCurPos < buffer1start Then
                        Exit Do
                    ElseIf LocalCurPos > buffer1start Then
                        'left of starting point
                        PauseTimer(((LocalBuffBytes - LocalCurPos + (buffer1start + 2 * samples - LocalBuffBytes)) * 1.2) / AxisInfo.SampRate / 2)
                    Else
                        PauseTimer(((buffer1start + 2 * samples - LocalBuffBytes - LocalCurPos) * 1.2) / AxisInfo.SampRate / 2)
                    End If
                Else
                    'The pointer is no longer in the recording range.  Record is finished. 
                    If LocalCurPos > ((buffer1start + 2 * samples)) Or LocalCurPos < buffer1start Then
                        Exit Do
                    Else
                        PauseTimer(((buffer1start + 2 * samples - LocalCurPos) * 1.2) / AxisInfo.SampRate / 2)
                    End If
                End If
                ' Re-reads the position after the sleep. An unchanged position counts as a stall
                ' toward the same limit of 5. Any movement takes the new position as the end and
                ' leaves the loop.
                Play_Rec.ADev.CapBuf(Play_Rec.ADev.CapDeviceForChannel(2 * CurDev)).GetCurrentPosition(firstpos, buffer1stop)
                buffer1stop = buffer1stop / 2
                If LocalCurPos = buffer1stop Then
                    recok = False
                    ssp = ssp + 1
                    If ssp = 5 Then
                        recok = False
                        If SSPMeasuringChannel = CurDev * 2 Or SSPMeasuringChannel = CurDev * 2 + 1 Then Exit Try
                        If PT.ChStatus(CurDev * 2) = PTStatus.InProgress Then PT.ChStatus(CurDev * 2) = PTStatus.RecordFailure
                        If PT.ChStatus(CurDev * 2 + 1) = PTStatus.InProgress Then PT.ChStatus(CurDev * 2 + 1) = PTStatus.RecordFailure
                        Exit Try
                    End If
                Else
                    LocalCurPos = buffer1stop
                    Exit Do
                End If

            Loop
            ' Saves the end position as this device's next record start, so the next call measures
            ' from here.
            LastRecStart(CurDev) = LocalCurPos
            recok = True
        Catch
            LogError("Error WaitForCurrentDeviceToFinishRecordingOK Error = " & ErrorToString(), True, CurDev * 2 + 1, PT.Block(CurDev * 2))
            recok = False
        End Try

        Return recok
    End Function
    ''' <summary>
    ''' Per-channel wait on the capture buffer that SCChan maps the channel to. Debug flags and
    ''' simulated channels at or above ActualCh return True at once; the SSP measuring channel
    ''' returns False.
    ''' </summary>
    Private Function WaitForCurrentChannelToFinishRecordingOK(ByVal chn As Short, ByRef LastResetChannel As Short) As Boolean
        Dim looptimer As Double
        Dim chtochk As Short
        WaitForCurrentChannelToFinishRecordingOK = False
        chtochk = 0

        Dim recok As Boolean = False
        If PTDBug = True Or PTDBug2 = True Or (SimCh9to25 And chn >= ActualCh) Then
            recok = True
            Return recok
        End If
        If SSPMeasuringChannel = chn Then Return recok
        Try
            looptimer = DateAndTime.Timer

            ' A disposed capture buffer ends the wait with False.
            If Play_Rec.ADev.CapBuf(Play_Rec.ADev.CapDeviceForChannel(SCChan(chn))).Disposed = True Then
                chn = chn
                Exit Try
            End If

            ' Polls Capturing with UI events pumped. A Run caption containing "Run" means the test
            ' was stopped and gives False. Still capturing after 2.1 times the block's record time
            ' also gives False; for example, 4800 samples at 48000 Hz allow 0.21 s.
            Do While Play_Rec.ADev.CapBuf(Play_Rec.ADev.CapDeviceForChannel(SCChan(chn))).Capturing
                Application.DoEvents()
                If (Run_PowerTest.Text.Contains("Run")) Then
                    Exit Try
                End If
                If DateAndTime.Timer - looptimer > 2.1 * PT.RecSamples(PT.Block(chn)) / AxisInfo.SampRate Then
                    If Play_Rec.ADev.CapBuf(Play_Rec.ADev.CapDeviceForChannel(SCChan(chn))).Capturing Then
                        Exit Try
                    End If
                End If
            Loop
            recok = True

        Catch
            LogError("Error WaitForCurrentChannelToFinishRecordingOK Error = " & ErrorToString(), False, chn + 1, PT.Block(chn))
            recok = False
        End Try

        Return recok
    End Function
    ''' <summary>
    ''' Counts channels with time left that are InProgress, DutyOff or BlockPause, and returns True
    ''' while any exist. When none exist, it retitles the form as all paused and returns True only
    ''' if some channel is still in a running or paused state, ignoring time left. On an exception,
    ''' the value already assigned stands, which is True unless the False branch ran.
    ''' </summary>
    Private Function SomeChannelsStillActive() As Boolean
        Dim ActiveChannels As Short
        Dim ch As Short

        Try
            SomeChannelsStillActive = True
            ActiveChannels = 0
            Dim TimeLeftMin As Double
            For ch = 0 To maxchannels - 1
                ' Uses the same time-left formula as the report, with each channel's own block
                ' total.
                TimeLeftMin = (PT.TotTestTime(PT.Block(ch)) - (PT.TestLastTime(ch) - PT.TestStartTime(ch) - PT.TotPauseTime(ch))) / 60
                If TimeLeftMin > 0 And (PT.ChStatus(ch) = PTStatus.BlockPause Or PT.ChStatus(ch) = PTStatus.DutyOff Or PT.ChStatus(ch) = PTStatus.PauseAll Or PT.ChStatus(ch) = PTStatus.InProgress) Then
                    ' When under 0.01 remains, TestLastTime moves forward by 0.01 on each call, so
                    ' the remaining time reaches zero and the channel drops out of the count.
                    If TimeLeftMin < 0.01 Then PT.TestLastTime(ch) = PT.TestLastTime(ch) + 0.01
                    ' PauseAll channels with time left are not counted, so a fully paused system
                    ' reaches the all-paused branch.
                    If PT.ChStatus(ch) = PTStatus.InProgress Or PT.ChStatus(ch) = PTStatus.DutyOff Or PT.ChStatus(ch) = PTStatus.BlockPause Then
                        ActiveChannels = ActiveChannels + 1
                    End If

                    ' A live channel while the button reads "Run LifeTest" puts the UI back into
                    ' its stop state and sets ResetChannel to -99.
                    If Run_PowerTest.Text = "Run LifeTest" Then
                        ResetChannel = -99
                        Call PTSetStatus("Stop LifeTest")
                    End If
                End If
            Next ch
            If ActiveChannels = 0 Then

                Text = "LifeTest - Main.  (All Channels Paused.)" & KTString
                Dim d As Boolean
                d = False
                For ch = 0 To maxchannels - 1
                    If PT.ChStatus(ch) = PTStatus.BlockPause Or PT.ChStatus(ch) = PTStatus.DutyOff Or PT.ChStatus(ch) = PTStatus.InProgress Or PT.ChStatus(ch) = PTStatus.PauseAll Then

                        d = True
                    End If
                Next
                If Not d Then
                    SomeChannelsStillActive = False
                Else
                    SomeChannelsStillActive = True
                End If
                ' The short pause keeps a caller that polls this in a loop from spinning while
                ' everything is paused.
                PauseTimer(0.2)
            End If
        Catch
            LogError("Error SomeChannelsStillActive Error = " & ErrorToString(), True, ch + 1, PT.Block(ch))
        End Try
    End Function

End Class
