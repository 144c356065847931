' Pauses and resumes one test block at a time, and switches the main form between the live test
' setup and a viewer for one archived block. The pause/resume handler acts only on channels whose
' block name, followed by "(", appears in the block selector text. For each such channel it
' rebuilds the capture buffer and flips the channel and block status, then writes the setup info,
' marks every channel for a measurement reset and calls Run_PT. The archive viewer stores
' maxchannels in SaveMaxChannelsBeforeReadArchive before it reads a file, and the Restore path
' puts that value back before it reallocates arrays and rereads the setup and log files. The menu
' caption "Restore Current Test Setup" decides which of those two paths the next click takes.
Imports System.IO
Imports System.IO.File
Imports System.Threading
Imports System.Management
Imports System.Net.Mail
Imports FTChipIDNet
Imports Microsoft.DirectX.DirectSound

Partial Friend Class PTMainForm
    Inherits System.Windows.Forms.Form

#Region "Test Setup Menu Buttons"

    ''' <summary>
    ''' Holds maxchannels as it was just before an archive was read, because reading the archive may
    ''' change it. The Restore branch copies it back before any ReDim, so it must be set on every
    ''' archive load.
    ''' </summary>
    Public SaveMaxChannelsBeforeReadArchive As Short
    ''' <summary>
    ''' The button caption chooses the action: "Pause" pauses and anything else resumes. The
    ''' selector and both block buttons are disabled first and re-enabled on each exit path (the
    ''' "All" exit, the normal end and the Catch) so that a second click cannot interleave. Run_PT
    ''' runs after the Try even when an error was logged.
    ''' </summary>
    Private Sub _cmdPTBlockControl_0_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _cmdPTBlockControl_0.Click
        Dim ADevPlayString As String
        Dim FirstTime As Boolean = True, p As Short
        Dim ch, ch1 As Short
        Dim BufStat As BufferStatus
        Dim SavedWaveFilePlayPosition(24), CurrentFilePlayPosition2(24) As Long
        Try
            cmbMainBlockSelector.Enabled = False
            _cmdPTBlockControl_0.Enabled = False
            _cmdPTBlockControl_1.Enabled = False

            ' "All" names no single block, so the handler re-enables the controls and leaves
            ' without changing anything.
            If cmbMainBlockSelector.Text = "All" Then
                MsgBox("Select the block you want to pause or resume.  To Start/Stop the entire test use the Run/Stop LifeTest button.")
                cmbMainBlockSelector.Enabled = True
                _cmdPTBlockControl_0.Enabled = True
                _cmdPTBlockControl_1.Enabled = True
                Exit Sub
            End If
            If _cmdPTBlockControl_0.Text = "Pause" Then
                'start pause sequence
                For ch = 0 To maxchannels - 1
                    ' A block index equal to maxchannels makes the loop skip that channel
                    ' entirely, so the ResetMeas marks below are skipped too.
                    If PT.Block(ch) = maxchannels Then GoTo I20
                    ' Only channels that are in progress are paused. The trimmed name is tested
                    ' with "(" appended, so block "Burn " matches the selector text "Burn(3)".
                    If PT.ChStatus(ch) = PTStatus.InProgress And cmbMainBlockSelector.Text.Contains(PT.BlockName(PT.Block(ch)).Trim + "(") Then
                        Me.Text = HeaderLabel + ".  Pausing Channel " + Str(ch + 1 + BaseChannel) + KTString
                        'stop workign on this buffer
                        If Not ADev.CapBuf(ADev.CapDeviceForChannel(SCChan(ch))) Is Nothing Then ADev.CapBuf(ADev.CapDeviceForChannel(SCChan(ch))).Dispose()
                        ' The capture buffer is disposed and recreated at 4 bytes per recorded
                        ' sample plus 8000, which drops whatever had been captured. For example,
                        ' RecSamples of 48000 gives 200000 bytes.
                        ADev.CapBufdesc(ADev.CapDeviceForChannel(SCChan(ch))).BufferBytes = 4 * PT.RecSamples(PT.Block(ch)) + 8000
                        ADev.CapBuf(ADev.CapDeviceForChannel(SCChan(ch))) = New CaptureBuffer(ADev.CapBufdesc(ADev.CapDeviceForChannel(SCChan(ch))), ADev.CapDevice(ADev.CapDeviceForChannel(SCChan(ch))))
                        ' BlockPause is the status the second resume loop looks for to restart
                        ' this channel.
                        PT.ChStatus(ch) = PTStatus.BlockPause
                        PT.BlockStatus(PT.Block(ch)) = 0
                        'Stop the playing
                        BufStat = ADev.PlayBuf(ADev.PlayDeviceForChannel(ch)).Status()
                        ' The play position is saved only while the buffer is playing. Otherwise
                        ' CurrentWaveFilePlayPosition keeps its earlier value.
                        If BufStat.Playing Then CurrentWaveFilePlayPosition(ch) = ADev.PlayBuf(ADev.PlayDeviceForChannel(ch)).PlayPosition
                        If PT2.CheckImpWithPilotTone(PT.Block(ch)) Then StopPilotTone(ch)
                        If PT2.UseSignalList(PT.Block(ch)) Then
                            PlayThisSignalFromList(ch) = 0
                            ' A signal-list channel plays the file named after its channel pair.
                            ' Channel 5 maps to left channel 4, and because Str pads positive
                            ' numbers with a space the name becomes "Ch 5_ 6.wav".
                            p = LC(ch)
                            ADevPlayString = DataStoreRoot + "\PTest Signals\Ch" + Str(p + 1) + "_" + Str(p + 2) + ".wav"
                        Else
                            ADevPlayString = PT.SignalName(PT.Block(ch))
                        End If
                        If SSPMeasuringChannel = ch Then
                            ' -99 clears the SSP measuring marker, so no channel is treated as
                            ' measuring SSP after the pause.
                            SSPMeasuringChannel = -99
                            SetWaveToPlay(ADevPlayString, ch)
                            ' ch / 2 rounded down gives the pair's device index, so channels 4 and
                            ' 5 both use index 2.
                            SetDeviceOutputLevels((Math.Floor(ch / 2)))
                        End If
                        SSPMeasuringChannel = -99
                        SetWaveToPlay(ADevPlayString, ch)
                        SetDeviceOutputLevels((Math.Floor(ch / 2)))
                        PlaySSPSignal(ch) = False
                    End If
                    ' Measurements are marked for reset on this channel and on the channel NextCh
                    ' returns, as long as each one is in use.
                    If PT.ChStatus(ch) <> PTStatus.NotUsed Then ResetMeas(ch) = True
                    If PT.ChStatus(NextCh(ch)) <> PTStatus.NotUsed Then ResetMeas(NextCh(ch)) = True
I20:            Next ch
                ' Changing the caption makes the next click take the resume branch.
                _cmdPTBlockControl_0.Text = "Resume"
                PauseTimer(0.1)
                Me.Text = HeaderLabel
            Else
                'start resume sequence
                For ch = 0 To maxchannels - 1
                    If PT.Block(ch) = maxchannels Then GoTo J20
                    If cmbMainBlockSelector.Text.Contains(PT.BlockName(PT.Block(ch)).Trim + "(") Then
                        ' The time since TestLastTime is added to the pause total, and
                        ' TestLastTime is then reset. For example, last time 100 and now 130 adds
                        ' 30 minutes, so elapsed test time does not include the pause.
                        PT.TotPauseTime(ch) = PT.TotPauseTime(ch) + MinutesSinceStart() - PT.TestLastTime(ch)
                        PT.TestLastTime(ch) = MinutesSinceStart()
                        ' A pilot-tone block with no pilot-tone points yet takes its initial
                        ' reference impedance reading before it resumes.
                        If PT2.PilotTonePtNum(ch) = 0 And PT2.CheckImpWithPilotTone(PT.Block(ch)) Then GetInitalRefImpReading(ch)
                        If Not ADev.CapBuf(ADev.CapDeviceForChannel(SCChan(ch))) Is Nothing Then ADev.CapBuf(ADev.CapDeviceForChannel(SCChan(ch))).Dispose()
                        ADev.CapBufdesc(ADev.CapDeviceForChannel(SCChan(ch))).BufferBytes = 4 * PT.RecSamples(PT.Block(ch)) + 8000
                        ADev.CapBuf(ADev.CapDeviceForChannel(SCChan(ch))) = New CaptureBuffer(ADev.CapBufdesc(ADev.CapDeviceForChannel(SCChan(ch))), ADev.CapDevice(ADev.CapDeviceForChannel(SCChan(ch))))
                    End If
J20:            Next ch
                ' This second loop runs only after the first has rebuilt the capture buffers for
                ' every matching channel, so no channel goes back in progress while a buffer is
                ' still being rebuilt.
                For ch = 0 To maxchannels - 1
                    If PT.Block(ch) = maxchannels Then GoTo K20
                    ' Channels waiting as NewBlockWaitingToStart are started here together with
                    ' the paused ones.
                    If (PT.ChStatus(ch) = PTStatus.BlockPause Or PT.ChStatus(ch) = PTStatus.NewBlockWaitingToStart) And cmbMainBlockSelector.Text.Contains(PT.BlockName(PT.Block(ch)).Trim + "(") Then
                        Me.Text = HeaderLabel + ".  Resuming Channel " + Str(ch + 1 + BaseChannel) + KTString
                        PT.ChStatus(ch) = PTStatus.InProgress
                        PT.BlockStatus(PT.Block(ch)) = 1
                        ' Once the block shown in the block editor is running again, editing it is
                        ' disabled.
                        If PTBlock.cmdEditBlock.Enabled = True And PTBlock.cmbBlockName.Text = cmbMainBlockSelector.Text Then PTBlock.cmdEditBlock.Enabled = False
                    End If
K20:            Next ch
                PauseTimer(1)
                _cmdPTBlockControl_0.Text = "Pause"
            End If
            WriteTestSetupInfo()
            For ch1 = 0 To maxchannels - 1
                If PT.ChStatus(ch1) = PTStatus.InProgress Then

                End If
            Next ch1

            ' After the short pause every channel, not only those in the block, is marked for a
            ' measurement reset. The meter form is refreshed only if its handle exists.
            PauseTimer(0.5)
            For ch = 0 To maxchannels - 1
                ResetMeas(ch) = True
                If frmPTMeter.IsHandleCreated Then frmPTMeter.RefreshStatus(ch)
            Next ch
            cmbMainBlockSelector.Enabled = True
            _cmdPTBlockControl_0.Enabled = True
            _cmdPTBlockControl_1.Enabled = True

            'restart other channels that just start.
            If Not AllChannelsAreIdle() Then PT.TestStatus = 0
            RestartLoop = True
        Catch
            Me.Text = HeaderLabel + " - Main" + KTString
            LogError("Error BlockControl Error = " + ErrorToString(), True)
            cmbMainBlockSelector.Enabled = True
            _cmdPTBlockControl_0.Enabled = True
            _cmdPTBlockControl_1.Enabled = True
        End Try
        Run_PT()

    End Sub

#End Region

#Region "Left Right channel stuff"
    ''' <summary>
    ''' Maps a channel to the even member of its pair: 6 gives 6 and 7 gives 6.
    ''' </summary>
    Function LC(ByVal Chn As Short) As Short   'Return the left channel based on any given channel
        If Chn Mod 2 = 0 Then  'left channel
            LC = Chn
        Else  'right channel
            LC = Chn - 1
        End If
    End Function
    ''' <summary>
    ''' Maps a channel to the odd member of its pair: 6 gives 7 and 7 gives 7.
    ''' </summary>
    Function RC(ByVal Chn As Short) As Short   'Return the right channel based on any given channel
        If Chn Mod 2 = 1 Then  'right channel
            RC = Chn
        Else  'left channel
            RC = Chn + 1
        End If
    End Function
#End Region

    Private Sub _lblPTStat_1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _lblPTStat_1.Click
    End Sub

    Private Sub _cmbHighlight_0x_SelectedIndexChanged_1(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        ' 99 is the channel argument used where no single channel is chosen, as in the "Show All"
        ' path below.
        PlotData(0, 0, 99, False)
    End Sub
    Private Sub SignalMakerToolStripMenuItem_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles SignalMakerToolStripMenuItem.Click
        frmSigMaker.Show()
    End Sub
    Private Sub graph_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles graph.Click
    End Sub
    Private Sub Y3_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Y3.Click
    End Sub
    Private Sub txtGraphLabel_MouseUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles txtGraphLabel.MouseUp

        PTSetStatus("Run LifeTest")
    End Sub
    Private Sub txtGraphLabel_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtGraphLabel.TextChanged
    End Sub
    Private Sub ComboBox1_MouseClick(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles cmbMainMeasFilter.MouseClick
    End Sub
    ''' <summary>
    ''' Changing the measurement filter decides which channels are visible and replots: either every
    ''' channel of the selected block or one chosen channel.
    ''' </summary>
    Private Sub ComboBox1_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbMainMeasFilter.TextChanged
        Dim ch, j As Short
        ' SelectedIndex -1 covers typed or cleared text, and in that case nothing is replotted.
        If cmbMainMeasFilter.SelectedIndex = -1 Then Exit Sub

        'Find which item is selected and plot it.  Hide everything else.
        If cmbMainMeasFilter.Text = "Show All" Then
            For ch = 0 To maxchannels - 1
                ' Channels whose block name is Nothing keep their previous View setting.
                If (PT.BlockName(PT.Block(ch)) Is Nothing) = False Then
                    If (cmbMainBlockSelector.Text.Contains(PT.BlockName(PT.Block(ch)).Trim) Or cmbMainBlockSelector.Text.Contains("All")) Then
                        PT.View(ch) = True
                    Else
                        PT.View(ch) = False
                    End If
                End If
            Next ch
            PlotData(GN, 0, 99, True)
        Else  'only show one channel
            For j = 1 To maxchannels
                ' The first two characters give the channel number. "12 DUT A" gives 12, so with
                ' BaseChannel 0 only PT.View(11) is set. "5 DUT" parses from "5 " as 5.
                If Val(cmbMainMeasFilter.Text.Substring(0, 2)) = j + BaseChannel Then
                    PT.View(j - 1) = True
                Else
                    PT.View(j - 1) = False
                End If
            Next j
            ' Val reads leading digits and ignores spaces, so "12 DUT A" gives 12, and the
            ' zero-based index 11 is passed when BaseChannel is 0.
            PlotData(GN, 0, Val(cmbMainMeasFilter.Text) - 1 - BaseChannel, True)
        End If
    End Sub
    Private Sub StatusPanelToolStripMenuItem_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles x.Click

    End Sub
    Private Sub ViewArchivedDataToolStripMenuItem_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ViewArchivedDataToolStripMenuItem.Click
        Dim ch, ch1 As Short
        Dim X()() As String
        Dim p As Short
        Dim j, k, k1, jj, j1 As Integer
        Dim adevstring() As String
        Dim s As String
        Dim TotTestTime1 As Single
        Dim Temp As Single
        Dim ViewState, ip, ptdelay As Short

        ' While the caption shows the stopped or restore state, TestStatus is forced to 1, which
        ' lets the running check below pass.
        If Run_PowerTest.Text = "Run LifeTest" Or Run_PowerTest.Text.Contains("Restore") = True Then PT.TestStatus = 1

        If PT.TestStatus = 0 Then
            MsgBox("You must first stop the test before viewing archived data")
            Exit Sub
        End If
        If ViewArchivedDataToolStripMenuItem.Text = "Restore Current Test Setup" Then

            ViewingArchiveData = False
            ' maxchannels must be restored before InitGlobals and the ReDims below, because they
            ' size arrays from it.
            maxchannels = SaveMaxChannelsBeforeReadArchive
            InitGlobals()
            frmTHSensors.ReadSensorSetup()
            ' The data arrays are reset to their minimal size per channel and are refilled by the
            ' file reads below.
            ReDim XData(2, maxchannels - 1, 1)
            ReDim YData(2, maxchannels - 1, 1)
            ReDim PT.SSPs(maxchannels - 1, PT.MaxSSPs, 1)
            ReDim PToneImp(maxchannels - 1, 1, 1)
            ReDim VData(maxchannels - 1, 1)

            For p = 0 To maxchannels - 1
                RedimAndZeroTHSensorArrays(p)
                PT.TimerPointNum(p) = 0
                PT.SSPPntNumber(p) = 0
                PT.THSensorPntNum(p) = 0
                ' Every channel starts as NotUsed, and ReadTestSetupInfo then marks the channels
                ' the setup actually uses.
                PT.ChStatus(p) = PTStatus.NotUsed
            Next p

            ReadTestSetupInfo()
            ' For each block the log file is read, and SSP and pilot-tone impedance data are read
            ' only when that block uses them.
            For k = 0 To PT.TotBlocks - 1
                ReadPTLogFile(k)
                If PT.UseSSPMon(k) = 1.0 Then ReadSSPsFromFile(k)
                If PT2.CheckImpWithPilotTone(k) = True Then ReadPToneImpFromFile(k)
            Next k
            LoadTHSensorDataFromFile()
            txtGraphLabel.Visible = False
            cmbMainStatusPageBlockSelector.Enabled = True

            Me.cmbMainMeasFilter.Items.Clear()
            cmbMainBlockSelector.Enabled = True

            For ch = 0 To maxchannels - 1
                If PT.ChStatus(ch) <> PTStatus.NotUsed Then
                    PT.View(ch) = True
                    cmbMainMeasFilter.Items.Add((ch + 1 + BaseChannel).ToString + " DUT " + PT.SpkrID(ch))
                    ' ViewBlock ends up as the block of the last used channel.
                    PT.ViewBlock = PT.Block(ch)
                Else
                    PT.View(ch) = False
                End If
            Next ch
            If cmbMainStatusPageBlockSelector.Items.Count > 0 Then cmbMainStatusPageBlockSelector.SelectedIndex = 0
            ViewArchivedDataToolStripMenuItem.Text = "View Archived Data"
            Run_PowerTest.ForeColor = Color.Black
            Run_PowerTest.Text = "Run LifeTest"
            _cmdPTBlockControl_1.Enabled = True
            ' With no blocks there is nothing to plot, so only the grid is drawn.
            If PT.TotBlocks = 0 Then
                DrawGrid()
            Else
                PlotData(0, 0, 99, True)
            End If
        Else
            ' The PTDBug flag allows viewing archives while a test is running.
            If PT.TestStatus = 0 And PTDBug = False Then
                frmMyOKBox.Label1.Text = "You cannot view archived data while the system is running.  Stop the test or start another instance of the program and use a viewer."
                frmMyOKBox.Show()
                frmMyOKBox.TopMost = True
                Exit Sub
            End If
            MsgBox("Select the data file you want to view\export")
            Try
                _cmdPTBlockControl_1.Enabled = False
                CommonDialog1Open.FileName = "*.arc"
                CommonDialog1Open.Filter = "Archived Data Files (*.arc)|*.arc"
                CommonDialog1Open.InitialDirectory = DataStoreRoot + "\Archived Data\"
                CommonDialog1Open.ShowDialog()
                PT.ReadError = False

                ' If SafeFileName still equals the "*.arc" pattern, no file was chosen, so the
                ' block control is re-enabled and the handler exits.
                If CommonDialog1Open.SafeFileName = "*.arc" Then
                    _cmdPTBlockControl_1.Enabled = True
                    Exit Sub
                End If

                ' Saved before the read so that Restore can return to the live channel count.
                SaveMaxChannelsBeforeReadArchive = maxchannels  'In case we don't know the number of channels
                ReadArchivedBlock((CommonDialog1Open.FileName))
                cmbMainStatusPageBlockSelector.Enabled = True
                Me.cmbMainMeasFilter.Items.Clear()
                cmbMainBlockSelector.Enabled = True

                For ch = 0 To maxchannels - 1
                    ' An archive holds one block, so every channel is assigned to block 0 and
                    ' TotBlocks is set to 1 below.
                    PT.Block(ch) = 0
                    If PT.ChStatus(ch) <> PTStatus.NotUsed Then
                        PT.View(ch) = True
                        cmbMainMeasFilter.Items.Add((ch + 1 + BaseChannel).ToString + " DUT " + PT.SpkrID(ch))
                        PT.ViewBlock = PT.Block(ch)
                    Else
                        PT.View(ch) = False
                    End If
                Next ch

                UpdateStatusPage()
                PT.TotBlocks = 1
                RefreshPTGraph = True
                PlotData(0, 0, 99, True)


                ' The flag is set only after the archive has been read and plotted. An error
                ' before this line leaves it False.
                ViewingArchiveData = True

                txtGraphLabel.TextAlign = HorizontalAlignment.Center
                txtGraphLabel.Text = "Archived Data Viewer.  Block: " + PT.BlockName(0)
                Label20.Text = "Archived Data Viewer: " + PT.BlockName(0)

                cmbMainStatusPageBlockSelector.Enabled = False
                cmbMainStatusPageBlockSelector.Text = PT.BlockName(0) + "(1)"
                cmbMainBlockSelector.Enabled = False
                cmbMainBlockSelector.Text = PT.BlockName(0) + "(1)"

                ViewArchivedDataToolStripMenuItem.Text = "Restore Current Test Setup"
                Run_PowerTest.ForeColor = Color.Red
                Run_PowerTest.Text = "Restore Current Test Setup"

                txtGraphLabel.Visible = True

                lblEng.Text = Trim(PT.EngName(0))
                lblCust.Text = Trim(PT.CustName(0))
                lblSpec.Text = Trim(PT.Spec(0))
                lblProj.Text = Trim(PT.Project(0))
                lblPN.Text = Trim(PT.PartNum(0))
                lblStrtDate.Text = Trim(PT.StartDate(0))
                lblTestSig.Text = Trim(PT.SignalName(0))

                ' The test length shown is TotTestTime divided by 60, and FormatString chooses the
                ' format for that value.
                lblTestLength.Text = Format(PT.TotTestTime(0) / 60, FormatString(PT.TotTestTime(0) / 60))

                If PT.UsePwrRamp(0) = True Then
                    lblPwr.Text = Format(PT.InitPower(0), "0.0") + "->" + Format(PT.FinalPwr(0), "0.0")
                Else
                    ' The voltage is the square root of power times impedance. For example, 10 W
                    ' into 8 ohms shows "10.0W (8.94Vrms)".
                    lblPwr.Text = Format(PT.InitPower(0), "0.0") + "W (" + Format((PT.InitPower(0) * PT.NomImp(0)) ^ 0.5, "0.00") + "Vrms" + ")"
                End If

                lblOhms.Text = Format(PT.NomImp(0), "0.0")
            Catch
                Me.Text = "cmbPTBlockError " + ErrorToString() + KTString
                LogError("Error ViewArchivedData Error = " + ErrorToString(), True)
                ' A half-read archive is left for Restore, which enables the block control again.
                ViewArchivedDataToolStripMenuItem.Text = "Restore Current Test Setup"
                Run_PowerTest.Text = "Restore Current Test Setup"
                ' FileClose with no arguments closes every file opened through FileOpen, including
                ' one the failed read left open.
                FileClose()
            End Try
        End If


    End Sub
    ''' <summary>
    ''' Sets PT.TempPeriodElapsed once every TempPeriod minutes, measured with DateAndTime.Timer in
    ''' seconds since midnight. STime starts at 0, so the first tick sets the flag. A TempPeriod of
    ''' 5 reschedules 300 seconds ahead.
    ''' </summary>
    Private Sub TempTimer_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TempTimer.Tick
        Static STime As Double
        Static OldTime As Double
        If DateAndTime.Timer > STime Then                                               'current time is > than STime then set STime to current time + surprise period
            STime = DateAndTime.Timer + PT.TempPeriod * 60
            PT.TempPeriodElapsed = True
        ElseIf DateAndTime.Timer < OldTime Then                                         'time went over midnight
            STime = DateAndTime.Timer + PT.TempPeriod * 60                              ' set STime to current time plus surprise period
        End If
        ' OldTime keeps the previous tick's reading, so a drop at midnight can be detected. At
        ' that point STime is rescheduled without setting the flag.
        OldTime = DateAndTime.Timer
    End Sub

    ''' <summary>
    ''' A setup form that is already open is restored and brought forward without asking for the
    ''' password. Otherwise the password is requested only when SetupPassword is not empty, and the
    ''' typed text is compared with the trimmed password.
    ''' </summary>
    Private Sub SetEmailServerToolStripMenuItem_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles SetEmailServerToolStripMenuItem.Click
        Dim str As String
        If frmPTSetup.IsHandleCreated Then
            If frmPTSetup.WindowState = FormWindowState.Minimized Then frmPTSetup.WindowState = FormWindowState.Normal
            frmPTSetup.BringToFront()
        Else
            If SetupPassword <> "" Then
                str = InputBox("Enter the password to proceed to General Setup", "Password Required")
                If str <> Trim(SetupPassword) Then
                    MsgBox("You have entered an incorrect password.")
                    Exit Sub
                End If
            End If
            frmPTSetup.Show()
        End If
    End Sub
    ''' <summary>
    ''' Both comment buttons open the same comments form.
    ''' </summary>
    Private Sub Button1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Button1.Click
        frmcomments.Show()
    End Sub

    Private Sub Button2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Button2.Click
        frmcomments.Show()
    End Sub

End Class
