' Keeps the main form's status page and plot block selector in step with the per-channel test
' state held in PT. UpdateStatusPage fills the header labels from the first channel in the block
' chosen on the status-page selector. It then walks every channel to work out the time left, marks
' channels whose time has run out as finished, and paints each channel's status label. It runs
' when the status selector changes and on every tick of cmbPTBlocksTimer. Changing the plot block
' selector rebuilds the measurement filter list, sets each channel's View flag and the block
' control button, then redraws the graph.
Partial Friend Class PTMainForm
	Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' A channel belongs to the selected block when the selector text contains its trimmed block
    ''' name, so the match is by substring rather than equality.
    ''' </summary>
    Public Sub UpdateStatusPage()
        ' Declared outside the Try so the Catch can report the channel being processed when an
        ' error occurred.
        Dim ch As Short
        Try
            Dim ItemName As String
            For ch = 0 To GlobalsMod.maxchannels - 1
                ' Only the first matching channel fills the header, because Exit For leaves the
                ' loop after it. A Block value of maxchannels or more marks a channel with no
                ' block and is skipped.
                If cmbMainStatusPageBlockSelector.Text.Contains(Trim(PT.BlockName(PT.Block(ch)))) And PT.Block(ch) < GlobalsMod.maxchannels Then

                    lblEng.Text = Trim(PT.EngName(PT.Block(ch)))
                    lblCust.Text = Trim(PT.CustName(PT.Block(ch)))
                    lblSpec.Text = Trim(PT.Spec(PT.Block(ch)))
                    lblProj.Text = Trim(PT.Project(PT.Block(ch)))
                    lblPN.Text = Trim(PT.PartNum(PT.Block(ch)))
                    lblStrtDate.Text = Trim(PT.StartDate(PT.Block(ch)))
                    lblTestSig.Text = Trim(PT.SignalName(PT.Block(ch)))
                    ' For the hours view TotTestTime is divided by 60, so 90 becomes 1.5.
                    ' FormatString picks the display pattern from the value itself.
                    If XUnitsBtn2.Text = "hours" Then
                        lblTestLength.Text = Format(PT.TotTestTime(PT.Block(ch)) / 60, FormatString(PT.TotTestTime(PT.Block(ch)) / 60))
                    Else
                        lblTestLength.Text = Format(PT.TotTestTime(PT.Block(ch)), FormatString(PT.TotTestTime(PT.Block(ch))))
                    End If
                    ' Tone-burst signals scale power and voltage by 4 so the label reports peak
                    ' power. For example, 2.5 W set is shown as 10.0 with the peak power suffix.
                    Dim Pulse As Single
                    If SignalIsToneBurst(PT.Block(ch)) Then
                        Pulse = 4
                    Else
                        Pulse = 1
                    End If
                    ' With a power ramp the label shows start and end power. Otherwise it shows
                    ' the fixed power and the channel's voltage.
                    If PT.UsePwrRamp(PT.Block(ch)) Then
                        lblPwr.Text = Format(PT.InitPower(PT.Block(ch)) * Pulse, "0.0") & "->" & Format(PT.FinalPwr(PT.Block(ch)) * Pulse, "0.0")
                    Else
                        lblPwr.Text = Format(PT.InitPower(PT.Block(ch)) * Pulse, "0.0") & "W (" & Format(PT.Voltage(ch) * Pulse, "0.00") & "Vrms)"
                    End If
                    If SignalIsToneBurst(PT.Block(ch)) Then lblPwr.Text = lblPwr.Text & " (peak power)"
                    lblOhms.Text = Format(PT.NomImp(PT.Block(ch)), "0.0")
                    ' Also turns on plotting for this channel when it is in the plot selector's
                    ' block or that selector shows All.
                    If (cmbMainBlockSelector.Text.Contains(PT.BlockName(PT.Block(ch)).Trim)) Or (cmbMainBlockSelector.Text = "All") Then PT.View(ch) = True

                    Exit For
                End If
            Next ch

            For ch = 0 To GlobalsMod.maxchannels - 1
                ' Setting SelectedIndex raises SelectedIndexChanged, whose handler below calls
                ' UpdateStatusPage again, so an empty selector is filled before the rows are
                ' painted.
                If cmbMainStatusPageBlockSelector.Text = "" And cmbMainStatusPageBlockSelector.Items.Count > 0 Then cmbMainStatusPageBlockSelector.SelectedIndex = 0

                ' Time left is shown only for channels that have started, are in use and are
                ' assigned to a block.
                If PT.TestStartTime(ch) > 0 And PT.ChStatus(ch) <> PTStatus.NotUsed And PT.Block(ch) <> GlobalsMod.maxchannels Then
                    Dim timeleft As Double
                    Dim TimeLeftStr As String
                    ' A channel in its duty-cycle off period takes its elapsed time from
                    ' CurrentTestTimeInMins; others use the last logged time minus the start time.
                    ' Pause time is subtracted in both cases. Dividing by 60 gives timeleft, which
                    ' is used only for its sign.
                    If (PT.ChStatus(ch) = PTStatus.DutyOff) Then
                        timeleft = (PT.TotTestTime(PT.Block(ch)) - (CurrentTestTimeInMins(ch) - PT.TotPauseTime(ch))) / 60
                    Else
                        timeleft = (PT.TotTestTime(PT.Block(ch)) - (PT.TestLastTime(ch) - PT.TestStartTime(ch) - PT.TotPauseTime(ch))) / 60
                    End If
                    ' When time runs out the channel is marked Finished once. If the life test is
                    ' running, its volume is set to -10000 and its waveform stopped; the nested If
                    ' covers both of those statements.
                    If timeleft <= 0 And PT.ChStatus(ch) <> PTStatus.Finished And PT.Block(ch) <> GlobalsMod.maxchannels Then TimeLeftStr = "0.0" : PT.ChStatus(ch) = PTStatus.Finished : If Run_PowerTest.Text = "Stop LifeTest" Then Play_Rec.ADev.vol(ch) = -10000 : Play_Rec.StopWaves(ch)
                    ' Example: total 120, start 10, last 130 and pause 10 give 110 elapsed and 10
                    ' remaining. Once elapsed reaches 120 or more, the label reads 0.0.
                    If timeleft <= 0 And PT.ChStatus(ch) = PTStatus.Finished Then
                        TimeLeftStr = "0.0"
                    Else
                        ' The remainder is multiplied by TimeUnitsMult to show it in the block's
                        ' own time units, and the number becomes text by implicit conversion.
                        If PT.ChStatus(ch) = PTStatus.DutyOff Then
                            TimeLeftStr = (PT.TotTestTime(PT.Block(ch)) - (CurrentTestTimeInMins(ch) - PT.TotPauseTime(ch))) * PT.TimeUnitsMult(PT.Block(ch))
                        Else
                            TimeLeftStr = (PT.TotTestTime(PT.Block(ch)) - (PT.TestLastTime(ch) - PT.TestStartTime(ch) - PT.TotPauseTime(ch))) * PT.TimeUnitsMult(PT.Block(ch))
                        End If
                    End If
                    If PT.TestTimeUnits(PT.Block(ch)) = "mins" Then
                        ItemName = "0.0 "
                    ElseIf PT.TestTimeUnits(PT.Block(ch)) = "hrs. " Then
                        ItemName = "0.000 "
                    Else
                        ItemName = "0 "
                    End If

                    ' Power is voltage squared over nominal impedance, so 20 Vrms into 8 ohms
                    ' gives 50 W; the voltage itself follows.
                    Me.SetTimeLabel(ch, FormatedString(TimeLeftStr) & PT.TestTimeUnits(PT.Block(ch)) & "/" & Format((Math.Pow(PT.Voltage(ch), 2) / PT.NomImp(PT.Block(ch))), "0.#0") & "W (" & Format(PT.Voltage(ch), "0.00") & "Vrms)")
                End If
                ' Text comes from ChStatus. The highlight colour is used only for channels in the
                ' block chosen on the status page; every other channel keeps the form's BackColor.
                If PT.ChStatus(ch) = PTStatus.DutyOff Then
                    If cmbMainStatusPageBlockSelector.Text.Contains(Trim(PT.BlockName(PT.Block(ch)))) Then
                        ' Within the selected block, a DutyOff channel whose block does not use a
                        ' duty cycle is shown as in progress.
                        If PT.ChStatus(ch) = PTStatus.DutyOff And PT.UseDutyCycle(PT.Block(ch)) Then
                            ' Str puts a leading space before a positive number, so labels read
                            ' like "Ch 1".
                            SetPTStatusLabel(ch, "Ch" & Str(ch + 1 + GlobalsMod.BaseChannel) & "  OK/Duty Off.", Color.Yellow)
                        Else
                            SetPTStatusLabel(ch, "Ch" & Str(ch + 1 + GlobalsMod.BaseChannel) & "  OK/In Prog.", BackColor)
                        End If
                    Else
                        SetPTStatusLabel(ch, "Ch" & Str(ch + 1 + GlobalsMod.BaseChannel) & "  OK/Duty Off.", BackColor)
                    End If

                ElseIf PT.ChStatus(ch) = PTStatus.InProgress Then
                    ' An InProgress channel reads Paused whenever the overall test is not Running.
                    If PT.TestStatus = TestState.Running Then
                        If cmbMainStatusPageBlockSelector.Text.Contains(Trim(PT.BlockName(PT.Block(ch)))) Then SetPTStatusLabel(ch, "Ch" & Str(ch + 1 + GlobalsMod.BaseChannel) & "  OK/In Progress", Color.Chartreuse) Else SetPTStatusLabel(ch, "Ch" & Str(ch + 1 + GlobalsMod.BaseChannel) & "  OK/In Progress", BackColor)
                    Else
                        If cmbMainStatusPageBlockSelector.Text.Contains(Trim(PT.BlockName(PT.Block(ch)))) Then SetPTStatusLabel(ch, "Ch" & Str(ch + 1 + GlobalsMod.BaseChannel) & "  OK/Paused", Color.Yellow) Else SetPTStatusLabel(ch, "Ch" & Str(ch + 1 + GlobalsMod.BaseChannel) & "  OK/Paused", BackColor)
                    End If
                ElseIf PT.ChStatus(ch) = PTStatus.Finished Then
                    If cmbMainStatusPageBlockSelector.Text.Contains(Trim(PT.BlockName(PT.Block(ch)))) Then SetPTStatusLabel(ch, "Ch" & Str(ch + 1 + GlobalsMod.BaseChannel) & "  OK/Done", Color.Chartreuse) Else SetPTStatusLabel(ch, "Ch" & Str(ch + 1 + GlobalsMod.BaseChannel) & "  OK/Done", BackColor)
                ElseIf PT.ChStatus(ch) = PTStatus.BlockPause Or PT.ChStatus(ch) = PTStatus.PauseAll Then
                    If cmbMainStatusPageBlockSelector.Text.Contains(Trim(PT.BlockName(PT.Block(ch)))) Then SetPTStatusLabel(ch, "Ch" & Str(ch + 1 + GlobalsMod.BaseChannel) & "  OK/Paused", Color.Yellow) Else SetPTStatusLabel(ch, "Ch" & Str(ch + 1 + GlobalsMod.BaseChannel) & "  OK/Paused", BackColor)
                ElseIf PT.ChStatus(ch) = PTStatus.Fail_amp Then
                    If cmbMainStatusPageBlockSelector.Text.Contains(Trim(PT.BlockName(PT.Block(ch)))) Then SetPTStatusLabel(ch, "Ch" & Str(ch + 1 + GlobalsMod.BaseChannel) & "  Check Amp", Color.Red) Else SetPTStatusLabel(ch, "Ch" & Str(ch + 1 + GlobalsMod.BaseChannel) & "  Check Amp", BackColor)
                ElseIf PT.ChStatus(ch) = PTStatus.Fail_open Then
                    If cmbMainStatusPageBlockSelector.Text.Contains(Trim(PT.BlockName(PT.Block(ch)))) Then SetPTStatusLabel(ch, "Ch" & Str(ch + 1 + GlobalsMod.BaseChannel) & "  Fail/Open", Color.Red) Else SetPTStatusLabel(ch, "Ch" & Str(ch + 1 + GlobalsMod.BaseChannel) & "  Fail/Open", BackColor)
                ElseIf PT.ChStatus(ch) = PTStatus.Fail_short Then
                    If cmbMainStatusPageBlockSelector.Text.Contains(Trim(PT.BlockName(PT.Block(ch)))) Then SetPTStatusLabel(ch, "Ch" & Str(ch + 1 + GlobalsMod.BaseChannel) & "  Fail/Short", Color.Red) Else SetPTStatusLabel(ch, "Ch" & Str(ch + 1 + GlobalsMod.BaseChannel) & "  Fail/Short", BackColor)
                ElseIf PT.ChStatus(ch) = PTStatus.RecordFailure Then
                    If cmbMainStatusPageBlockSelector.Text.Contains(Trim(PT.BlockName(PT.Block(ch)))) Then SetPTStatusLabel(ch, "Ch" & Str(ch + 1 + GlobalsMod.BaseChannel) & " Audio Dev.", Color.Red) Else SetPTStatusLabel(ch, "Ch" & Str(ch + 1 + GlobalsMod.BaseChannel) & " Audio Dev.", BackColor)
                ElseIf PT.ChStatus(ch) = PTStatus.Fail_UnKnown Then
                    If cmbMainStatusPageBlockSelector.Text.Contains(Trim(PT.BlockName(PT.Block(ch)))) Then SetPTStatusLabel(ch, "Ch" & Str(ch + 1 + GlobalsMod.BaseChannel) & "  Fail/????", Color.Red) Else SetPTStatusLabel(ch, "Ch" & Str(ch + 1 + GlobalsMod.BaseChannel) & "  Fail/????", BackColor)
                ElseIf PT.ChStatus(ch) = PTStatus.StoppedByUser Then
                    If cmbMainStatusPageBlockSelector.Text.Contains(Trim(PT.BlockName(PT.Block(ch)))) Then SetPTStatusLabel(ch, "Ch" & Str(ch + 1 + GlobalsMod.BaseChannel) & "  Stopped By User", Color.Orange) Else SetPTStatusLabel(ch, "Ch" & Str(ch + 1 + GlobalsMod.BaseChannel) & "  Stopped By User", BackColor)
                ElseIf (PT.ChStatus(ch) = PTStatus.NotUsed Or PT.Block(ch) = GlobalsMod.maxchannels) Then
                    SetPTStatusLabel(ch, "Ch" & Str(ch + 1 + GlobalsMod.BaseChannel) & "  Available", BackColor)
                    SetTimeLabel(ch, "-")
                ElseIf PT.ChStatus(ch) = PTStatus.Fail_VLow Then
                    If cmbMainStatusPageBlockSelector.Text.Contains(Trim(PT.BlockName(PT.Block(ch)))) Then SetPTStatusLabel(ch, "Ch" & Str(ch + 1 + GlobalsMod.BaseChannel) & " Low V", Color.Red) Else SetPTStatusLabel(ch, "Ch" & Str(ch + 1 + GlobalsMod.BaseChannel) & " Low V", BackColor)
                ElseIf PT.ChStatus(ch) = PTStatus.Fail_VHigh Then
                    If cmbMainStatusPageBlockSelector.Text.Contains(Trim(PT.BlockName(PT.Block(ch)))) Then SetPTStatusLabel(ch, "Ch" & Str(ch + 1 + GlobalsMod.BaseChannel) & " High V", Color.Red) Else SetPTStatusLabel(ch, "Ch" & Str(ch + 1 + GlobalsMod.BaseChannel) & " High V", BackColor)
                ElseIf PT.ChStatus(ch) = PTStatus.NotUsed Then
                    SetPTStatusLabel(ch, "Ch" & Str(ch + 1 + GlobalsMod.BaseChannel) & "  Available", _lblPTStat_24.BackColor)
                    SetTimeLabel(ch, "-")
                ElseIf PT.ChStatus(ch) = PTStatus.NewBlockWaitingToStart Then
                    If cmbMainStatusPageBlockSelector.Text.Contains(Trim(PT.BlockName(PT.Block(ch)))) Then SetPTStatusLabel(ch, "Ch" & Str(ch + 1 + GlobalsMod.BaseChannel) & " Waiting To Start", Color.YellowGreen) Else SetPTStatusLabel(ch, "Ch" & Str(ch + 1 + GlobalsMod.BaseChannel) & " Waiting To Start", BackColor)
                Else
                    ' A status not handled above is shown as No Data with the time cleared.
                    If ch < GlobalsMod.maxchannels Then SetPTStatusLabel(ch, "Ch" & Str(ch + 1 + GlobalsMod.BaseChannel) & "  No Data", _lblPTStat_24.BackColor) Else SetPTStatusLabel(ch, "Ch" & Str(ch + 1 + GlobalsMod.BaseChannel) & "  Waiting for Data", _lblPTStat_24.BackColor)
                    SetTimeLabel(ch, "-")
                End If
            Next ch
        Catch ex As Exception
            ' Logs the one-based channel number and that channel's block. Labels already set
            ' before the error keep their new values.
            LogError("Error UpdateStatusPage Error = " & ErrorToString(), True, ch + 1, PT.Block(ch))
        End Try
    End Sub
    Private Sub cmbPTBlocks_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbMainStatusPageBlockSelector.SelectedIndexChanged
        ' Does nothing while ViewingArchiveData is set or while no item is selected.
        If ViewingArchiveData Or cmbMainStatusPageBlockSelector.SelectedIndex = -1 Then Exit Sub
        UpdateStatusPage()
    End Sub

    Private Sub cmbPTBlocksTimer_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbPTBlocksTimer.Tick
        ' Reuses the selection handler, so the periodic refresh obeys the same archive and
        ' empty-selection guards.
        cmbPTBlocks_SelectedIndexChanged(cmbMainStatusPageBlockSelector, New System.EventArgs())
    End Sub

    Private Sub cmbPTPlotControl_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbMainBlockSelector.TextChanged
        Dim ch As Short
        ' SkipIt suppresses exactly one run: it is cleared and the handler returns, so other code
        ' can change the selector text without rebuilding the filter or replotting.
        If SkipIt Then SkipIt = False : Exit Sub
        Try
            ' The filter list is rebuilt from scratch: Show All first, then one entry for each
            ' viewed channel.
            cmbMainMeasFilter.Items.Clear()
            cmbMainMeasFilter.Items.Add("Show All")
            ' ViewBlock stays 100 for All or when no channel matches. Otherwise it ends as the
            ' block of the last matching channel.
            PT.ViewBlock = 100
            cmbMainBlockSelector.Refresh()
            ' With All selected, block control 0 is disabled and control 1 is enabled; the button
            ' text is left unchanged.
            If cmbMainBlockSelector.Text = "All" Then
                _cmdPTBlockControl_0.Enabled = False
                _cmdPTBlockControl_1.Enabled = True
            Else
                For ch = 0 To GlobalsMod.maxchannels - 1
                    If cmbMainBlockSelector.Text.Contains(Trim(PT.BlockName(PT.Block(ch)))) And PT.BlockName(PT.Block(ch)) IsNot Nothing Then
                        ' Button text follows BlockStatus: 0, or a BlockPause channel, gives
                        ' Resume; 1 gives Pause; 2 gives Start; anything else gives Pause. Every
                        ' matching channel rewrites the text, so the last one in channel order
                        ' decides.
                        If PT.BlockStatus(PT.Block(ch)) = 0 Or PT.ChStatus(ch) = PTStatus.BlockPause Then
                            _cmdPTBlockControl_0.Text = "Resume"
                        ElseIf PT.BlockStatus(PT.Block(ch)) = 1 Then
                            _cmdPTBlockControl_0.Text = "Pause"
                        ElseIf PT.BlockStatus(PT.Block(ch)) = 2 Then
                            _cmdPTBlockControl_0.Text = "Start"
                        Else
                            _cmdPTBlockControl_0.Text = "Pause"
                        End If
                        _cmdPTBlockControl_0.Enabled = True
                    End If
                Next ch
            End If
            For ch = 0 To GlobalsMod.maxchannels - 1
                ' A channel is viewed when it is in use and either belongs to the named block with
                ' a non-blank name or All is selected. Every other channel has View cleared.
                If Not PT.ChStatus(ch) = PTStatus.NotUsed And ((cmbMainBlockSelector.Text.Contains(Trim(PT.BlockName(PT.Block(ch)))) And Trim(PT.BlockName(PT.Block(ch))) <> "") Or (cmbMainBlockSelector.Text) = "All") Then
                    PT.View(ch) = True
                    ' Entries pair the channel number, offset by BaseChannel, with the speaker ID.
                    ' For example, index 2 with BaseChannel 0 gives "3 DUT " followed by the ID.
                    cmbMainMeasFilter.Items.Add((ch + 1 + GlobalsMod.BaseChannel).ToString & " DUT " & PT.SpkrID(ch))
                    If Not cmbMainBlockSelector.Text = "All" Then PT.ViewBlock = PT.Block(ch)
                Else
                    PT.View(ch) = False
                End If

            Next ch
            ' Sets the shared flag that asks for the graph to be refreshed.
            GlobalsMod.RefreshPTGraph = True
            ' Clear dropped the old selection, so the filter is reset to "Show All". The filter's
            ' handler plots only when its text changes, so the graph is drawn here as well.
            cmbMainMeasFilter.SelectedIndex = 0
            PlotData(0, 0, 99, False)
        Catch ex As Exception
            LogError("Error cmbPTPlotControl_TextChanged Error = " & ErrorToString(), True, ch + 1, PT.Block(ch))
        End Try
    End Sub


End Class
