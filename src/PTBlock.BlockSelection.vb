' Keeps the block editor in step with the block-name combo box. A typed name that matches no item
' becomes a new item and is written into PT.BlockName. The channel checkbox labels are rebuilt
' from PT.Block and PT.ChStatus, and the edit, pause and delete buttons follow the selected
' block's status. cmbBlockName_SelectedIndexChanged repairs an empty name, calls
' cmbBlockName_TextChanged directly, then sets the delete and kill buttons from the block's
' channels. The shared SkipBlockName flag makes the text handlers return at once while code itself
' changes the combo or checkboxes, so those changes do not recurse.
Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.Compatibility
Imports System.Net.Mail
Imports System.Data.OleDb
Imports System.Management 'Added to reference to project...

Partial Friend Class PTBlock
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' After the first block, cmbBlockName.SelectedIndex is used directly as the block number into
	''' the PT arrays, so the combo's item order must match the block order held in PT.
	''' </summary>
	Private Sub cmbBlockName_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbBlockName.TextChanged
        ' Set while this code itself changes the combo or the channel checkboxes, so the
        ' TextChanged events those changes raise return here instead of re-running the whole
        ' refresh.
        If SkipBlockName Then Exit Sub
        Dim crest As Single
        Dim tempstr As String
        Dim i As Short
        Dim FindStr As String

        ' An index of -1 means the text was typed and matches no chosen item. For example, with
        ' items "A" and "B" (Count 2), typing "C" adds it at index 2 and selects it, so
        ' PT.BlockName must already have a slot at that index.
        If cmbBlockName.SelectedIndex = -1 Then
            ' Guards the add and the selection change below. The TextChanged they raise, directly
            ' or through cmbBlockName_SelectedIndexChanged, exits at the first line.
            SkipBlockName = True
            FindStr = cmbBlockName.Text
            cmbBlockName.Items.Add((FindStr))
            ' Selection moves to the new item, and its string is set to the typed text. The name
            ' check below therefore compares against, and may write to, that item's PT.BlockName.
            cmbBlockName.SelectedIndex = cmbBlockName.Items.Count - 1
            VB6.SetItemString(cmbBlockName, cmbBlockName.SelectedIndex, FindStr)
            SkipBlockName = False
        End If

        ' The stored name is trimmed before comparing, so a padded stored name equal to the typed
        ' text is left as it is; only a real difference is written back.
        If cmbBlockName.Text <> Trim(PT.BlockName(cmbBlockName.SelectedIndex)) Then
            PT.BlockName(cmbBlockName.SelectedIndex) = cmbBlockName.Text
        End If

        ' Rebuilds every channel checkbox label. Str puts a leading space before a non-negative
        ' number, so with BaseChannel 4, channel index 0 in a block named "Left" reads "Ch
        ' 5/Left".
        For i = 0 To maxchannels - 1
            If PT.ChStatus(i) <> PTStatus.NotUsed Then
                tempstr = "Ch" & Str(i + 1 + BaseChannel) & "/" & Trim(PT.BlockName(PT.Block(i)))
            Else
                tempstr = "Ch" & Str(i + 1 + BaseChannel)
                ' Both flags are raised around the programmatic uncheck, so handlers that test
                ' them ignore it, and are lowered again straight after.
                SkipCheck = True
                SkipBlockName = True
                SetCheckstate(i, False)
                SkipCheck = False
                SkipBlockName = False
            End If
            SetCheckText(i, tempstr)
            ' Only enables the update button when a used channel belongs to the selected block;
            ' this loop never disables it, so otherwise it keeps its earlier state.
            If PT.Block(i) = cmbBlockName.SelectedIndex Then
                If PT.ChStatus(i) <> PTStatus.NotUsed And PT.Block(i) = cmbBlockName.SelectedIndex Then
                    btnUpdateSSPFreqRange.Enabled = True
                End If
            End If
        Next i

SetChosenCheck1:
        SetCheck1Font(0) 'Added with removal of arrays

        ' Only the iteration where i equals the selected index acts. Status 2 enables editing; 1
        ' disables editing and shows an enabled "Pause" on Command1(1); 0 enables Command1(1) and
        ' disables editing; any other value disables both.
        For i = 0 To PT.TotBlocks - 1 Step 1
            If i = cmbBlockName.SelectedIndex Then
                If PT.BlockStatus(i) = 2 Then 'Editing Block
                    cmdEditBlock.Enabled = True
                Else
                    If PT.BlockStatus(i) = 1 Then 'Paused
                        cmdEditBlock.Enabled = False
                        Command1(1).Text = "Pause"
                        Command1(1).Enabled = True
                    Else
                        If PT.BlockStatus(i) = 0 Then
                            Command1(1).Enabled = True
                            cmdEditBlock.Enabled = False
                        Else
                            Command1(1).Enabled = False
                            cmdEditBlock.Enabled = False
                        End If
                    End If
                End If
            End If
        Next i


        ChangingBlockNameText = True
        cmdDelBlock.Enabled = True
        ' The selected block index is passed first to FillBlockFormValues, then to
        ' CheckSensorsInBlock, and after those the sensor grid is rebuilt by SetupSensorDataGrid.
        FillBlockFormValues(cmbBlockName.SelectedIndex)

        CheckSensorsInBlock(cmbBlockName.SelectedIndex)
        'END OF NEW BLOCKS CODE

        SetupSensorDataGrid()
        _Check1_1.Text = _Check1_1.Text

        ' The handler returns here after the sensor grid refresh.
        Exit Sub


        On Error Resume Next



        'Following is for reporting Addresses
        DataGridView1.EditMode = DataGridViewEditMode.EditOnKeystroke
        DataGridView1.AllowUserToAddRows = False
        DataGridView1.AllowUserToDeleteRows = True

        DataGridView1.Rows.Clear()

        For i = DataGridView1.Rows.GetFirstRow(DataGridViewElementStates.Visible) To DataGridView1.Rows.GetLastRow(DataGridViewElementStates.Visible)
            DataGridView1.Rows.RemoveAt(i)
        Next i

        For i = 0 To 100
            If ReportingAddresses(cmbBlockName.SelectedIndex, i) <> "" Then
                DataGridView1.Rows.Add(ReportingAddresses(cmbBlockName.SelectedIndex, i))
            Else
                Exit For
            End If
        Next i

        crest = AxisInfo.SampRate / PT.RecSamples(cmbBlockName.SelectedIndex)

        On Error Resume Next

        cmbTestSignal.Text = Trim(PT.SignalName(cmbBlockName.SelectedIndex))
        NomImp.Text = Str(PT.NomImp(cmbBlockName.SelectedIndex))
        TestTime.Text = Str(PT.TotTestTime(cmbBlockName.SelectedIndex) * PT.TimeUnitsMult(cmbBlockName.SelectedIndex))
        _Fsa_0.Text = VB6.Format(PT.NomRes(cmbBlockName.SelectedIndex), "0.##")
        _Impp_0.Text = VB6.Format((PT.MinImpSearchBin(cmbBlockName.SelectedIndex) - 1) * crest, "0.##")

        _txtCurrentLimit_0.Text = VB6.Format(PT.BlkLowCurrentLimit(cmbBlockName.SelectedIndex), "0.##")
        _txtCurrentLimit_1.Text = VB6.Format(PT.BlkHighCurrentLimit(cmbBlockName.SelectedIndex), "0.##")
        CustName.Text = Trim(PT.CustName(cmbBlockName.SelectedIndex))
        Spec.Text = Trim(PT.Spec(cmbBlockName.SelectedIndex))
        EngName.Text = Trim(PT.EngName(cmbBlockName.SelectedIndex))
        StartDate.Text = Trim(PT.StartDate(cmbBlockName.SelectedIndex))
        Project.Text = Trim(PT.Project(cmbBlockName.SelectedIndex))
        PN.Text = Trim(PT.PartNum(cmbBlockName.SelectedIndex))
        DutyOff.Text = PT.DutyOff(cmbBlockName.SelectedIndex) * PT.TimeUnitsMult(cmbBlockName.SelectedIndex)
        DutyOn.Text = PT.DutyOn(cmbBlockName.SelectedIndex) * PT.TimeUnitsMult(cmbBlockName.SelectedIndex)
        txtEmailPeriod.Text = PT.EmailNotifyPeriod(cmbBlockName.SelectedIndex) * PT.TimeUnitsMult(cmbBlockName.SelectedIndex)
        txtRemoteReportPeriod.Text = PT.RemoteReportPeriod(cmbBlockName.SelectedIndex) * PT.TimeUnitsMult(cmbBlockName.SelectedIndex)
        PStep.Text = PT.PwrStep(cmbBlockName.SelectedIndex)


        chkVoltCorrection.Checked = PT.UseVoltageCorrection(cmbBlockName.SelectedIndex)
        chkShutDownMaxVC.Checked = PT.ShutDownIfMaxVCExceeded(cmbBlockName.SelectedIndex)
        txtMaxVC.Text = PT.MaxVC(cmbBlockName.SelectedIndex).ToString
        cmbVoltTC.Text = PT.VCTimeConstant(cmbBlockName.SelectedIndex).ToString

        If Trim(PT.PowerUnits(cmbBlockName.SelectedIndex)) = "" Or Trim(PT.PowerUnits(cmbBlockName.SelectedIndex)) = "Watts" Then
            fpwr.Text = PT.FinalPwr(cmbBlockName.SelectedIndex)
            Pwr.Text = PT.InitPower(cmbBlockName.SelectedIndex)
        ElseIf Trim(PT.PowerUnits(cmbBlockName.SelectedIndex)) = "Vrms" Then
            fpwr.Text = VB6.Format(Math.Pow((PT.FinalPwr(cmbBlockName.SelectedIndex) * PT.NomImp(cmbBlockName.SelectedIndex)), 0.5), "0.00")
            Pwr.Text = VB6.Format(Math.Pow((PT.InitPower(cmbBlockName.SelectedIndex) * PT.NomImp(cmbBlockName.SelectedIndex)), 0.5), "0.00")
        End If

        StepDur.Text = PT.StepDur(cmbBlockName.SelectedIndex) * PT.TimeUnitsMult(cmbBlockName.SelectedIndex)
        SmoothAfterMins.Text = PT.SmoothAfterMins(cmbBlockName.SelectedIndex) * PT.TimeUnitsMult(cmbBlockName.SelectedIndex)
        SmoothEveryMins.Text = PT.SmoothEveryMins(cmbBlockName.SelectedIndex) * PT.TimeUnitsMult(cmbBlockName.SelectedIndex)
        DontSmoothLastMins.Text = PT.DontSmoothEnd(cmbBlockName.SelectedIndex) * PT.TimeUnitsMult(cmbBlockName.SelectedIndex)

        txtILimitAdjMins.Text = (PT.CurrentAdjustMins(cmbBlockName.SelectedIndex) * PT.TimeUnitsMult(cmbBlockName.SelectedIndex)).ToString
        txtMinAmpsPeriod.Text = (PT.MinAmpsPeriod(cmbBlockName.SelectedIndex) * PT.TimeUnitsMult(cmbBlockName.SelectedIndex)).ToString


        If PT.ReduceToPeak(cmbBlockName.SelectedIndex) = True Then
            optDataReducePeak.Checked = 1
            optDataReduceRms.Checked = False
        Else
            optDataReducePeak.Checked = False
            optDataReduceRms.Checked = True
        End If

        If PT.SyncPwrRampAndDutyOn(cmbBlockName.SelectedIndex) = True Then
            chkSyncRampDuty.Checked = True
        Else
            chkSyncRampDuty.Checked = False
        End If

        TBRmsRefV.Text = PT.TBPeakV(cmbBlockName.SelectedIndex)

        chkCurrentMonitor.CheckState = PT.UseCurrMon(cmbBlockName.SelectedIndex)
        chkAutoAdjCurrent.CheckState = PT.AutoAdjCurrMon(cmbBlockName.SelectedIndex)
        chkMinAmpsReading.CheckState = CInt(PT.CheckMinMaxCurrentReading(cmbBlockName.SelectedIndex))

        If PT.UseSSPMon(cmbBlockName.SelectedIndex) = 1 Then

            txtMTFreqHigh.Text = PT.MTFHigh.ToString
            txtMTFreqHigh.Text = PT.MTFLow.ToString
            chkSSPMon.Checked = True
            If PT.FullSSPModel(cmbBlockName.SelectedIndex) = 1 Then
                RadFullSSPModel.Checked = True
                RadNotFullSSPModel.Checked = False
                RadReOnly.Checked = False
            ElseIf PT.FullSSPModel(cmbBlockName.SelectedIndex) = 0 Then
                RadNotFullSSPModel.Checked = True
                RadFullSSPModel.Checked = False
                RadReOnly.Checked = False
            Else
                RadNotFullSSPModel.Checked = False
                RadFullSSPModel.Checked = False
                RadReOnly.Checked = True
            End If

            If PT.MTSigCol(cmbBlockName.SelectedIndex) = 1 Then
                RBMTSigColWhite.Checked = False
                RBMTSigColPink.Checked = True
            Else
                RBMTSigColWhite.Checked = True
                RBMTSigColPink.Checked = False
            End If
        Else
            chkSSPMon.Checked = False
        End If

        cmbRecPeriod.Text = Format(PT.RecSamples(cmbBlockName.SelectedIndex) / AxisInfo.SampRate, "0.00")

        'chkEmailonFailure
        If PT.EmailOnFailure(cmbBlockName.SelectedIndex) = True Then
            chkEmailonFailure.Checked = True
        Else
            chkEmailonFailure.Checked = False
        End If

        'txtAdjustPeakPercent
        txtAdjustPeakPercent.Text = PT.PercentOverCurrentAdjust(cmbBlockName.SelectedIndex)

        cmbMTSpacing.Text = "Third"
        txtMTVoltage.Text = PT.SSPVoltage(cmbBlockName.SelectedIndex)
        cmbMTRecLength.Text = Format(PT.MTRecLength(cmbBlockName.SelectedIndex) / AxisInfo.SampRate, "0.00")

        txtSSPPeriod.Text = PT.SSPInitialRate(cmbBlockName.SelectedIndex) * PT.TimeUnitsMult(cmbBlockName.SelectedIndex)
        txtSSPPeriodFinal.Text = PT2.SSPFinalRate(cmbBlockName.SelectedIndex) * PT.TimeUnitsMult(cmbBlockName.SelectedIndex)
        txtSSPRateUntil.Text = PT2.SSPInitialRateUntil(cmbBlockName.SelectedIndex) * PT.TimeUnitsMult(cmbBlockName.SelectedIndex)

        txtMTFreqLow.Text = PT.MTFLow(cmbBlockName.SelectedIndex)
        txtMTFreqHigh.Text = PT.MTFHigh(cmbBlockName.SelectedIndex)
        txtMTHiResFreqLow.Text = PT2.MTHiResFLow(cmbBlockName.SelectedIndex)
        txtMTHiResFreqHigh.Text = PT2.MTHiResFHigh(cmbBlockName.SelectedIndex)
        txtSSPSpacingMultiplier.Text = PT2.SSPSpacingMult(cmbBlockName.SelectedIndex)

        chkSaveVoltageData.Checked = PT.LogVoltage(cmbBlockName.SelectedIndex)

        txtSSPNomF0.Text = CStr(PT2.NomF0(cmbBlockName.SelectedIndex))
        txtMms.Text = CStr(PT2.Mms(cmbBlockName.SelectedIndex))

        If PT2.CheckImpWithPilotTone(cmbBlockName.SelectedIndex) = True Then

            txtPilotFreq.Text = PT2.PilotToneFreq(cmbBlockName.SelectedIndex)
            txtPilotPeriod.Text = PT2.PilotTonePeriod(cmbBlockName.SelectedIndex) * PT.TimeUnitsMult(cmbBlockName.SelectedIndex)
            txtPilotVoltage.Text = PT2.PilotToneVoltage(cmbBlockName.SelectedIndex)

        Else
            txtPilotFreq.Text = ""
            txtPilotPeriod.Text = ""
            txtPilotVoltage.Text = ""
        End If

        If PT.UseDataSmooth(cmbBlockName.SelectedIndex) = True Then
            chkDataSmooth.CheckState = CheckState.Checked
        Else
            chkDataSmooth.CheckState = CheckState.Unchecked
        End If

        If PT.UseDutyCycle(cmbBlockName.SelectedIndex) = True Then
            chkDutyCycling.CheckState = CheckState.Checked
        Else
            chkDutyCycling.CheckState = CheckState.Unchecked
        End If

        If PT.UsePwrRamp(cmbBlockName.SelectedIndex) = True Then
            chkPwrRamp.CheckState = CheckState.Checked
        Else
            chkPwrRamp.CheckState = CheckState.Unchecked
        End If

        If PT.FollowDutyCycle(cmbBlockName.SelectedIndex) = True Then
            chkSyncRampDuty.CheckState = CheckState.Checked
        Else
            chkSyncRampDuty.CheckState = CheckState.Unchecked
        End If


        CheckSensorsInBlock(cmbBlockName.SelectedIndex)
        SetupSensorDataGrid()

    End Sub
    Private Sub cmbBlockName_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbBlockName.SelectedIndexChanged
        ' Nothing is selected once the selected block leaves the list (Mono reports that as a
        ' change), and -1 indexes no block.
        If cmbBlockName.SelectedIndex = -1 Then Exit Sub

        ' Held True for the whole selection change and cleared at the end, so other code can tell
        ' a block is being read or switched.
        ReadingOrChangingBlock = True 'Added 1-28-09

        Dim NewBlockName As String
        Dim i As Short

        ' An empty item text is taken as a damaged name; the name entered in the prompt is written
        ' to both PT.BlockName and the combo item, keeping the two in step.
        If cmbBlockName.Text = "" Then
            NewBlockName = InputBox("Invalid Block Name (file may have been corrupted) Enter a valid Name.")
            PT.BlockName(cmbBlockName.SelectedIndex) = NewBlockName
            cmbBlockName.Items.Item(cmbBlockName.SelectedIndex) = NewBlockName
        End If
        ' Runs the full text-change refresh for the newly selected block. When SkipBlockName is
        ' set, as during the item add in cmbBlockName_TextChanged, this call returns at once, but
        ' the button checks below still run.
        cmbBlockName_TextChanged(cmbBlockName, New System.EventArgs())
        ' Repeats the edit-button rule here so it also holds when the call above returned early
        ' because SkipBlockName was set.
        If PT.BlockStatus(cmbBlockName.SelectedIndex) = 2 Then 'Editing Block
            cmdEditBlock.Enabled = True
        Else
            cmdEditBlock.Enabled = False
        End If

        ' Each channel assigned to the selected block leads to the same NoChannelsActive test, so
        ' the result depends only on the block. If no channel belongs to the block, neither the
        ' delete nor the kill button is changed here.
        For i = 0 To maxchannels - 1 Step 1
            If cmbBlockName.SelectedIndex = PT.Block(i) Then
                ' When none of the block's channels is active, the block can be deleted and there
                ' is nothing to kill; otherwise the kill button is offered.
                If NoChannelsActive(cmbBlockName.SelectedIndex) = True Then 'All AREs not used?
                    cmdDelBlock.Enabled = True
                    btnManualKill.Enabled = False
                Else
                    btnManualKill.Enabled = True
                End If
            End If
        Next i
        ' Cleared on the normal path only; the early exit for index -1 returns before the flag is
        ' set.
        ReadingOrChangingBlock = False 'Added 1-28-09
    End Sub
    Private Sub cmbTestSignal_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbTestSignal.TextChanged
        ' Uses the same guard as the block-name handler, so signal text written by code during a
        ' block change is not stored back or flagged.
        If SkipBlockName Then Exit Sub
        ' Relies on a block being selected, since cmbBlockName.SelectedIndex indexes the block
        ' arrays directly. The change flag is only ever set True here, never cleared, and only
        ' when the trimmed stored name differs from the new text.
        If Trim(PT.SignalName(cmbBlockName.SelectedIndex)) <> cmbTestSignal.Text Then SignalChange(cmbBlockName.SelectedIndex) = CBool(True)
        ' The text is stored on every call, even when unchanged, so PT.SignalName always matches
        ' the combo afterwards.
        PT.SignalName(cmbBlockName.SelectedIndex) = cmbTestSignal.Text
        ' Shows the crest factor already held in PT.BlkCrestFactorDB for this block, with two
        ' decimals; nothing here recomputes it for the new signal.
        _CF_1.Text = VB6.Format(PT.BlkCrestFactorDB(cmbBlockName.SelectedIndex), "0.00")
    End Sub
End Class
