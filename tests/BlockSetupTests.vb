Imports System.IO
Imports System.Reflection

''' <summary>
''' Block setup (PTBlock) as the main window's "Define Test Blocks" button opens it: new blocks,
''' channel assignment, editing, removal, loading, signal lists, the option boxes, and the windows
''' it opens. Channel boxes are ticked through CheckState, as a click does.
''' </summary>
Public Class BlockSetupTests
    ''' <summary>
    ''' Test signal that OpenBlockSetup writes into the signals folder. Its name carries 3.01 dB,
    ''' the crest factor of a sine, and tests select it by this exact text in the signal box.
    ''' </summary>
    Private Const Signal As String = "BlockSetupTests Sine CF(dB)3.01.wav"

    ' Opens block setup with the state a finished I/O setup leaves (a sound device and limits for
    ' every channel) and one test signal.
    Private Shared Function OpenBlockSetup() As PTBlock
        ' Program.Main() is expected to return the main window. VB lambdas capture f as a
        ' variable, so the value the lambda sets on the UI thread is the one this function
        ' returns.
        Dim main = Program.Main()
        Dim f As PTBlock = Nothing
        Ui.Run(Sub()
                   ' Every channel from 0 to maxchannels - 1 gets the first play and capture
                   ' device and limits of 4 ohms, 10 A and 50 V. That 50 V is the ceiling the
                   ' mistaken-save test runs into.
                   For ch = 0 To maxchannels - 1
                       Play_Rec.ADev.PlayDeviceNameForChannel(ch) = Play_Rec.ADev.AllPlayDeviceNames(0)
                       Play_Rec.ADev.CapDeviceNameForChannel(ch) = Play_Rec.ADev.AllCapDeviceNames(0)
                       MinImpedance(ch) = 4 : MaxCurr(ch) = 10 : MaxVoltage(ch) = 50
                   Next
                   ' Called only after every channel has its device names, so the audio setup sees
                   ' the full assignment.
                   Play_Rec.SetUpAudioDevices()
                   ' 44100 samples of a 1000 Hz sine at full 16-bit scale (32767). That is one
                   ' second at the 44100 samples per second the formula assumes.
                   Dim wave(44099) As Short
                   For i = 0 To wave.Length - 1
                       wave(i) = CShort(32767 * Math.Sin(2 * Math.PI * 1000 * i / 44100))
                   Next
                   ' Created first so WriteWaveFile has a folder on a fresh data store;
                   ' CreateDirectory does nothing if the folder exists.
                   Directory.CreateDirectory(DataStoreRoot & "\PTest Signals")
                   WriteWaveFile(wave.Length, 1, wave, DataStoreRoot & "\PTest Signals\" & Signal)
                   ' Opening through the main window's button and then reading the default form
                   ' instance gives the same PTBlock the operator sees.
                   main.cmdPTBlock.PerformClick()
                   f = Global.LifeTest.My.MyProject.Forms.PTBlock
                   ' The form lists the wave files under "PTest Signals" by their names.
                   Assert.True(f.cmbTestSignal.Items.Contains(Signal))
               End Sub)
        ' Set after the form is open, so prompts from here on are answered with NewName.
        ' TakeMessages then drains what opening produced, so each test starts with an empty
        ' message list.
        Ui.Answer = AddressOf AnswerBlockSetup
        Ui.TakeMessages()
        Return f
    End Function

    ' The new block's name goes into the prompt once; a prompt shown again gets an empty name. The form's notices (frmMyOKBox without a text box)
    ' wait for nobody and are left open: the program shows its next prompt in the same window.
    Private Shared NewName As String
    ''' <summary>
    ''' Returns Nothing for any window that is not a frmMyOKBox with a visible text box, so the
    ''' harness leaves it alone. Otherwise it returns the action that types the name and clicks OK.
    ''' </summary>
    Private Shared Function AnswerBlockSetup(ByVal f As Form) As Action
        Dim box = TryCast(f, frmMyOKBox)
        If box Is Nothing OrElse Not box.TextBox1.Visible Then Return Nothing
        Return Sub()
                   box.TextBox1.Text = NewName
                   ' Cleared right after use. NewBlock(f, "") and any second prompt therefore
                   ' submit an empty name, which the mistaken-save and cancel tests rely on.
                   NewName = ""
                   box.btnOK.PerformClick()
               End Sub
    End Function

    ''' <summary>
    ''' Blocks are removed in the order given, so a test lists a later block before an earlier one.
    ''' Names that were never saved are skipped by RemoveBlock.
    ''' </summary>
    Private Shared Sub Finish(ByVal f As PTBlock, ParamArray blocks() As String)
        Try
            For Each name In blocks
                RemoveBlock(f, name)
            Next
            Ui.Run(Sub()
                       f.mnuExit.PerformClick()
                       ' ToList copies the open notices first, because closing a form while
                       ' enumerating Application.OpenForms would change the collection under the
                       ' loop.
                       For Each notice In Application.OpenForms.OfType(Of frmMyOKBox)().ToList()
                           notice.Close()
                       Next
                   End Sub)
        Finally
            ' Runs in Finally, so a failed assertion or removal still resets the answerer and the
            ' button to their defaults for the next test.
            Ui.Answer = Nothing
            Ui.MessageBoxButton = "OK"
        End Try
    End Sub

    ' New, name, the channels ticked, signal, 50 W into 8 ohms for 60 minutes; not saved.
    Private Shared Sub NewBlock(ByVal f As PTBlock, ByVal name As String, ParamArray channels() As Integer)
        ' Set before the click so the name prompt raised by the New button (_Command1_2) is
        ' answered with it. Example: 50 W into 8 ohms needs sqrt(50 × 8) = 20 V.
        NewName = name
        Ui.Run(Sub()
                   f._Command1_2.PerformClick()
                   For Each ch In channels
                       ' Uses CheckState rather than calling assignment code directly, so the
                       ' box's own change handling runs and assigns the channel as a click would.
                       Box(f, ch).CheckState = CheckState.Checked
                   Next
                   f.cmbTestSignal.SelectedItem = Signal
                   f.Pwr.Text = "50"
                   f.NomImp.Text = "8"
                   f.TestTime.Text = "60"
               End Sub)
    End Sub

    Private Shared Sub RemoveBlock(ByVal f As PTBlock, ByVal name As String)
        ' "Yes" answers the removal confirmation and any archive question that follows it. It is
        ' put back to "OK" afterwards.
        Ui.MessageBoxButton = "Yes"
        Ui.Run(Sub()
                   ' Returns without clicking when the block is not listed. This lets Finish name
                   ' blocks a test never saved, such as the refused "BST Limits".
                   If Not f.cmbBlockName.Items.Contains(name) Then Return
                   f.cmbBlockName.SelectedItem = name
                   f.cmdDelBlock.PerformClick()
               End Sub)
        Ui.MessageBoxButton = "OK"
    End Sub

    ' Clicks a button as the operator does, with its tab page shown first.
    Private Shared Sub Press(ByVal b As Button)
        Dim page As Control = b.Parent
        ' Climbs the parent chain until it reaches a TabPage or runs out of parents. A button on
        ' no tab page is simply clicked.
        While page IsNot Nothing AndAlso Not TypeOf page Is TabPage
            page = page.Parent
        End While
        ' Takes the page's parent as its TabControl and selects the page, so the button's page is
        ' the visible one before the click.
        If page IsNot Nothing Then CType(page.Parent, TabControl).SelectedTab = CType(page, TabPage)
        b.PerformClick()
    End Sub

    Private Shared Function Box(ByVal f As PTBlock, ByVal ch As Integer) As CheckBox
        ' Searches nested containers for "_Check1_" followed by the zero-based channel. Indexing
        ' (0) throws when no such box exists, so a wrong channel fails the test at once.
        Return CType(f.Controls.Find("_Check1_" & ch, True)(0), CheckBox)
    End Function

    Private Shared Function Header(ByVal name As String) As String
        ' Path of the header file a saved block writes. Tests use its existence to tell a saved
        ' block from a refused one.
        Return DataStoreRoot & "\BlockInfo\Block Headers\" & name & ".bsu"
    End Function

    <Fact>
    Public Sub NewBlockWithThreeChannelsAndASineRampIsSavedWithItsHeaderAndSignals()
        Dim f = OpenBlockSetup()
        ' A full-scale sine ramp as the signal maker saves it, without its crest factor in the name.
        Dim ramp = "SR-BST New CF(dB)3.01.wav"
        ' Copied under a name without a crest factor, so selecting it later shows the program
        ' renaming it. True overwrites a copy left by an earlier run.
        File.Copy(DataStoreRoot & "\PTest Signals\" & Signal, DataStoreRoot & "\PTest Signals\SR-BST New.wav", True)
        Try
            ' Deleted first so the existence check after saving proves this save wrote the
            ' channel-pair file.
            File.Delete(DataStoreRoot & "\PTest Signals\Ch 1_ 2.wav")
            NewBlock(f, "BST New", 0, 1, 2)
            Ui.Run(Sub()
                       Dim blk = f.cmbBlockName.SelectedIndex
                       Assert.Equal("BST New", PT.BlockName(blk))
                       ' Choosing it renames the file with its crest factor, and the block takes the new name.
                       f.cmbTestSignal.Items.Add("SR-BST New.wav")
                       f.cmbTestSignal.SelectedItem = "SR-BST New.wav"
                       Assert.Equal(ramp, f.cmbTestSignal.Text)
                       Assert.False(f.cmbTestSignal.Items.Contains("SR-BST New.wav"))
                       f._Command1_3.PerformClick()
                       Assert.Equal(ramp, PT.SignalName(blk))
                       For ch = 0 To 2
                           ' Channels 0 to 2 were ticked, so each must point at the new block's
                           ' index; channel 3 must stay unused.
                           Assert.Equal(blk, CInt(PT.Block(ch)))
                           Assert.Equal(PTStatus.NewBlockWaitingToStart, PT.ChStatus(ch))
                       Next
                       Assert.Equal(PTStatus.NotUsed, PT.ChStatus(3))
                       Assert.Equal(8.0!, PT.NomImp(blk))
                       ' 50 W into 8 ohms gives sqrt(50 × 8) = sqrt(400) = 20 V, checked to three
                       ' decimal places.
                       Assert.Equal(20.0!, PT.Voltage(0), 3)
                       Assert.Equal(2, PT.BlockStatus(blk))
                   End Sub)
            ' No notice or question may have been raised by the save.
            Assert.Empty(Ui.TakeMessages())
            Assert.True(File.Exists(DataStoreRoot & "\PTBlockSetup.dat"))
            Assert.True(File.Exists(Header("BST New")))
            ' The three ticked channels span pairs 1–2 and 3–4, so both pair files are expected
            ' even though channel 4 was not ticked.
            Assert.True(File.Exists(DataStoreRoot & "\PTest Signals\Ch 1_ 2.wav"))
            Assert.True(File.Exists(DataStoreRoot & "\PTest Signals\Ch 3_ 4.wav"))
            Assert.True(File.Exists(DataStoreRoot & "\PTest Signals\" & ramp))
            ' Reopened, the block reads its signal.
            Ui.Run(Sub()
                       ' Closing and reopening through the main window makes the form read the
                       ' block back. f is reassigned inside the lambda so that Finish works on the
                       ' reopened form.
                       f.mnuExit.PerformClick()
                       Program.Main().cmdPTBlock.PerformClick()
                       f = Global.LifeTest.My.MyProject.Forms.PTBlock
                       f.cmbBlockName.SelectedItem = "BST New"
                       Assert.Equal(ramp, f.cmbTestSignal.Text)
                   End Sub)
            Assert.Empty(Ui.TakeMessages())
        Finally
            Finish(f, "BST New")
        End Try
    End Sub

    <Fact>
    Public Sub ToneBurstBlockIsSavedAtItsReferenceVoltageWithoutAPowerRamp()
        Const Burst As String = "TB-BlockSetupTests-1000Hz -10CF(dB)3.0.wav"
        Dim f = OpenBlockSetup()
        Try
            Ui.Run(Sub()
                       ' 22050 samples, of which only 0 to 440 carry the tone. Those 441 samples
                       ' are 10 ms, or ten cycles of 1000 Hz at 44100 per second, followed by
                       ' silence.
                       Dim wave(22049) As Short
                       For i = 0 To 440
                           wave(i) = CShort(30000 * Math.Sin(2 * Math.PI * 1000 * i / 44100))
                       Next
                       WriteWaveFile(wave.Length, 1, wave, DataStoreRoot & "\PTest Signals\" & Burst)
                       ' Guarded so that a rerun with the file already listed does not add a
                       ' duplicate entry.
                       If Not f.cmbTestSignal.Items.Contains(Burst) Then f.cmbTestSignal.Items.Add(Burst)
                   End Sub)
            NewBlock(f, "BST Burst", 0, 1)
            Ui.Run(Sub()
                       f.cmbTestSignal.SelectedItem = Burst
                       ' The 10 V reference replaces the 20 V that 50 W into 8 ohms would give.
                       ' The asserts expect 10 V on the block and on both channels.
                       f.TBRmsRefV.Text = "10"
                       f._Command1_3.PerformClick()
                       Dim blk = f.cmbBlockName.SelectedIndex
                       ' The final power box stays empty when no power ramp is used.
                       Assert.Equal(10.0!, PT.BlkVoltage(blk))
                       Assert.Equal(10.0!, PT.Voltage(0))
                       Assert.Equal(10.0!, PT.Voltage(1))
                   End Sub)
            Assert.True(File.Exists(Header("BST Burst")))
        Finally
            Finish(f, "BST Burst")
        End Try
    End Sub

    <Fact>
    Public Sub EditedBlockDropsTheUntickedChannelAndRemovedBlockIsArchived()
        Dim f = OpenBlockSetup()
        Try
            NewBlock(f, "BST Edit", 0, 1, 2, 3)
            Ui.Run(Sub()
                       ' Saved first so the edit below changes a stored block rather than a new
                       ' one.
                       f._Command1_3.PerformClick()
                       f.cmdEditBlock.PerformClick()
                       Box(f, 3).CheckState = CheckState.Unchecked
                       f._Command1_3.PerformClick()
                       Assert.Equal(PTStatus.NotUsed, PT.ChStatus(3))
                       ' maxchannels is one past the last channel index and is the "no block"
                       ' value in PT.Block. The box text loses its block suffix at the same time.
                       Assert.Equal(maxchannels, CInt(PT.Block(3)))
                       Assert.Equal("Ch 4", Box(f, 3).Text.Trim())
                       Assert.Equal(PTStatus.NewBlockWaitingToStart, PT.ChStatus(2))
                   End Sub)
            ' An edit left unsaved, then New with No to saving it: the saved block keeps its place.
            Ui.MessageBoxButton = "No"
            ' Because the button answer is "No", the save question that New raises on an unsaved
            ' edit is declined. The block count and the saved block's place at the end of the list
            ' must not change.
            Ui.Run(Sub()
                       Dim blocks = PT.TotBlocks
                       f.cmdEditBlock.PerformClick()
                       f._Command1_2.PerformClick()
                       Assert.Equal(blocks, PT.TotBlocks)
                       Assert.Equal(blocks - 1, f.cmbBlockName.Items.IndexOf("BST Edit"))
                       ' As after a run that collected data, so that Remove offers to archive it.
                       PT.BlockMaxTimerPoint(blocks - 1) = 2
                   End Sub)
            ' Restored before TakeMessages so later boxes are answered "OK" again. The save
            ' question is still expected among the taken messages.
            Ui.MessageBoxButton = "OK"
            Assert.Contains("You did not save the last block.  Do you want to?", Ui.TakeMessages())
            ' Deleted so the existence check after removal proves this removal wrote the archive.
            File.Delete(DataStoreRoot & "\Archived Data\BST Edit.arc")
            RemoveBlock(f, "BST Edit")
            Ui.Run(Sub()
                       Assert.DoesNotContain("BST Edit", f.cmbBlockName.Items.Cast(Of String)())
                       For ch = 0 To 2
                           Assert.Equal(PTStatus.NotUsed, PT.ChStatus(ch))
                           Assert.Equal("Ch " & (ch + 1), Box(f, ch).Text.Trim())
                       Next
                   End Sub)
            ' The archive question is asked because BlockMaxTimerPoint was set above, and
            ' RemoveBlock's "Yes" answers it.
            Assert.Contains(Ui.TakeMessages(), Function(m) m.StartsWith("Do you want to archive the data"))
            Assert.True(File.Exists(DataStoreRoot & "\Archived Data\BST Edit.arc"))
        Finally
            Finish(f, "BST Edit")
        End Try
    End Sub

    ' Answers the file dialog (Mono's own form) with a file name in the folder it lists.
    Private Shared Function AnswerFileDialog(ByVal name As String) As Func(Of Form, Action)
        ' Any window whose type is not named "DialogForm" falls through to AnswerBlockSetup, so
        ' name prompts still get answered while this answerer is set.
        Return Function(d As Form)
                   If d.GetType().Name <> "DialogForm" Then Return AnswerBlockSetup(d)
                   Return Sub()
                              ' The first ComboBox with DropDown style is the editable file-name
                              ' box. Taking the first button labelled Open or Save lets one
                              ' answerer serve both loading and saving.
                              d.Controls.OfType(Of ComboBox)().First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = name
                              d.Controls.OfType(Of Button)().First(Function(b) b.Text = "Open" OrElse b.Text = "Save").PerformClick()
                          End Sub
               End Function
    End Function

    <Fact>
    Public Sub SavedSetupLoadsIntoAnotherBlockAndTheSignalListIsEditedSavedAndLoaded()
        Dim f = OpenBlockSetup()
        Try
            NewBlock(f, "BST Source", 0, 1)
            Ui.Run(Sub()
                       ' 90 minutes instead of NewBlock's 60, so the value loaded into the second
                       ' block can be told apart from the default.
                       f.TestTime.Text = "90"
                       f._Command1_3.PerformClick()
                   End Sub)
            NewBlock(f, "BST Target", 2, 3)
            ' The operator picks the header file; here its name holds the folder part too.
            Ui.Answer = AnswerFileDialog(Path.GetFullPath(Header("BST Source")))
            Ui.Run(Sub()
                       ' _Command1_4 loads a saved header through the file dialog, and TestTime
                       ' comes back formatted with three decimals.
                       f._Command1_4.PerformClick()
                       Assert.Equal("90.000", f.TestTime.Text)
                       f._Command1_3.PerformClick()
                       Assert.Equal("BST Target", PT.BlockName(f.cmbBlockName.SelectedIndex))
                       Assert.Equal(90.0!, PT.TotTestTime(f.cmbBlockName.SelectedIndex))
                   End Sub)

            Const Other As String = "BlockSetupTests Other CF(dB)3.01.wav"
            Dim lst = Path.Combine(DataStoreRoot & "\PTest Signals\Signal Lists", "BST.lst")
            ' Removed so the file check at the end proves the save wrote it.
            File.Delete(lst)
            Ui.Answer = AnswerFileDialog(Path.GetFullPath(lst))
            Ui.Run(Sub()
                       f.cmdEditBlock.PerformClick()
                       f.chkUseSignalList.CheckState = CheckState.Checked
                       f.cmbTestSignal.Items.Add(Other)
                       ' Adds Signal, Other and Signal, so the list holds a duplicate; deleting
                       ' the first entry leaves Other, Signal.
                       For Each name In {Signal, Other, Signal}
                           f.cmbTestSignal.Text = name
                           f.btnAddSigToList.PerformClick()
                       Next
                       f.SignalList.SelectedIndex = 0
                       ' OnKeyUp is protected, so it is invoked by reflection to deliver a Delete
                       ' key release to the list as a keystroke would.
                       GetType(Control).GetMethod("OnKeyUp", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f.SignalList, {New KeyEventArgs(Keys.Delete)})
                       Assert.Equal({Other, Signal}, f.SignalList.Items.Cast(Of String)())
                       ' The two moves swap the entries and then swap them back, so the saved list
                       ' ends as Other, Signal.
                       f.btnMoveSigDown.PerformClick()
                       Assert.Equal({Signal, Other}, f.SignalList.Items.Cast(Of String)())
                       f.btnMoveSigUp.PerformClick()
                       Assert.Equal({Other, Signal}, f.SignalList.Items.Cast(Of String)())
                       f.btnSaveSigList.PerformClick()
                       ' Cleared before loading, so the assert shows the entries came from the
                       ' file and not from the control.
                       f.SignalList.Items.Clear()
                       f.btnLoadSigList.PerformClick()
                       Assert.Equal({Other, Signal}, f.SignalList.Items.Cast(Of String)())
                       ' The loaded list also fills the block's row of SignalListArray; the entry
                       ' at index 1 is expected to be Signal.
                       Assert.Equal(Signal, SignalListArray(f.cmbBlockName.SelectedIndex, 1))
                   End Sub)
            Assert.True(File.Exists(lst))
        Finally
            ' Restored before Finish so prompts during removal are answered as block-setup
            ' prompts, not as a file dialog.
            Ui.Answer = AddressOf AnswerBlockSetup
            Finish(f, "BST Target", "BST Source")
        End Try
    End Sub

    <Fact>
    Public Sub OptionBoxesEnableTheirFieldsAndTheSavedBlockCarriesThemIntoTheRun()
        Dim f = OpenBlockSetup()
        Try
            NewBlock(f, "BST Options", 0, 1)
            Ui.Run(Sub()
                       Dim blk = f.cmbBlockName.SelectedIndex
                       ' Ticking and then unticking both boxes checks that unticking turns their
                       ' fields off again, not merely that they start off.
                       For Each state In {CheckState.Checked, CheckState.Unchecked}
                           f.chkDutyCycling.CheckState = state
                           f.chkPwrRamp.CheckState = state
                       Next
                       Assert.False(f.DutyOn.Enabled Or f.fpwr.Enabled Or f.StepDur.Enabled Or f.chkSyncRampDuty.Enabled)
                       f.chkDutyCycling.CheckState = CheckState.Checked
                       f.chkPwrRamp.CheckState = CheckState.Checked
                       ' DutyOff and PStep are included here, so ticking must enable every duty
                       ' and ramp field.
                       Assert.True(f.DutyOn.Enabled And f.DutyOff.Enabled And f.fpwr.Enabled And f.PStep.Enabled And f.StepDur.Enabled And f.chkSyncRampDuty.Enabled)
                       f.DutyOn.Text = "1" : f.DutyOff.Text = "1"
                       ' A final power of 80 W into 8 ohms needs sqrt(640) ≈ 25.3 V, under the 50
                       ' V limit, so this save is not refused.
                       f.fpwr.Text = "80" : f.PStep.Text = "1" : f.StepDur.Text = "1"
                       f.chkSyncRampDuty.CheckState = CheckState.Checked
                       f._Command1_3.PerformClick()
                       Assert.True(PT.UseDutyCycle(blk) And PT.UsePwrRamp(blk) And PT.FollowDutyCycle(blk))

                       ' Smoothing goes with neither, so they are unticked first.
                       f.cmdEditBlock.PerformClick()
                       f.chkDutyCycling.CheckState = CheckState.Unchecked
                       f.chkPwrRamp.CheckState = CheckState.Unchecked
                       ' Ticked and unticked once before the disabled check, in the same pattern
                       ' used for the duty and ramp boxes above.
                       f.chkDataSmooth.CheckState = CheckState.Checked
                       f.chkDataSmooth.CheckState = CheckState.Unchecked
                       Assert.False(f.SmoothEveryMins.Enabled Or f.SmoothAfterMins.Enabled Or f.DontSmoothLastMins.Enabled)
                       f.chkDataSmooth.CheckState = CheckState.Checked
                       Assert.True(f.SmoothEveryMins.Enabled And f.SmoothAfterMins.Enabled And f.DontSmoothLastMins.Enabled)
                       f.SmoothEveryMins.Text = "1"
                       f._Command1_3.PerformClick()
                       Assert.True(PT.UseDataSmooth(blk))
                       Assert.False(PT.UseDutyCycle(blk) Or PT.UsePwrRamp(blk))
                   End Sub)
            Assert.Empty(Ui.TakeMessages())
        Finally
            Finish(f, "BST Options")
        End Try
    End Sub

    <Fact>
    Public Sub MistakenSaveWithoutChannelsOrWithoutANameAndASavedBlocksNameAreRefused()
        Dim f = OpenBlockSetup()
        Try
            ' No channel numbers are passed, so nothing is ticked and the save below must be
            ' refused with the single message.
            NewBlock(f, "BST Empty")
            Ui.Run(Sub() f._Command1_3.PerformClick())
            Assert.Equal({"No channels selected.  Block will not be saved."}, Ui.TakeMessages())
            Assert.False(File.Exists(Header("BST Empty")))
            ' Once saved with a channel, its name is refused for a new block.
            Ui.Run(Sub()
                       Box(f, 0).CheckState = CheckState.Checked
                       f._Command1_3.PerformClick()
                   End Sub)
            Assert.True(File.Exists(Header("BST Empty")))
            Ui.TakeMessages()
            Dim blocks As Integer
            ' Counted after the save. The later comparison, made after removing one block and
            ' offering an empty name, expects one fewer.
            Ui.Run(Sub() blocks = f.cmbBlockName.Items.Count)
            NewBlock(f, "BST Empty")
            ' The same name is refused with the existing-file message, since the header from the
            ' save above is on disk.
            Assert.Equal({"A file with this name already exists.  Choose a different block name."}, Ui.TakeMessages())
            RemoveBlock(f, "BST Empty")
            blocks -= 1
            ' NewName is "" here, so the prompt gets an empty name and the block count must not
            ' grow.
            NewBlock(f, "")
            Ui.Run(Sub()
                       Assert.Equal(blocks, f.cmbBlockName.Items.Count)
                       Assert.Equal(blocks, CInt(PT.TotBlocks))
                   End Sub)

            ' A power that needs more than the channel's 50 V, at the start or at the end of a
            ' ramp, is refused: 400 W into 8 ohms is 56.6 V.
            Ui.TakeMessages()
            NewBlock(f, "BST Limits", 0)
            Ui.Run(Sub()
                       ' 400 W into 8 ohms gives sqrt(3200) ≈ 56.6 V, over the 50 V set for each
                       ' channel.
                       f.Pwr.Text = "400"
                       f._Command1_3.PerformClick()
                       f.Pwr.Text = "50"
                       f.chkPwrRamp.CheckState = CheckState.Checked
                       ' The start power is back to 50 W (20 V), but the ramp ends at 400 W, so
                       ' only the final-power check refuses this save.
                       f.fpwr.Text = "400" : f.PStep.Text = "1" : f.StepDur.Text = "1"
                       f._Command1_3.PerformClick()
                   End Sub)
            Assert.Equal({"Voltage requirement too high on channel  1.  Maximum of  50 Volts(rms). Check I/O Setup.  Block will not be saved.",
                          "Voltage requirement for Final Power setting too high on channel  1.  Maximum of  50 Volts(rms). Check I/O Setup.  Block will not be saved."}, Ui.TakeMessages())
            ' So is a pilot tone that takes 45 Vrms past 50 V: 30 V of pilot makes 54 V.
            Ui.Run(Sub()
                       f.chkPwrRamp.CheckState = CheckState.Unchecked
                       Press(f._Units_1)
                       f.Pwr.Text = "45" : f.fpwr.Text = "0"
                       f.chkUsePilotTone.Checked = True
                       ' The 54 V agrees with sqrt(45² + 30²) ≈ 54.1 V, the rms of two tones at
                       ' different frequencies, which is over the 50 V limit.
                       f.txtPilotFreq.Text = "40" : f.txtPilotPeriod.Text = "1" : f.txtPilotVoltage.Text = "30"
                       f._Command1_3.PerformClick()
                   End Sub)
            Assert.Equal({"Pilot Tone Voltage and Test Voltage exceed Maximum of  50 Volts(rms). Check I/O Setup.  Block will not be saved."}, Ui.TakeMessages())
            Assert.False(File.Exists(Header("BST Limits")))
        Finally
            ' "BST Limits" was never saved and "BST Empty" was already removed, so RemoveBlock
            ' skips both.
            Finish(f, "BST Limits", "BST Empty")
        End Try
    End Sub

    <Fact>
    Public Sub ZMinSweepCommentsSspMonitorAndSignalMakerOpenFromBlockSetup()
        Dim f = OpenBlockSetup()
        Dim sweep As Boolean
        ' Message boxes (frmMyMsgBox) get OK while sweep is True and Cancel while it is False; all
        ' other windows go to AnswerBlockSetup.
        Ui.Answer = Function(d As Form)
                        Dim ask = TryCast(d, frmMyMsgBox)
                        If ask Is Nothing Then Return AnswerBlockSetup(d)
                        Return New Action(AddressOf If(sweep, ask.btnOK, ask.btnCancel).PerformClick)
                    End Function
        Dim z As frmZMinSetup = Nothing
        Try
            NewBlock(f, "BST Tools", 0, 1)
            Ui.Run(Sub()
                       f._Command1_3.PerformClick()
                       f.cmdEditBlock.PerformClick()
                       ' Button1 opens the Zmin setup, which must offer only channels 1 and 2, the
                       ' block's ticked channels 0 and 1.
                       Press(f.Button1)
                       z = Global.LifeTest.My.MyProject.Forms.frmZMinSetup
                       Assert.Equal({"1", "2"}, z.cmbAvailableChannels.Items.Cast(Of String)())
                       z.cmbAvailableChannels.SelectedIndex = 0
                       z.txtZMinTestVoltage.Text = "0.1"
                       z.txtMinFreq.Text = "100"
                       z.txtMaxFreq.Text = "110"
                       ' sweep is still False, so the confirmation is cancelled and the label
                       ' keeps "Zmin" without units.
                       z.Button1.PerformClick()
                       Assert.Equal("Zmin", z.Label2.Text)
                   End Sub)
            ' Lets the harness see the confirmation close before the same window asks again.
            Threading.Thread.Sleep(200)
            sweep = True
            Dim tables = {IEQTable, VEQTable, ZEQTable}
            ' Clone gives a separate copy of each Single array, so the values can be copied back
            ' in place after the sweep while the table objects stay the same.
            Dim saved = tables.Select(Function(t) CType(t.Clone(), Single(,,))).ToArray()
            Ui.Run(Sub()
                       ' A licensed start with a flat calibration of channel 1.
                       For Each table In tables
                           For k = 0 To 33
                               ' Fills all 34 points for channel 1 in each table: the first row
                               ' takes 20, 520, … 16520 and the second row is 1 throughout.
                               table(0, 0, k) = 20 + 500 * k
                               table(0, 1, k) = 1
                           Next
                       Next
                       ' Cleared only for the sweep. The Finally sets it back and restores all
                       ' three tables even if the click throws.
                       PTDBug = False
                       Try
                           z.Button1.PerformClick()
                       Finally
                           PTDBug = True
                           For t = 0 To 2
                               Array.Copy(saved(t), tables(t), saved(t).Length)
                           Next
                       End Try
                       Assert.Equal("Zmin [Ohms]", z.Label2.Text)
                       ' The sweep ran from 100 to 110 Hz, so the frequency found must lie in that
                       ' span, with 1 Hz to spare on each side.
                       Assert.InRange(Val(z.lblZMinFreq.Text), 99.0, 111.0)
                       ' The stand-in sends channel 1's tone back on the current side only.
                       Assert.Equal("0.00", z.lblZMin.Text)
                       z.Close()

                       Press(f.Button3)
                       Dim comments = Global.LifeTest.My.MyProject.Forms.frmcomments
                       Assert.Equal(2, comments.grdComments.RowCount)
                       ' Column 2 of row 1 is edited, then a key release is delivered to the grid
                       ' by reflection. The test expects the text to reach PT.Comment(1).
                       comments.grdComments(2, 1).Value = "BST note"
                       GetType(Control).GetMethod("OnKeyUp", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(comments.grdComments, {New KeyEventArgs(Keys.A)})
                       Assert.Equal("BST note", PT.Comment(1))
                       comments.ExitToolStripMenuItem.PerformClick()

                       ' Saved again before opening the monitor and the signal maker.
                       f._Command1_3.PerformClick()
                       Press(f.btnSSPMon)
                       Assert.True(Global.LifeTest.My.MyProject.Forms.SSPData_MDI.Visible)
                       Global.LifeTest.My.MyProject.Forms.SSPData_MDI.Close()
                       Press(f.btnSigMaker)
                       Assert.True(Global.LifeTest.My.MyProject.Forms.frmSigMaker.Visible)
                       Global.LifeTest.My.MyProject.Forms.frmSigMaker.Close()
                   End Sub)
        Finally
            Finish(f, "BST Tools")
        End Try
    End Sub

    <Fact>
    Public Sub TickAndSelectAllAssignUntickReleasesAndShowingAnotherBlockChangesNothing()
        Dim f = OpenBlockSetup()
        Try
            NewBlock(f, "BST Rules A", 0, 1)
            Ui.Run(Sub() f._Command1_3.PerformClick())
            NewBlock(f, "BST Rules B", 2, 3)
            Ui.Run(Sub()
                       Dim b = f.cmbBlockName.SelectedIndex
                       ' Block b is new and unsaved, yet ticking channel 4 must assign the channel
                       ' to b at once and enable its speaker ID box.
                       Box(f, 4).CheckState = CheckState.Checked
                       Assert.Equal(b, CInt(PT.Block(4)))
                       Assert.Equal(PTStatus.NewBlockWaitingToStart, PT.ChStatus(4))
                       Assert.Equal("Ch 5/BST", Box(f, 4).Text.Trim())
                       Assert.True(f._SpkrID_4.Enabled)
                       f._SpkrID_4.Text = "DUT 5"
                       ' Unticking releases the channel: its status becomes NotUsed, its block
                       ' becomes maxchannels, the label loses the suffix, and the speaker ID is
                       ' cleared and disabled.
                       Box(f, 4).CheckState = CheckState.Unchecked
                       Assert.Equal(PTStatus.NotUsed, PT.ChStatus(4))
                       Assert.Equal(maxchannels, CInt(PT.Block(4)))
                       Assert.Equal("Ch 5", Box(f, 4).Text.Trim())
                       Assert.Equal("", f._SpkrID_4.Text)
                       Assert.False(f._SpkrID_4.Enabled)

                       ' Select All ticks the bank's unused channels from code; they join the block.
                       Press(f.btnSelClear1to8)
                       ' Channels 0 and 1 already belong to A and keep it, while 2 to 7 end in b,
                       ' giving a, a, b, b, b, b, b, b.
                       Dim a = CInt(PT.Block(0))
                       Assert.Equal({a, a, b, b, b, b, b, b}, Enumerable.Range(0, 8).Select(Function(ch) CInt(PT.Block(ch))))
                       Assert.Equal("Ch 8/BST", Box(f, 7).Text.Trim())
                       f._Command1_3.PerformClick()

                       ' Showing the other block sets the boxes from code; no channel changes block.
                       f.cmbBlockName.SelectedItem = "BST Rules A"
                       Assert.Equal(a, f.cmbBlockName.SelectedIndex)
                       ' Every box shows ticked because each of channels 0 to 7 belongs to one
                       ' block or the other, and the assignments must match those before.
                       Assert.True(Enumerable.Range(0, 8).All(Function(ch) Box(f, ch).Checked))
                       Assert.Equal({a, a, b, b, b, b, b, b}, Enumerable.Range(0, 8).Select(Function(ch) CInt(PT.Block(ch))))
                   End Sub)
        Finally
            Finish(f, "BST Rules B", "BST Rules A")
        End Try
    End Sub

    <Fact>
    Public Sub TicksStillCountAfterRemovingTheLastBlockOrCancellingANewOne()
        Dim f = OpenBlockSetup()
        Try
            NewBlock(f, "BST After A", 0, 1)
            Ui.Run(Sub() f._Command1_3.PerformClick())
            NewBlock(f, "BST After B", 2, 3)
            Ui.Run(Sub() f._Command1_3.PerformClick())
            ' Removing B leaves A as the only block; the following New with an empty name is
            ' cancelled before A is edited.
            RemoveBlock(f, "BST After B")
            NewBlock(f, "")
            Ui.Run(Sub()
                       f.cmbBlockName.SelectedItem = "BST After A"
                       f.cmdEditBlock.PerformClick()
                       Box(f, 5).CheckState = CheckState.Checked
                       ' Even after that removal and cancel, the tick must still assign channel 5
                       ' to A and mark it waiting to start.
                       Assert.Equal(f.cmbBlockName.SelectedIndex, CInt(PT.Block(5)))
                       Assert.Equal(PTStatus.NewBlockWaitingToStart, PT.ChStatus(5))
                   End Sub)
        Finally
            Finish(f, "BST After A")
        End Try
    End Sub

End Class
