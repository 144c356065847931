Option Strict Off
Option Explicit On

Partial Friend Class PTBlock
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Closes the form, first offering to save unsaved changes. It stays open if the save reports
    ''' an error.
    ''' </summary>
    Private Sub DoneOrPause(ByVal Index As Short)

        Try
            Dim Response As Short

            ' With no block selected, nothing is asked and the form is not closed.
            If cmbBlockName.SelectedIndex = -1 Then Exit Sub

            If Index = 1 Then
                ' Only Index 1 marks the selected block's signal as changed.
                SignalChange(cmbBlockName.SelectedIndex) = True
            End If

            If BlockNotSaved And (PT.TotBlocks > 0) Then
                'ask to save
                Response = MsgBox("You did not save your changes.  Do you want to before leaving? (new blocks must be saved before they will run.)", MsgBoxStyle.YesNo)
                If Response = MsgBoxResult.No Then
                    ' Declining the save drops the last block from the total only when it is a new
                    ' block that was never saved.
                    If BlockNotSaveYet(PT.TotBlocks - 1) Then PT.TotBlocks = PT.TotBlocks - 1
                    'don't save
                    BlockNotSaved = False
                    ' Execution continues after Close, so setup info is still written with the
                    ' reduced block count, and Close runs again.
                    Me.Close()
                Else
                    ' Index 3 is the save path in Command1_Click, and SaveError is checked right
                    ' after it.
                    Call Command1_Click(Command1.Item(3), New System.EventArgs())

                    'if there was a save error, stay on the form
                    If SaveError Then
                        SaveError = False
                        Exit Sub
                    End If
                End If
            End If

            'unload form
            If PT.TotBlocks > 0 Then Call WriteTestSetupInfo()
            Me.Close()

            Exit Try

        Catch
            FileClose()
            Call LogError("Error Done Or Pause Error = " & ErrorToString(), True, 0, 0)
        End Try

    End Sub


    Private Sub LoadBlockSettings()
        Dim lValid As Boolean
        Dim tmpBlockNames As Short

        lValid = True

        ' Kept so the previous selection can be restored if the chosen file proves invalid.
        tmpBlockNames = cmbBlockName.SelectedIndex

        Try
            With CommonDialog1Open
                'First set filters
                .InitialDirectory = DataStoreRoot & "\BlockInfo\Block Headers"
                .FileName = "*.bsu"
                .Filter = "Block Info(*.bsu)|*.bsu"
                .Title = "Select Block To Load"
                ' Cancel leaves the form and the selection unchanged.
                If .ShowDialog() = System.Windows.Forms.DialogResult.Cancel Then Exit Sub

                'OK clicked; only the name after the last "\" is the block's (a backslash is no separator under Mono)
                Call ReadBlockSetupOnly(.SafeFileName.Substring(.SafeFileName.LastIndexOf("\") + 1), lValid, cmbBlockName.SelectedIndex)
            End With

            ' This runs even when lValid is False. Only the selection is put back afterwards.
            FillBlockFormValues(cmbBlockName.SelectedIndex)
            'set to false because we want to run PrepareMTToRun on load block --
            'note: if you do a loadblock without leaving the old block, cmbBlockNameOLD.Text will
            'be wrong
            SkipBlockName = False

            If Not lValid Then
                cmbBlockName.SelectedIndex = tmpBlockNames
                Exit Sub
            End If

            Exit Try

        Catch
            FileClose()
            Call LogError("Error LoadBlockSettings Error = " & ErrorToString(), True, 0, tmpBlockNames)
        End Try

    End Sub

    ''' <summary>
    ''' 0 and 1 go to DoneOrPause, 2 adds, 3 saves and 4 loads.
    ''' </summary>
    Private Sub Command1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command1.Click

        Dim Index As Short = Command1.GetIndex(eventSender)
        Dim Pos As String

        'Close out current block - save and prep if necessary, then call this routine again
        If PT.TotBlocks = 0 And Index <> 1 And Index <> 2 Then
            'no block --
            MsgBox("No block selected.")
            Exit Sub
        End If


        Try
            'save Block
            If Index = 3 Then
                ' Cleared before SaveBlock, so the setup it writes includes this block's header.
                BlockNotSaveYet(cmbBlockName.SelectedIndex) = False
                SaveBlock()
            ElseIf Index = 2 Then
                ' The flag is set at index PT.TotBlocks before AddNewBlock runs.
                BlockNotSaveYet(PT.TotBlocks) = True
                AddNewBlock()
            ElseIf (Index = 0) Or (Index = 1) Then
                DoneOrPause(Index)
            ElseIf Index = 4 Then
                LoadBlockSettings()
            End If

            Exit Try

        Catch
            FileClose()
            Call LogError("Error PT Block Error = " & ErrorToString() & "Pos = " & Pos, True, 0, 0)
        End Try

    End Sub

    Public Sub ClearSettings()
        Dim lCount As Short

        'clear the frame settings
        DataGridView1.RowCount = 1

        CustName.Text = ""
        Spec.Text = ""
        EngName.Text = ""

        StartDate.Text = ""
        Project.Text = ""
        PN.Text = ""
        _txtCurrentLimit_0.Text = ""
        _txtCurrentLimit_1.Text = ""
        DutyOff.Text = ""
        DutyOn.Text = ""

        txtEmailPeriod.Text = ""
        txtRemoteReportPeriod.Text = ""
        PStep.Text = ""
        Pwr.Text = ""
        fpwr.Text = ""

        TBRmsRefV.Text = ""
        StepDur.Text = ""
        SmoothAfterMins.Text = ""
        SmoothEveryMins.Text = ""
        DontSmoothLastMins.Text = ""
        txtILimitAdjMins.Text = ""
        TBRmsRefV.Text = ""
        btnPowerStep.Text = ""
        txtAmbientTemp.Text = ""

        txtMinAmps.Text = ""
        txtMinAmpsPeriod.Text = ""
        txtAlpha.Text = ""
        txtZMin.Text = ""
        txtZMinFreq.Text = ""
        txtMTFreqHigh.Text = ""
        txtMTFreqLow.Text = ""
        txtSSPPeriod.Text = ""
        txtSSPPeriodFinal.Text = ""
        txtMTVoltage.Text = ""

        'clear all cell and voltCondSettings
        chkCurrentMonitor.CheckState = System.Windows.Forms.CheckState.Unchecked
        chkAutoAdjCurrent.CheckState = System.Windows.Forms.CheckState.Unchecked
        chkMinAmpsReading.CheckState = System.Windows.Forms.CheckState.Unchecked
        ' Unlike the other fields, this resets to 1 instead of blank. Option Strict Off lets the
        ' number become "1".
        txtSSPSpacingMultiplier.Text = 1

        chkTempMon.CheckState = System.Windows.Forms.CheckState.Unchecked
        txtRemoteReportPeriod.Text = ""
        chkEmailonFailure.Checked = False

        chkSSPMon.Checked = False
        txtAdjustPeakPercent.Text = ""
        RadFullSSPModel.Checked = False
        RadReOnly.Checked = False
        _txtFreqLimit_0.Text = ""
        _txtFreqLimit_1.Text = ""
        TestTime.Text = ""
        NomImp.Text = ""
        chkUseFirstImpReadingForVCCalc.Checked = False
        chkUsePilotTone.Checked = False
        chkCalcVCTemp.Checked = False
        ' Every channel's sensor box is cleared, not only those of the current block.
        For lCount = 0 To maxchannels - 1
            SetSensorCheckstate(lCount, False)
        Next lCount
        txtMaxVC.Text = ""
        cmbVoltTC.Text = ""
        chkShutDownMaxVC.Checked = False
        chkVoltCorrection.Checked = False
        chkDataSmooth.Checked = False

        chkUsePilotTone.Checked = False
        chkUseSignalList.Checked = False
        SignalList.Items.Clear()

    End Sub


    ''' <summary>
    ''' Writes MT files for channel pairs and for single channels of block blk. It mixes the
    ''' multitone with the signal loaded from each channel file.
    ''' </summary>
    Public Sub PrepareMTForSSPMeasOld(ByRef blk As Object)
        Dim sound2() As Short
        Dim sound3() As Short
        Dim samplerate As Integer
        Dim SignalDuration As Single
        Dim SignalForDuration As Short
        Dim WaveFile, WaveFile2 As String
        Dim ch As Short
        Dim i As Integer
        Dim blklength As Object

        SignalDuration = AxisInfo.SampRate / PT.MTRecLength(blk)
        blklength = PT.MTRecLength(blk)

        Try
            If Not My.Computer.FileSystem.DirectoryExists(DataStoreRoot & "\PTest Signals\MT") Then My.Computer.FileSystem.CreateDirectory(DataStoreRoot & "\PTest Signals\MT")

            'make saw tooth wave form
            'keep same amp as sine form
            PT.MTCF(blk) = (MakeSSPMTWave(blk, sound2, blklength))

            For ch = 0 To maxchannels - 1 Step 2
                If (PT.ChStatus(ch) <> PTStatus.NotUsed) And (PT.Block(ch) = blk) And (PT.ChStatus(ch + 1) <> PTStatus.NotUsed) And (PT.Block(ch + 1) = blk) Then
                    'replicate both channel1 and 2
                    '   open wav for channel 1&2
                    '   write to mt wav
                    WaveFile = DataStoreRoot & "\PTest Signals\Ch" & Str(ch + 1) & "_" & Str(ch + 2) & ".wav"
                    Call LoadArrayFromWaveFile(samplerate, SignalForDuration, sound3, WaveFile)

                    WaveFile2 = DataStoreRoot & "\PTest Signals\MT\Ch" & Str(ch + 1) & "(MT)_" & Str(ch + 2) & "(MT).wav"
                    If blklength > (samplerate / 2) Then
                        samplerate = 2 * blklength
                        ReDim Preserve sound3(samplerate)
                    End If
                    ' Interleaved stereo: even indices are channel ch and odd ones are ch + 1, and
                    ' both get the multitone here. With blklength 4096, i = 8200 reads sound2(4100
                    ' Mod 4096) = sound2(4).
                    For i = 0 To samplerate - 1 Step 2
                        sound3(i) = sound2((Int(i / 2) Mod blklength))
                        sound3(i + 1) = sound2((Int(i / 2) Mod blklength))
                    Next i

                    ' At this point samplerate counts interleaved samples, so half of it is passed
                    ' as the per-channel count.
                    Call WriteWaveFile((samplerate / 2), 2, sound3, WaveFile2)
                End If

                If (PT.ChStatus(ch) <> PTStatus.NotUsed) And (PT.Block(ch) = blk) Then
                    WaveFile = DataStoreRoot & "\PTest Signals\Ch" & Str(ch + 1) & "_" & Str(ch + 2) & ".wav"
                    Call LoadArrayFromWaveFile(samplerate, SignalForDuration, sound3, WaveFile)
                    WaveFile2 = DataStoreRoot & "\PTest Signals\MT\Ch" & Str(ch + 1) & "(MT)_" & Str(ch + 2) & ".wav"
                    If blklength > (samplerate / 2) Then
                        'repeat signal
                        'twice the block size
                        ReDim Preserve sound3(2 * blklength)
                        For i = 0 To 2 * blklength - 1 Step 2
                            'make into two signals - need to put signals in every other place
                            'because the data goes into the array pairs (waveindex(0),waveindex(1)

                            sound3(i) = sound2(Int(i / 2))
                            If sound3(i) = 0 Then
                                i = i
                            End If

                        Next i

                        For i = 1 To 2 * blklength - 1 Step 2
                            ' Odd slots are filled from the loaded file's own samples, wrapped at
                            ' samplerate, so the partner channel keeps its signal repeated.
                            sound3(i) = sound3(i Mod samplerate)
                            If sound3(i) = 0 Then
                                i = i
                            End If
                        Next i

                        samplerate = blklength * 2
                    Else
                        For i = 0 To samplerate - 1 Step 2
                            sound3(i) = sound2(((i / 2) Mod blklength))
                        Next i
                    End If

                    Call WriteWaveFile((samplerate / 2), 2, sound3, WaveFile2)
                End If

                If (PT.ChStatus(ch + 1) <> PTStatus.NotUsed) And (PT.Block(ch + 1) = blk) Then
                    WaveFile = DataStoreRoot & "\PTest Signals\Ch" & Str(ch + 1) & "_" & Str(ch + 2) & ".wav"
                    Call LoadArrayFromWaveFile(samplerate, SignalForDuration, sound3, WaveFile)
                    WaveFile2 = DataStoreRoot & "\PTest Signals\MT\Ch" & Str(ch + 1) & "_" & Str(ch + 2) & "(MT).wav"
                    If blklength > (samplerate / 2) Then

                        'twice the block size
                        ReDim Preserve sound3(2 * blklength)
                        For i = 1 To 2 * blklength - 1 Step 2
                            'make into two signals - need to put signals in every other place
                            'because the data goes into the array pairs (waveindex(0),waveindex(1)

                            sound3(i) = sound2(Int(i / 2))
                        Next i

                        'this makes the other signal equal to blk and mt and compose one signal that is the
                        'mt with channel 1 at the block length
                        For i = 0 To 2 * blklength - 1 Step 2
                            sound3(i) = sound3(i Mod samplerate)
                        Next i
                        samplerate = blklength * 2
                    Else
                        For i = 1 To samplerate - 1 Step 2
                            sound3(i) = sound2((Int(i / 2) Mod blklength))
                        Next i
                    End If
                    Call WriteWaveFile((samplerate / 2), 2, sound3, WaveFile2)
                End If
            Next ch
            Exit Sub

        Catch
            FileClose(8)
            Call LogError("Error PrepareMTForSSPMeasOld Error = " & ErrorToString(), True, 0, 0)
            Exit Sub

        End Try

    End Sub

    ''' <summary>
    ''' Writes one stereo MT file for each used channel of block blk. That channel carries the
    ''' multitone and its partner is silent.
    ''' </summary>
    Public Sub PrepareMTForSSPMeas(ByRef blk As Object)
        Dim sound2() As Short
        Dim sound3() As Short
        Dim samplerate As Integer
        Dim SignalDuration As Single
        Dim SignalForDuration As Short
        Dim WaveFile, WaveFile2 As String
        Dim ch As Short
        Dim i As Integer
        Dim blklength As Object

        SignalDuration = AxisInfo.SampRate / PT.MTRecLength(blk)
        blklength = PT.MTRecLength(blk)

        Try
            If Not My.Computer.FileSystem.DirectoryExists(DataStoreRoot & "\PTest Signals\MT") Then My.Computer.FileSystem.CreateDirectory(DataStoreRoot & "\PTest Signals\MT")

            'make saw tooth wave form
            'keep same amp as sine form
            PT.MTCF(blk) = (MakeSSPMTWave(blk, sound2, blklength))

            ' Channels are handled in pairs that share one stereo file, so maxchannels must be
            ' even; ch + 1 is read on every pass.
            For ch = 0 To maxchannels - 1 Step 2
                If (PT.ChStatus(ch) <> PTStatus.NotUsed) And (PT.Block(ch) = blk) Then
                    WaveFile = DataStoreRoot & "\PTest Signals\Ch" & Str(ch + 1) & "_" & Str(ch + 2) & ".wav"
                    Call LoadArrayFromWaveFile(samplerate, SignalForDuration, sound3, WaveFile)
                    WaveFile2 = DataStoreRoot & "\PTest Signals\MT\Ch" & Str(ch + 1) & "(MT)_" & Str(ch + 2) & ".wav"

                    'repeat signal
                    'twice the block size
                    ReDim Preserve sound3(2 * blklength)
                    For i = 0 To 2 * blklength - 1 Step 2
                        'make into two signals - need to put signals in every other place
                        'because the data goes into the array pairs (waveindex(0),waveindex(1)

                        sound3(i) = sound2(Int(i / 2))
                    Next i

                    ' The other side of the pair is silenced, so this file drives only channel ch.
                    For i = 1 To 2 * blklength - 1 Step 2
                        sound3(i) = 0
                    Next i

                    ' Reused as the interleaved length: blklength 4096 gives 8192 samples, and
                    ' 4096 is passed to WriteWaveFile.
                    samplerate = blklength * 2

                    Call WriteWaveFile((samplerate / 2), 2, sound3, WaveFile2)

                    ' SSPWaveFile is set only for used channels of this block.
                    SSPWaveFile(ch) = WaveFile2
                End If

                If (PT.ChStatus(ch + 1) <> PTStatus.NotUsed) And (PT.Block(ch + 1) = blk) Then
                    WaveFile = DataStoreRoot & "\PTest Signals\Ch" & Str(ch + 1) & "_" & Str(ch + 2) & ".wav"
                    Call LoadArrayFromWaveFile(samplerate, SignalForDuration, sound3, WaveFile)
                    WaveFile2 = DataStoreRoot & "\PTest Signals\MT\Ch" & Str(ch + 1) & "_" & Str(ch + 2) & "(MT).wav"

                    'twice the block size
                    ReDim Preserve sound3(2 * blklength)
                    For i = 1 To 2 * blklength - 1 Step 2
                        'make into two signals - need to put signals in every other place
                        'because the data goes into the array pairs (waveindex(0),waveindex(1)

                        sound3(i) = sound2(Int(i / 2))
                    Next i

                    ' This mirrors the case above: only channel ch + 1 carries the multitone and
                    ' the even side is zeroed.
                    For i = 0 To 2 * blklength - 1 Step 2
                        sound3(i) = 0
                    Next i

                    samplerate = blklength * 2

                    Call WriteWaveFile((samplerate / 2), 2, sound3, WaveFile2)

                    SSPWaveFile(ch + 1) = WaveFile2
                End If
            Next ch
            Exit Sub

        Catch
            FileClose(8)
            Call LogError("Error PrepareMTForSSPMeas Error = " & ErrorToString(), True, 0, 0)
            Exit Sub

        End Try

    End Sub

End Class
