' Removes the test block chosen in the block-name combo box from the setup held in PT and PT2,
' after confirming with the user and optionally archiving its data. Channels assigned to the block
' are unchecked, relabelled and have their per-channel counters cleared. When it is the only
' block, every channel is reset. When it is the last block, its slot is simply dropped. Otherwise
' every later block's settings shift down one index and channel block numbers are renumbered to
' match. Each path then writes the setup out and reopens the meter form if it has a window handle.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Partial Friend Class PTBlock
	Inherits System.Windows.Forms.Form


	''' <summary>
	''' The block index is the combo box position, so PT.Block(i), the per-block arrays and
	''' cmbBlockName.Items must all stay in the same order; each branch below keeps them aligned.
	''' </summary>
	Private Sub cmdDelBlock_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDelBlock.Click
		Dim i, j, k, a, b As Short
		' Loop, and list filling variables
		b = cmbBlockName.SelectedIndex
		' TotBlocks is tested before the selection, so an empty setup reports that there is
		' nothing to remove rather than asking for a selection.
		If PT.TotBlocks = 0 Then MsgBox("No block selected for removal.") : Exit Sub
		If cmbBlockName.SelectedIndex = -1 Then MsgBox("First select the block you want to delete") : Exit Sub
		' Refuses removal while any channel assigned to the block is in progress; nothing has been
		' changed yet, so exiting leaves the setup intact.
		For i = 0 To maxchannels - 1
			If PT.Block(i) = b Then
				If PT.ChStatus(i) = PTStatus.InProgress Then

					MsgBox("This block is currently running.  You must pause the block on the main screen before removing.", MsgBoxStyle.Information, "Warning!")
					Exit Sub
				End If
			End If
		Next i
		a = MsgBox("Are you sure you want to remove this block from the current test?", MsgBoxStyle.YesNo)
		If a = MsgBoxResult.No Then Exit Sub

		' More than one stored timer point is taken to mean the block has recorded data; otherwise
		' the archive prompt is skipped. Choosing No still requires an OK, and Cancel aborts
		' before anything is cleared.
		If (PT.BlockMaxTimerPoint(b) > 1) Then
			a = MsgBox("Do you want to archive the data for future viewing? (If you select NO, data will be lost forever)", MsgBoxStyle.YesNo)
			If a = MsgBoxResult.Yes Then
				ArchiveSelectedBlock()
			Else
				a = MsgBox("Click OK to confirm permanent loss of data", MsgBoxStyle.OkCancel)
				If a = MsgBoxResult.Cancel Then Exit Sub
			End If
		End If

		Me.Text = "LifeTest (Archiving Data...)"


		For i = 0 To maxchannels - 1
			If PT.Block(i) = b Then
			End If
		Next i

		For i = cmbBlockName.Items.Count - 1 To 0 Step -1
			' The selection stays on the block being removed; moving it would change the block removed below.
			If cmbBlockName.Text = "" Then cmbBlockName.Items.Remove(i)
		Next i
		' SkipCheck stays True for the rest of the rebuild and is set back to False at the end of
		' each of the three branches.
		SkipCheck = True
		' One entry or fewer means the selected block is the only one, so every channel is reset
		' rather than only those in the block.
		If cmbBlockName.Items.Count <= 1 Then
			cmbBlockName.Items.Clear()

			For i = 0 To maxchannels - 1
				' These two per-block entries are indexed through PT.Block(i), so they must be
				' cleared before PT.Block(i) is overwritten below.
				PT.BlockStartTime(PT.Block(i)) = 0
				PT.BlockMaxTimerPoint(PT.Block(i)) = 0

				PT.LastDataRedTime(i) = 0
				PT.SSPLastDataRedTime(i) = 0
				PT.SSPPntNumber(i) = 0
				PT.THSensorPntNum(i) = 0
				' maxchannels is one past the last channel index and serves as the block number of
				' a channel that belongs to no block.
				PT.Block(i) = maxchannels
				PT.ChStatus(i) = PTStatus.NotUsed

					If PT.ChStatus(i) = PTStatus.DutyOff And TestIO Then
						TestIO = TestIO
					End If

				' SkipBlockName is held True only for the duration of SetCheckstate and dropped
				' straight after, so it covers just that checkbox change.
				SkipBlockName = True
				SetCheckstate(i, False)
				SkipBlockName = False
				' Str pads a non-negative number with a leading space, so channel 0 with
				' BaseChannel 0 is captioned "Ch 1".
				SetCheckText(i, "Ch" & Str(i + 1 + BaseChannel))
				SetIDText(i, "")
				PT.Comment(i) = ""
				ClearThSensorData(i)
				PT2.PilotToneNextMeasTimeInMinutes(i) = 0
				PT2.PilotTonePtNum(i) = 0
				CurrentWaveFilePlayPosition(i) = 0
			Next i
			cmbBlockName.Items.Clear()
			LockBoxes()
			PT.TotBlocks = 0
			SkipCheck = False
			' Writing the emptied setup and reading it straight back reloads the form state from
			' what was saved.
			WriteTestSetupInfo()
			ReadTestSetupInfo()
			' The meter form is closed and shown again only when it already has a handle, so it is
			' rebuilt with the new assignments without being opened if it never was.
			If frmPTMeter.IsHandleCreated Then
				frmPTMeter.Close()
				frmPTMeter.Show()
			End If
			Me.Text = "LifeTest Block Setup"
		Else
			' Clears the channels of the selected block; PT.Block(i) is left unchanged here, so
			' the loops below can still find those channels by comparing against SelectedIndex.
			b = cmbBlockName.SelectedIndex
			For i = 0 To maxchannels - 1
				If PT.Block(i) = cmbBlockName.SelectedIndex Then
					SkipBlockName = True
					SetCheckstate(i, False)
					SkipBlockName = False
					PT.ChStatus(i) = PTStatus.NotUsed
						If PT.ChStatus(i) = PTStatus.DutyOff And TestIO Then
							TestIO = TestIO
						End If

					SetIDText(i, "")
					' Because PT.Block(i) equals the selected block here, this resets that block's
					' start time and timer point once per matching channel.
					PT.BlockStartTime(PT.Block(i)) = 0
					PT.BlockMaxTimerPoint(PT.Block(i)) = 0
					PT.SSPLastDataRedTime(i) = 0
					PT.SSPPntNumber(i) = 0
					PT.THSensorPntNum(i) = 0
					PT2.PilotToneNextMeasTimeInMinutes(i) = 0
					PT2.PilotTonePtNum(i) = 0
					SetCheckText(i, "Ch" & Str(i + 1 + BaseChannel))
					PT.Comment(i) = ""
					ClearThSensorData(i)
					CurrentWaveFilePlayPosition(i) = 0
				End If
			Next i
			' When the removed block is the last entry, there are no later blocks to shift, so its
			' channels are detached and its list entry is dropped.
			If b = (cmbBlockName.Items.Count - 1) Then

				For i = 0 To maxchannels - 1
					If PT.Block(i) = cmbBlockName.SelectedIndex Then
						PT.ChStatus(i) = PTStatus.NotUsed
							If PT.ChStatus(i) = PTStatus.DutyOff And TestIO Then
								TestIO = TestIO
							End If

						SetIDText(i, "")
						' No renumbering is needed in this branch, since every other block keeps
						' its index.
						PT.Block(i) = maxchannels
						PT.Comment(i) = ""
						PT.SSPLastDataRedTime(i) = 0
						PT.SSPPntNumber(i) = 0
						PT.THSensorPntNum(i) = 0
						ClearThSensorData(i)
						PT2.PilotToneNextMeasTimeInMinutes(i) = 0
						PT2.PilotTonePtNum(i) = 0
						CurrentWaveFilePlayPosition(i) = 0
					End If
				Next i
				' RemoveAt runs after the loops, so SelectedIndex still named the removed block
				' while channels were being matched.
				cmbBlockName.Items.RemoveAt(b)
				PT.TotBlocks -= 1
				cmbBlockName.Refresh()
				WriteTestSetupInfo()
				ReadTestSetupInfo()
				' Selection moves to block 0, which exists because this branch is reached only
				' with two or more entries.
				cmbBlockName.SelectedIndex = 0
				FillBlockFormValues(0)
				If frmPTMeter.IsHandleCreated Then
					frmPTMeter.Close()
					frmPTMeter.Show()
					BringToFront()
				End If
				SkipCheck = False
				Me.Text = "LifeTest Block Setup"
			Else

				For i = 0 To maxchannels - 1
					If PT.Block(i) = cmbBlockName.SelectedIndex Then
						PT.ChStatus(i) = PTStatus.NotUsed
							If PT.ChStatus(i) = PTStatus.DutyOff And TestIO Then
								TestIO = TestIO
							End If

						PT.Comment(i) = ""
						SetIDText(i, "")
					End If
				Next i

				' Detaches the removed block's channels. The test inside the k loop does not use
				' k, so the result is the same as a single comparison per channel.
				For i = 0 To maxchannels - 1
					For k = CShort(cmbBlockName.SelectedIndex) To cmbBlockName.Items.Count - 1
						If PT.Block(i) = cmbBlockName.SelectedIndex Then
							PT.Block(i) = maxchannels
						End If
					Next k
				Next i
				' Renumbers later blocks down by one. Example: removing block 1 of 4, a channel in
				' block 3 fails at k=1, becomes 2 at k=2, then fails at k=3. Because k only
				' increases, each channel moves down once.
				For i = 0 To maxchannels - 1
					For k = CShort(cmbBlockName.SelectedIndex) To cmbBlockName.Items.Count - 1
						If PT.Block(i) = k + 1 Then
							PT.Block(i) = k
						End If
					Next k
				Next i
				' Names are shifted before the captions below are built, since those captions
				' index BlockName with the renumbered PT.Block(i). The last old slot keeps its
				' value and falls outside TotBlocks once it is decremented.
				For j = cmbBlockName.SelectedIndex To cmbBlockName.Items.Count - 2
					PT.BlockName(j) = Trim(PT.BlockName(j + 1))
				Next j

				' Any channel with NotUsed status, including those never in the removed block,
				' gets the no-block number and a plain caption. The rest get "Ch n/name" from
				' their block's shifted name.
				For i = 0 To maxchannels - 1
					If PT.ChStatus(i) = PTStatus.NotUsed Then
							If PT.ChStatus(i) = PTStatus.DutyOff And TestIO Then
								TestIO = TestIO
							End If

						PT.Block(i) = maxchannels
						SetCheckText(i, "Ch" & Str(i + 1 + BaseChannel))
						SetIDText(i, "")
						PT.Comment(i) = ""
						PT.SSPLastDataRedTime(i) = 0
						PT.THSensorPntNum(i) = 0
					Else
						SetCheckText(i, "Ch" & Str(i + 1 + BaseChannel) & "/" & Trim(PT.BlockName(PT.Block(i))))
					End If
				Next i

				' Copies each per-block setting from slot j+1 into j for every block after the
				' removed one, closing the gap. The range matches the name shift above, so
				' settings and names stay paired.
				For j = cmbBlockName.SelectedIndex To cmbBlockName.Items.Count - 2
					PT.BlockMaxTimerPoint(j) = PT.BlockMaxTimerPoint(j + 1)
					PT.TotTestTime(j) = PT.TotTestTime(j + 1)
					PT.BlockStartTime(j) = PT.BlockStartTime(j + 1)
					PT.BlockStatus(j) = PT.BlockStatus(j + 1)
					PT.BlkCrestFactorDB(j) = PT.BlkCrestFactorDB(j + 1)
					PT.UseCurrMon(j) = PT.UseCurrMon(j + 1)
					PT.CurrentAdjustMins(j) = PT.CurrentAdjustMins(j + 1)
					PT.AutoAdjCurrMon(j) = PT.AutoAdjCurrMon(j + 1)
					PT.CurrentPowerLevel(j) = PT.CurrentPowerLevel(j + 1)
					PT.CustName(j) = PT.CustName(j + 1)
					PT.DutyOff(j) = PT.DutyOff(j + 1)
					PT.DutyOn(j) = PT.DutyOn(j + 1)
					PT.EMailAddress(j) = PT.EMailAddress(j + 1)
					PT.EngName(j) = PT.EngName(j + 1)
					PT.FinalPwr(j) = PT.FinalPwr(j + 1)
					PT.FollowDutyCycle(j) = PT.FollowDutyCycle(j + 1)
					PT.BlkHighCurrentLimit(j) = PT.BlkHighCurrentLimit(j + 1)
					PT.InitPower(j) = PT.InitPower(j + 1)

					PT.LogName(j) = PT.LogName(j + 1)
					PT.BlkLowCurrentLimit(j) = PT.BlkLowCurrentLimit(j + 1)
					PT.MaxFFTBin(j) = PT.MaxFFTBin(j + 1)
					PT.MTSigCol(j) = PT.MTSigCol(j + 1)
					PT.MaxImpSearchBin(j) = PT.MaxImpSearchBin(j + 1)
					PT.MinFFTBin(j) = PT.MinFFTBin(j + 1)
					PT.MinFsaSearchBin(j) = PT.MinFsaSearchBin(j + 1)
					PT.MinImpSearchBin(j) = PT.MinImpSearchBin(j + 1)
					PT.SyncPwrRampAndDutyOn(j) = PT.SyncPwrRampAndDutyOn(j + 1)
					PT.NextWriteAddress(j) = PT.NextWriteAddress(j + 1)
					PT.NomImp(j) = PT.NomImp(j + 1)
					PT.NomRes(j) = PT.NomRes(j + 1)
					PT.PartNum(j) = PT.PartNum(j + 1)
					PT.Project(j) = PT.Project(j + 1)
					PT.PowerUnits(j) = PT.PowerUnits(j + 1)
					PT.PwrStep(j) = PT.PwrStep(j + 1)
					PT.PwrStepUnits(j) = PT.PwrStepUnits(j + 1)
					PT.SavePowerProfile(j) = PT.SavePowerProfile(j + 1)
					PT.SignalName(j) = PT.SignalName(j + 1)
					PT.SmoothAfterMins(j) = PT.SmoothAfterMins(j + 1)
					PT.SmoothEveryMins(j) = PT.SmoothEveryMins(j + 1)
					PT.DontSmoothEnd(j) = PT.DontSmoothEnd(j + 1)
					PT.ReduceToPeak(j) = PT.ReduceToPeak(j + 1)
					PT.Spec(j) = PT.Spec(j + 1)
					PT.StartDate(j) = PT.StartDate(j + 1)
					PT.StepDur(j) = PT.StepDur(j + 1)
					PT.TBCycles(j) = PT.TBCycles(j + 1)
					PT.TBFreq(j) = PT.TBFreq(j + 1)
					PT.TBBurstSamples(j) = PT.TBBurstSamples(j + 1)
					PT.TBPeakV(j) = PT.TBPeakV(j + 1)
					PT.TestTimeUnits(j) = PT.TestTimeUnits(j + 1)
					PT.TimeUnitsMult(j) = PT.TimeUnitsMult(j + 1)
					PT.UseDataSmooth(j) = PT.UseDataSmooth(j + 1)
					PT.UseDutyCycle(j) = PT.UseDutyCycle(j + 1)
					PT.UsePwrRamp(j) = PT.UsePwrRamp(j + 1)
					PT.Voltage(j) = PT.Voltage(j + 1)
					PT.RecSamples(j) = PT.RecSamples(j + 1)
					PT.FullSSPModel(j) = PT.FullSSPModel(j + 1)
					PT.MTSigCol(j) = PT.MTSigCol(j + 1)
					PT.MinMaxAmpsLimit(j) = PT.MinMaxAmpsLimit(j + 1)
					PT.MinAmpsPeriod(j) = PT.MinAmpsPeriod(j + 1)
					PT.CheckMinMaxCurrentReading(j) = PT.CheckMinMaxCurrentReading(j + 1)
					PT.ZMinFreq(j) = PT.ZMinFreq(j + 1)
					PT.MTSpac(j) = PT.MTSpac(j + 1)
					PT.SSPVoltage(j) = PT.SSPVoltage(j + 1)
					PT.MTRecLength(j) = PT.MTRecLength(j + 1)
					PT.SSPInitialRate(j) = PT.SSPInitialRate(j + 1)
					PT2.SSPFinalRate(j) = PT2.SSPFinalRate(j + 1)
					PT2.SSPSpacingMult(j) = PT2.SSPSpacingMult(j + 1)
					PT2.SSPInitialRateUntil(j) = PT2.SSPInitialRateUntil(j + 1)
					PT2.NomF0(j) = PT2.NomF0(j + 1)
					PT2.Sd(j) = PT2.Sd(j + 1)
					PT2.Mms(j) = PT2.Mms(j + 1)
					PT.MTFLow(j) = PT.MTFLow(j + 1)
					PT.MTFHigh(j) = PT.MTFHigh(j + 1)
					PT2.MTHiResFLow(j) = PT2.MTHiResFLow(j + 1)
					PT2.MTHiResFHigh(j) = PT2.MTHiResFHigh(j + 1)
					PT.RemoteReportPeriod(j) = PT.RemoteReportPeriod(j + 1)
					PT.EmailNotifyPeriod(j) = PT.EmailNotifyPeriod(j + 1)
					PT.EmailOnFailure(j) = PT.EmailOnFailure(j + 1)
					PT.PercentOverCurrentAdjust(j) = PT.PercentOverCurrentAdjust(j + 1)
					PT.MTCF(j) = PT.MTCF(j + 1)
					PT2.PilotToneFreq(j) = PT2.PilotToneFreq(j + 1)
					PT2.PilotTonePeriod(j) = PT2.PilotTonePeriod(j + 1)
					PT2.PilotToneVoltage(j) = PT2.PilotToneVoltage(j + 1)
					PT2.UseSignalList(j) = PT2.UseSignalList(j + 1)
					' The signal list is copied only when the shifted block uses one, from index 0
					' through NumSignalsInList inclusive.
					If PT2.UseSignalList(j) = True Then
						PT2.NumSignalsInList(j) = PT2.NumSignalsInList(j + 1)
						For i = 0 To PT2.NumSignalsInList(j + 1)
							SignalListArray(j, i) = SignalListArray(j + 1, i)
						Next i
					End If
				Next j

				PT.TotBlocks -= 1
				' After the For loop, j holds Items.Count - 1, so this removes the entry before
				' the last. The list is then cleared and refilled from the shifted BlockName
				' array, so the combo box ends with TotBlocks entries in the new order.
				cmbBlockName.Items.RemoveAt(j - 1)
				cmbBlockName.Items.Clear()
				For i = 0 To PT.TotBlocks - 1
					cmbBlockName.Items.Add(PT.BlockName(i))
				Next i
				cmbBlockName.Refresh()
				' Only the write is done here, while the other two branches also read the setup
				' back.
				WriteTestSetupInfo()
				cmbBlockName.SelectedIndex = 0
				FillBlockFormValues(0)
				If frmPTMeter.IsHandleCreated Then
					frmPTMeter.Close()
					frmPTMeter.Show()
					BringToFront()
				End If
				SkipBlockName = False
				SkipCheck = False
				' The main form's status page and plot selector are refreshed so they show the
				' renumbered blocks.
				PTMainForm.UpdateStatusPage()
				UpDatecmbPTPlotControl()
				Me.Text = "LifeTest Block Setup"
			End If
		End If
	End Sub

End Class
