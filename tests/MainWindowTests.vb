Imports System.IO

''' <summary>
''' The main window's menus and buttons: I/O setup, calibration, channel reset from the status
''' page, help, about and exit, and the status, log, comments, general setup and troubleshooting
''' items, each driven through the main window's own handlers.
''' </summary>
Public Class MainWindowTests

    ' Answers the InputBox (a plain Form with one text box) with the given text.
    Private Shared Function Typing(ByVal text As String) As Func(Of Form, Action)
        ' The returned function is given a form and returns the action that answers it.
        Return Function(f As Form)
                   ' Only a form whose type is exactly Form qualifies; any derived form gets
                   ' Nothing.
                   If f.GetType() IsNot GetType(Form) Then Return Nothing
                   Return Sub()
                              ' The first text box gets the text, and the form's AcceptButton
                              ' submits it.
                              f.Controls.OfType(Of TextBox)().First().Text = text
                              f.AcceptButton.PerformClick()
                          End Sub
               End Function
    End Function

    ' Runs the body on the UI thread, then lets the main window repaint what the closed windows
    ' uncovered, so that no paint is still under way when the test run ends and unloads.
    Private Shared Sub OnUi(ByVal body As Action)
        Ui.Run(Sub()
                   body()
                   Application.DoEvents()
               End Sub)
    End Sub

    Private Shared ReadOnly Property Store As String
        Get
            ' Every file path in these tests is built on DataStoreRoot.
            Return GlobalsMod.DataStoreRoot
        End Get
    End Property

    <Fact>
    Public Sub IOSetupSavesTheChosenDevicesAndLimitsForTheNextStart()
        Dim main = Program.Main()
        OnUi(Sub()
                 Dim io = Global.LifeTest.My.MyProject.Forms.IOSetup
                 ' With an empty password the menu item opens I/O setup without a prompt.
                 ' SetupWindowsAskForTheSetupPassword covers the prompt that appears when a
                 ' password is set.
                 GlobalsMod.SetupPassword = ""
                 main.IOSetupToolStripMenuItem.PerformClick()
                 Assert.True(io.Visible)
                 ' Both device lists must offer the system's default playback and capture devices.
                 Assert.Contains("Primary Sound Driver", io.Combo1(0).Items.Cast(Of String)())
                 Assert.Contains("Primary Sound Capture Driver", io.Combo2(3).Items.Cast(Of String)())
                 ' Read back below through channels 2 and 3, which the assertions expect to follow
                 ' box 1.
                 io.Combo1(1).SelectedIndex = 0
                 io.Combo2(1).SelectedIndex = 0
                 ' One row per pair of channels: the reads below expect channels 2 and 3 from row
                 ' 1 and channel 7 from row 3.
                 For row As Short = 0 To CShort(GlobalsMod.maxchannels / 2 - 1)
                     io.MinImp(row).Text = "6"
                     io.MaxCurrent(row).Text = "12"
                     io.MaxVolts(row).Text = "40"
                 Next
                 ' Demo mode writes no setup file: Exit saves it as a licensed start would.
                 GlobalsMod.PTDBug = False
                 Try
                     ' PTDBug is restored in Finally even if Exit throws.
                     io.mnuExitIO.PerformClick()
                 Finally
                     GlobalsMod.PTDBug = True
                 End Try
                 Assert.False(io.Visible)
                 Assert.True(File.Exists(Store & "\PTSetup\PTSetup.bin"))
                 Assert.True(File.Exists(Store & "\Settings\DeviceSettings.bin"))

                 ' The next start reads them back.
                 Play_Rec.ADev.PlayDeviceNameForChannel(3) = ""
                 Play_Rec.ADev.CapDeviceNameForChannel(2) = ""
                 GlobalsMod.MinImpedance(2) = 0
                 GlobalsMod.MaxCurr(3) = 0
                 Play_Rec.GetFileLastAudioDeviceSetup()
                 Assert.Equal("Primary Sound Driver", Play_Rec.ADev.PlayDeviceNameForChannel(3))
                 Assert.Equal("Primary Sound Capture Driver", Play_Rec.ADev.CapDeviceNameForChannel(2))
                 ' ReadPTCalValsAndDevices reports success as "ok".
                 Assert.Equal("ok", GlobalsMod.ReadPTCalValsAndDevices())
                 Assert.Equal(6.0F, GlobalsMod.MinImpedance(2))
                 Assert.Equal(12.0F, GlobalsMod.MaxCurr(3))
                 Assert.Equal(40.0F, GlobalsMod.MaxVoltage(7))
                 ' A setup file whose backup copy is missing is read as it is.
                 File.Delete(Store & "\PTSetup\PTSetupBackUp.bin")
                 GlobalsMod.MaxCurr(3) = 0
                 Assert.Equal("ok", GlobalsMod.ReadPTCalValsAndDevices())
                 Assert.Equal(12.0F, GlobalsMod.MaxCurr(3))
                 ' Reopening fills the boxes from the saved values, with voltage shown to two
                 ' decimals.
                 main.IOSetupToolStripMenuItem.PerformClick()
                 io = Global.LifeTest.My.MyProject.Forms.IOSetup
                 Assert.Equal("Primary Sound Driver", io.Combo1(1).Text)
                 Assert.Equal("40.00", io.MaxVolts(3).Text)
                 io.Close()
             End Sub)
    End Sub

    <Fact>
    Public Sub SetupWindowsAskForTheSetupPassword()
        Dim main = Program.Main()
        OnUi(Sub()
                 Dim forms = Global.LifeTest.My.MyProject.Forms
                 ' Clears queued messages so the check below sees exactly the two from this test.
                 Ui.TakeMessages()
                 ' As read from PTSetup\user.pwd at the start.
                 GlobalsMod.SetupPassword = "mw secret"
                 Try
                     ' Both prompts get a wrong password. Each menu item shows one
                     ' incorrect-password message and leaves its window hidden.
                     Ui.Answer = Typing("wrong")
                     main.IOSetupToolStripMenuItem.PerformClick()
                     main.CalibrationToolStripMenuItem.PerformClick()
                     Assert.Equal({"You have entered an incorrect password.", "You have entered an incorrect password."}, Ui.TakeMessages())
                     Assert.False(forms.IOSetup.Visible)
                     Assert.False(forms.frmPTCal.Visible)
                     ' The matching password opens I/O setup.
                     Ui.Answer = Typing("mw secret")
                     main.IOSetupToolStripMenuItem.PerformClick()
                     Assert.True(forms.IOSetup.Visible)
                 Finally
                     ' The answer and password are cleared even when an assertion fails.
                     Ui.Answer = Nothing
                     GlobalsMod.SetupPassword = ""
                     forms.IOSetup.Close()
                 End Try
             End Sub)
    End Sub

    ' Every channel plays and records on the sound card, as I/O setup's device boxes set them.
    Private Shared Sub GiveEveryChannelTheSoundCard()
        For ch = 0 To GlobalsMod.maxchannels - 1
            Play_Rec.ADev.PlayDeviceNameForChannel(ch) = "Primary Sound Driver"
            Play_Rec.ADev.CapDeviceNameForChannel(ch) = "Primary Sound Capture Driver"
        Next
        ' Runs after every name is set, so the device setup applies them all together.
        Play_Rec.SetUpAudioDevices()
    End Sub

    ' The calibration sweep's tone files (over 90 MB).
    Private Shared Sub DeleteSweepToneFiles()
        ' Looks only at .wav files directly in the working folder whose bare file name begins with
        ' the Cal folder path.
        For Each f In Directory.GetFiles(".", "*.wav").Where(Function(n) Path.GetFileName(n).StartsWith(Store & "\Cal\"))
            File.Delete(f)
        Next
    End Sub

    <Fact>
    Public Sub CalibrationWritesTheEQTablesAndLevelThatTheNextStartLoads()
        Dim main = Program.Main()
        OnUi(Sub()
                 GlobalsMod.SetupPassword = ""
                 ' The calibration window lists the Cal folder when it loads.
                 My.Computer.FileSystem.CreateDirectory(Store & "\Cal\")
                 GiveEveryChannelTheSoundCard()
                 ' Zeroed so the read after the sweep shows the level comes from the file.
                 GlobalsMod.PTAmp1VLeveldB(1) = 0
                 main.CalibrationToolStripMenuItem.PerformClick()
                 Dim cal = Global.LifeTest.My.MyProject.Forms.frmPTCal
                 Try
                     ' Option buttons are zero-based while their captions count from 1, so
                     ' Option1(1) is channel 2. Option1(maxchannels) is one past the last channel
                     ' and hidden.
                     Assert.Equal("Channel  2", cal.Option1(1).Text)
                     Assert.False(cal.Option1(CShort(GlobalsMod.maxchannels)).Visible)
                     cal.Option1(1).Checked = True
                     Ui.TakeMessages()
                     ' The sweep plays and records on the stand-in as on a licensed system.
                     GlobalsMod.PTDBug = False
                     ' Each input box during the sweep is answered with 8, the load the next test
                     ' leaves empty.
                     Ui.Answer = Typing("8")
                     Try
                         cal.Command1(0).PerformClick()
                     Finally
                         Ui.Answer = Nothing
                         GlobalsMod.PTDBug = True
                     End Try
                     ' Channel 2 plays on the right side only, which the stand-in's loop-back
                     ' records as the voltage: the current side stays silent, and it says so.
                     Assert.All(Ui.TakeMessages(), Sub(m) Assert.Equal("Current Recording Is Low.  Check Setup.", m))
                     ' Kept to compare with the value LoadEQTables reads from disk.
                     Dim veq As Single = GlobalsMod.VEQTable(1, 1, 19)

                     ' The next start reads back the tables and the level of the uncalibrated
                     ' channel, which started at the initial test tone level.
                     GlobalsMod.PTAmp1VLeveldB(1) = 0
                     Assert.Equal("ok", GlobalsMod.ReadPTCalValsAndDevices())
                     Assert.Equal(-70.0F, GlobalsMod.PTAmp1VLeveldB(1))
                     main.LoadEQTables()
                     Assert.Empty(Ui.TakeMessages())
                     ' Column 0 of slot 19 must equal 1100 × 44100/65536 ≈ 740.186, compared to
                     ' three decimals.
                     Assert.Equal(1100 * 44100 / 65536.0F, GlobalsMod.VEQTable(1, 0, 19), 3)
                     Assert.Equal(veq, GlobalsMod.VEQTable(1, 1, 19))
                     ' A positive value shows the sweep recorded some voltage.
                     Assert.True(veq > 0)

                     ' The box's 0 V plays silence; 1 V is heard.
                     Assert.Equal("0", cal.txtTestToneVolts.Text)
                     ' Command1(1) toggles the tone: its caption reads Stop Test Tone while
                     ' playing and Play Test Tone when stopped. The tone is started and stopped at
                     ' 0 V, then at 1 V, then started once more before Exit.
                     cal.Command1(1).PerformClick()
                     Assert.Equal("Stop Test Tone", cal.Command1(1).Text)
                     cal.Command1(1).PerformClick()
                     cal.txtTestToneVolts.Text = "1"
                     cal.Command1(1).PerformClick()
                     Assert.Equal("Stop Test Tone", cal.Command1(1).Text)
                     cal.Command1(1).PerformClick()
                     Assert.Equal("Play Test Tone", cal.Command1(1).Text)
                     cal.Command1(1).PerformClick()
                     ' Exit hides the window even with the tone playing.
                     cal.mnuExit.PerformClick()
                     Assert.False(cal.Visible)
                 Finally
                     cal.Close()
                     DeleteSweepToneFiles()
                 End Try
             End Sub)
    End Sub

    <Fact>
    Public Sub CalibrationNeedsAChannelALoadAndAMeasuredVoltage()
        Dim main = Program.Main()
        OnUi(Sub()
                 GlobalsMod.SetupPassword = ""
                 My.Computer.FileSystem.CreateDirectory(Store & "\Cal\")
                 main.CalibrationToolStripMenuItem.PerformClick()
                 Dim cal = Global.LifeTest.My.MyProject.Forms.frmPTCal
                 Try
                     Ui.TakeMessages()
                     ' With no channel chosen, the sweep stops with exactly one message, the text
                     ' of Label1.
                     cal.Command1(0).PerformClick()
                     Assert.Equal({cal.Label1.Text}, Ui.TakeMessages())
                     ' An empty or cancelled load leaves the channel as it was.
                     cal.Option1(3).Checked = True
                     GlobalsMod.PTAmp1VLeveldB(3) = 0
                     Ui.Answer = Typing("")
                     cal.Command1(0).PerformClick()
                     Assert.Equal(0.0F, GlobalsMod.PTAmp1VLeveldB(3))
                     Assert.False(cal.lblRecNotice.Visible)

                     ' Channel 1 plays on the left only, which the stand-in records as the current:
                     ' the sweep stops at the first tone whose voltage it checks, and stops the same
                     ' way when run again. A voltage entered out of range and then cancelled stops it
                     ' too. None of them saves the tables.
                     File.Delete(Store & "\Cal\VEQTables.bin")
                     GiveEveryChannelTheSoundCard()
                     cal.Option1(0).Checked = True
                     GlobalsMod.PTDBug = False
                     Ui.Answer = Typing("8")
                     ' Two passes show the stop repeats. Distinct collapses the repeated
                     ' low-current warnings of a pass into one.
                     For Each pass In {1, 2}
                         cal.Command1(0).PerformClick()
                         Assert.Equal({"Current Recording Is Low.  Check Setup."}, Ui.TakeMessages().Distinct())
                     Next
                     ' With the amplifier-response step on and the message box answered Cancel,
                     ' the out-of-range voltage ends calibration after one message.
                     cal.chkAmpFreqResp.Checked = True
                     Ui.MessageBoxButton = "Cancel"
                     cal.Command1(0).PerformClick()
                     Assert.Equal({"Invalid Voltage.  Hit OK to repeat step, or Cancel to stop calibration"}, Ui.TakeMessages())
                     Assert.False(File.Exists(Store & "\Cal\VEQTables.bin"))
                 Finally
                     GlobalsMod.PTDBug = True
                     Ui.MessageBoxButton = "OK"
                     Ui.Answer = Nothing
                     cal.chkAmpFreqResp.Checked = False
                     cal.Close()
                     DeleteSweepToneFiles()
                 End Try
             End Sub)
    End Sub

    <Fact>
    Public Sub ClickingAStoppedChannelsStatusLabelResetsItFromTheStart()
        Dim main = Program.Main()
        OnUi(Sub()
                 ' pt is a copy of the PT structure, but its array fields refer to the same
                 ' arrays, so element writes through pt reach GlobalsMod.PT.
                 Dim pt = GlobalsMod.PT
                 Dim blk As Short = CShort(GlobalsMod.maxchannels - 1)
                 Dim oldBlock = pt.Block(2), oldName = pt.BlockName(blk), oldText = main.Text
                 Try
                     pt.Block(2) = blk
                     pt.BlockName(blk) = "MW Reset Block"
                     pt.ChStatus(2) = GlobalsMod.PTStatus.Fail_open
                     pt.TimerPointNum(2) = 40
                     pt.TotPauseTime(2) = 5
                     pt.BlkHighCurrentLimit(blk) = 3
                     ' A block voltage of 0 makes the restart that the reset clicks stop at once.
                     pt.BlkVoltage(blk) = 0
                     GlobalsMod.BlockNotSaveYet(blk) = False
                     GlobalsMod.InfoChannel = 0
                     main.cmbMainStatusPageBlockSelector.Text = "MW Reset Block"
                     ' A Label has no PerformClick, so its protected OnClick is invoked by
                     ' reflection to raise Click.
                     GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(main._lblPTStat_2, {EventArgs.Empty})

                     Dim reset = Global.LifeTest.My.MyProject.Forms.ResetForm
                     Assert.True(reset.Visible)
                     ' Channel index 2 is shown as channel 3.
                     Assert.StartsWith("3 ", reset.lblChn.Text)
                     Assert.Equal("Fail/Open", reset.lblStatus.Text)
                     Assert.True(reset.GroupBox1.Enabled)
                     reset._Option1_0.Checked = True
                     ' The first click only turns the button into a confirmation. The second,
                     ' after the message queue is cleared, does the reset.
                     reset._Command1_0.PerformClick()
                     Assert.Equal("Confirm Reset Channel  3", reset._Command1_0.Text)
                     Ui.TakeMessages()
                     reset._Command1_0.PerformClick()
                     Assert.False(reset.Visible)
                     ' The channel restarts from scratch: status in progress, point count and
                     ' pause time zeroed, and the block's high current limit of 3 copied to it.
                     Assert.Equal(GlobalsMod.PTStatus.InProgress, pt.ChStatus(2))
                     Assert.Equal(0, pt.TimerPointNum(2))
                     Assert.Equal(0.0F, pt.TotPauseTime(2))
                     Assert.Equal(3.0F, pt.HighCurrentLimit(2))
                     Assert.Contains("Voltage on channel 3 is invalid.  Check setup.", Ui.TakeMessages())
                 Finally
                     pt.ChStatus(2) = GlobalsMod.PTStatus.NotUsed
                     pt.Block(2) = oldBlock
                     pt.BlockName(blk) = oldName
                     ' The reset flags, selector and window caption are put back by hand along
                     ' with the channel.
                     GlobalsMod.ResetMeas(2) = False
                     GlobalsMod.ResetChannel = -99
                     main.cmbMainStatusPageBlockSelector.Text = ""
                     main.Text = oldText
                 End Try
             End Sub)
    End Sub

    <Fact>
    Public Sub HelpAboutAndExitAnswerFromTheirMenuItems()
        Dim main = Program.Main()
        OnUi(Sub()
                 Dim forms = Global.LifeTest.My.MyProject.Forms
                 main.HelpToolStripMenuItem1.PerformClick()
                 ' With no manual present, the help item reports it in the OK box.
                 Assert.Equal("User Manual Not Found.", forms.frmMyOKBox.Label1.Text)
                 Assert.True(forms.frmMyOKBox.Visible)
                 forms.frmMyOKBox.btnOK.PerformClick()
                 ' The manual window is closed as well.
                 forms.frmUsersManual.Close()

                 main.AboutToolStripMenuItem.PerformClick()
                 Assert.True(forms.frmabout.Visible)
                 Assert.StartsWith("LifeTest", forms.frmabout.Label1.Text)
                 forms.frmabout.btnOK.PerformClick()

                 ' While a test runs, Exit saves the window's place and stays open.
                 Dim runText = main.Run_PowerTest.Text
                 ' A running test is recognised from the run button's caption, so changing the
                 ' caption is enough. It is put back in Finally.
                 main.Run_PowerTest.Text = "Stop LifeTest"
                 Try
                     main.ExitToolStripMenuItem.PerformClick()
                 Finally
                     main.Run_PowerTest.Text = runText
                 End Try
                 Assert.True(main.Visible)
                 Assert.Equal("Stop the test before you exit", forms.frmMyOKBox.Label1.Text)
                 forms.frmMyOKBox.btnOK.PerformClick()
                 ' Even when refused, Exit wrote the window state file, which must contain the
                 ' width times 15.
                 Dim place = File.ReadAllText(Store & "\Windowstate.txt")
                 Assert.Contains(CStr(main.Width * 15), place)
             End Sub)
    End Sub

    <Fact>
    Public Sub StatusLogAndCommentsOpenFromTheMainWindow()
        Dim main = Program.Main()
        OnUi(Sub()
                 Dim forms = Global.LifeTest.My.MyProject.Forms
                 Dim pt = GlobalsMod.PT
                 Dim blk As Short = CShort(GlobalsMod.maxchannels - 1)
                 Dim oldBlock = pt.Block(2), oldName = pt.BlockName(blk), oldBlocks = GlobalsMod.PT.TotBlocks
                 Try
                     pt.Block(2) = blk
                     pt.BlockName(blk) = "MW Meter Block"
                     pt.ChStatus(2) = GlobalsMod.PTStatus.Fail_open
                     GlobalsMod.BlockNotSaveYet(blk) = False
                     ' TotBlocks is a plain field, so it is set on GlobalsMod.PT itself, since a
                     ' write through the copy pt would not reach it. The count covers at least blk
                     ' + 1 blocks so the test block is included.
                     GlobalsMod.PT.TotBlocks = Math.Max(oldBlocks, CShort(blk + 1))
                     main.StatusPanelToolStripMenuItem.PerformClick()
                     Assert.True(forms.frmPTMeter.Visible)
                     forms.frmPTMeter.Close()
                 Finally
                     pt.ChStatus(2) = GlobalsMod.PTStatus.NotUsed
                     pt.Block(2) = oldBlock
                     pt.BlockName(blk) = oldName
                     GlobalsMod.PT.TotBlocks = oldBlocks
                 End Try
                 ' Button1 opens the comments window.
                 main.Button1.PerformClick()
                 Assert.True(forms.frmcomments.Visible)
                 forms.frmcomments.Close()

                 File.WriteAllText(Store & "\Err Log.txt", "MW logged error")
                 ' Clearing the log leaves the file empty.
                 main.ClearToolStripMenuItem.PerformClick()
                 Assert.Equal("", File.ReadAllText(Store & "\Err Log.txt"))
             End Sub)
    End Sub

    <Fact>
    Public Sub MessageLogViewAndTheMessageButtonShowTheLogAndRunOn()
        Dim main = Program.Main()
        OnUi(Sub()
                 ' Notepad (the stand-in in the working folder) is shown the log, made when absent.
                 File.Delete(Store & "\Err Log.txt")
                 ' Viewing a missing log creates it empty.
                 main.ViewToolStripMenuItem.PerformClick()
                 Assert.Equal("", File.ReadAllText(Store & "\Err Log.txt"))
                 ' Logging with True shows ErrBtn. Clicking it hides the button, and the log keeps
                 ' the text.
                 GlobalsMod.LogError("MW viewed error", True)
                 Assert.True(main.ErrBtn.Visible)
                 main.ErrBtn.PerformClick()
                 Assert.False(main.ErrBtn.Visible)
                 Assert.Contains("MW viewed error", File.ReadAllText(Store & "\Err Log.txt"))
             End Sub)
    End Sub

    <Fact>
    Public Sub GeneralSetupAndTroubleshootingApplyFromTheirMenuItems()
        Dim main = Program.Main()
        OnUi(Sub()
                 Dim setup = Global.LifeTest.My.MyProject.Forms.frmPTSetup
                 GlobalsMod.SetupPassword = ""
                 main.SetEmailServerToolStripMenuItem.PerformClick()
                 Assert.True(setup.Visible)
                 setup.txtSystemName.Text = "MW System"
                 ' Save writes the settings and Exit closes the window. SystemName is then
                 ' blanked, so ReadGeneralSettings must take it from the file.
                 setup.btnSave.PerformClick()
                 setup.mnuExit.PerformClick()
                 GlobalsMod.PT.SystemName = ""
                 GlobalsMod.ReadGeneralSettings()
                 Assert.Equal("MW System", GlobalsMod.PT.SystemName)

                 Dim wasOn = GlobalsMod.PT.TroubleShooting
                 ' Each click flips TroubleShooting and the caption names the new state, so two
                 ' clicks leave it as found.
                 main.EnableTroubleShootingToolStripMenuItem.PerformClick()
                 Assert.NotEqual(wasOn, GlobalsMod.PT.TroubleShooting)
                 Assert.Equal(If(wasOn, "Toggle Trouble Shooting (Currently Off)", "Toggle Trouble Shooting (Currently On)"), main.EnableTroubleShootingToolStripMenuItem.Text)
                 main.EnableTroubleShootingToolStripMenuItem.PerformClick()
                 Assert.Equal(wasOn, GlobalsMod.PT.TroubleShooting)
             End Sub)
    End Sub
End Class
