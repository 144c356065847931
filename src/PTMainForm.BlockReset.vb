' Handles the power-test form's graph X-range boxes, its block reset button and its error-log
' button. The two range handlers set the graph's XMin to XMax minus the range text, save the graph
' settings and replot. They skip all of this while ChangingXUnits, ReadingSettings or
' RefreshPTGraph is set. The reset button checks whether any channel is running and validates the
' selection. It asks for confirmation, stores the target in the shared ResetBlock field (100 for
' all blocks, otherwise a block number) and calls ResetBlockNow. ResetBlockNow clears each
' matching channel's timing, signal, pilot-tone, SSP and sensor state, deletes its files, saves
' fresh ones, replots and returns ResetBlock to -99.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Partial Friend Class PTMainForm
	Inherits System.Windows.Forms.Form


	Private Sub PTPlotRange_TextChanged1(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PTPlotRange.TextChanged
		Try
			' RefreshPTGraph is set before PlotData, so any further TextChanged event raised while
			' it stays set returns here without writing settings.
			If ChangingXUnits Or ReadingSettings Or RefreshPTGraph Then Exit Sub
			GSU.XMax(GN, 0) = VB.Val(PTPlotXMax.Text)
			' Example: XMax "100" and range "20" give XMin 80. Val yields 0 for empty or
			' non-numeric text, so an empty range makes XMin equal XMax.
			GSU.XMin(GN, 0) = GSU.XMax(GN, 0) - VB.Val(PTPlotRange.Text)
			WriteGraphSettings(0)
			RefreshPTGraph = True
			PlotData(GN, 0, 99, False)
		Catch
			LogError("Error PTPlotRange_TextChanged  Error = " & ErrorToString(), True, 0, 0)
		End Try
	End Sub

	Private Sub PTPlotXMax_TextChanged_1(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PTPlotXMax.TextChanged
		Try
			If ChangingXUnits Or ReadingSettings Or RefreshPTGraph Then Exit Sub
			' Same computation as the range handler, so editing either box leaves the graph in the
			' same state.
			GSU.XMax(GN, 0) = VB.Val(PTPlotXMax.Text)
			GSU.XMin(GN, 0) = GSU.XMax(GN, 0) - VB.Val(PTPlotRange.Text)
			WriteGraphSettings(0)
			RefreshPTGraph = True
			PlotData(GN, 0, 99, False)
		Catch
			LogError("Error PTPlotXMax_TextChanged  Error = " & ErrorToString(), True, 0, 0)
		End Try
	End Sub


	Private Sub _cmdPTBlockControl_1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _cmdPTBlockControl_1.Click
		Dim i, TestRunning As Short
		' check to see whether any blocks are running
		Dim ON_Renamed As Boolean = False
		Dim Running As Boolean = False

		Try
			For i = 0 To maxchannels - 1
				If cmbMainBlockSelector.Text.Contains(Trim(PT.BlockName(PT.Block(i)))) And (PT.ChStatus(i) = PTStatus.Finished Or PT.ChStatus(i) = PTStatus.BlockPause) Then
				End If
			Next i
			' A channel counts as running if it is InProgress or DutyOff; one such channel is
			' enough.
			For i = 0 To maxchannels - 1
				If PT.ChStatus(i) = PTStatus.InProgress Or PT.ChStatus(i) = PTStatus.DutyOff Then
					Running = True
				End If
			Next i
			' When the run button reads "Run LifeTest", the test is stopped through PTSetStatus
			' and Running is cleared, so the running checks below no longer block the reset.
			If Running And Run_PowerTest.Text = "Run LifeTest" Then
				Running = False
				Call PTSetStatus("Stop Power Test") 'stop test
			End If
			If Running And cmbMainBlockSelector.Text = "All" Then
				MsgBox("The system must be stopped before ALL blocks can be reset")
				Exit Sub
			End If
			If Running And _cmdPTBlockControl_0.Text = "Pause" And Not ON_Renamed Then
				MsgBox("First Pause the selected block before resetting")
				Exit Sub
			End If
			' An empty selection re-enables the buttons and selector and returns without resetting
			' anything.
			If cmbMainBlockSelector.Text = "" Then
				MsgBox("Select the block you want to reset or pause")
				_cmdPTBlockControl_0.Enabled = True
				_cmdPTBlockControl_1.Enabled = True
				cmbMainBlockSelector.Enabled = True
				Exit Sub
			Else
				If cmbMainBlockSelector.Text = "All" Then
					' MsgBox returns a MsgBoxResult, which is held in a Short and compared with
					' MsgBoxResult.No below.
					TestRunning = MsgBox("This action will reset ALL blocks (all data collected to this point will be lost!!!!)  Are you sure you want to do this? (to reset a single block select it from the drop down)", MsgBoxStyle.YesNo)
					_cmdPTBlockControl_0.Enabled = True
					_cmdPTBlockControl_1.Enabled = True
					cmbMainBlockSelector.Enabled = True
					If TestRunning = MsgBoxResult.No Then Exit Sub
					' 100 is the value ResetBlockNow treats as every block. It also makes
					' ResetBlockNow call PTSetStatus("Run LifeTest") when it finishes.
					ResetBlock = 100
					ResetBlockNow()
				Else
					TestRunning = MsgBox("Are you sure you want to reset block " & cmbMainBlockSelector.Text & "?  All data in the block will be lost!!", MsgBoxStyle.YesNo)
					_cmdPTBlockControl_0.Enabled = True
					_cmdPTBlockControl_1.Enabled = True
					cmbMainBlockSelector.Enabled = True
					If TestRunning = MsgBoxResult.No Then Exit Sub
					' The selector index is shifted down by one to get the block number, e.g.
					' index 1 gives block 0 and index 3 gives block 2.
					ResetBlock = cmbMainBlockSelector.SelectedIndex - 1
					ResetBlockNow()
				End If
			End If
		Catch
			Text = "cmbPTBlockError " & ErrorToString() & KTString
			LogError("Error reading cmdPTBlockControl  Error = " & ErrorToString(), True, i + 1, PT.Block(i))
		End Try
	End Sub

	Sub ResetBlockNow()
		Dim FN As String
		Dim u, MaxSSPCordNum, k, c As Short
		Dim NPoints As Long
		Dim Response As MsgBoxResult
		Dim z As Short
		Dim cc As Long
		Dim PlotCleared, VDataCleared As Boolean
		Try
			For k = 0 To maxchannels - 1
				' Channels whose block equals maxchannels are skipped. Any other channel is reset
				' when its block matches ResetBlock or ResetBlock is 100.
				If PT.Block(k) = maxchannels Then
				Else
					If PT.Block(k) = ResetBlock Or ResetBlock = 100 Then
						' initialize signal playback settings
						PlayThisSignalFromList(k) = 0
						CurrentWaveFilePlayPosition(k) = 0
						' A channel in a fail state restarts only if the user answers Yes. No
						' skips every remaining reset step for that channel through Continue For.
						If PT.ChStatus(k) = PTStatus.Fail_open Then
							Response = MsgBox("Channel " & Str(k + 1 + BaseChannel) & " status is Fail/Open.  Do you want to restart?", MsgBoxStyle.YesNo)
							If Response = MsgBoxResult.Yes Then
								PT.ChStatus(k) = PTStatus.NewBlockWaitingToStart
							Else
								Continue For
							End If
						ElseIf PT.ChStatus(k) = PTStatus.Fail_amp Then
							Response = MsgBox("Channel " & Str(k + 1 + BaseChannel) & " was stopped due to an amp problem.  Do you want to restart?", MsgBoxStyle.YesNo)
							If Response = MsgBoxResult.Yes Then
								PT.ChStatus(k) = PTStatus.NewBlockWaitingToStart
							Else
								Continue For
							End If
						ElseIf PT.ChStatus(k) = PTStatus.Fail_short Then
							Response = MsgBox("Channel " & Str(k + 1 + BaseChannel) & " status is Fail/Short.  Do you want to restart?", MsgBoxStyle.YesNo)
							If Response = MsgBoxResult.Yes Then
								PT.ChStatus(k) = PTStatus.NewBlockWaitingToStart
							Else
								Continue For
							End If
						ElseIf PT.ChStatus(k) = PTStatus.Fail_amp Then
							Response = MsgBox("Channel " & Str(k + 1 + BaseChannel) & " was stopped due to an amp problem.  Do you want to restart?", MsgBoxStyle.YesNo)
							If Response = MsgBoxResult.Yes Then
								PT.ChStatus(k) = PTStatus.NewBlockWaitingToStart
							Else
								Continue For
							End If
						Else
							PT.ChStatus(k) = PTStatus.NewBlockWaitingToStart 'i want to restart with the blocks readjusting currents
						End If
						' The second assignment wins, so the block is left as Blockpaused and the
						' control button reads "Start".
						PT.BlockStatus(PT.Block(k)) = PTBlockStatus.NewBlock
						PT.BlockStatus(PT.Block(k)) = PTBlockStatus.Blockpaused
						_cmdPTBlockControl_0.Text = "Start"
						' Zero the channel's time, pause and write counters so the restarted test
						' begins at time zero.
						PT.TimerPointNum(k) = 0
						PT.BlockMaxTimerPoint(PT.Block(k)) = 0
						PT.TestLastTime(k) = 0
						PT.TotPauseTime(k) = 0
						PT.TestStartTime(k) = 0
						PT.StartYear(k) = Today.Year
						PT.NextWriteAddress(PT.Block(k)) = 0
						PT.NextAvgTime(k) = 0
						PT.LastDataRedTime(k) = 0
						PT.SSPLastDataRedTime(k) = 0
						PT.THSensorPntNum(k) = 0
						Call RedimAndZeroTHSensorArrays(k)
						LastTimePoint(k) = 1
						PT.HighCurrentLimit(k) = PT.BlkHighCurrentLimit(PT.Block(k))
						PT.LowCurrentLimit(k) = PT.BlkLowCurrentLimit(PT.Block(k))
						PT.NextCurrentLimitAdustTime(k) = PT.CurrentAdjustMins(PT.Block(k))
						CurrentWaveFilePlayPosition(k) = 0
						' The capture buffer for the channel's device is disposed and rebuilt,
						' sized at 4 bytes per RecSamples plus 8000. For example, 1000 samples
						' gives 12000 bytes.
						If Not ADev.CapBuf(ADev.CapDeviceForChannel(SCChan(k))) Is Nothing Then ADev.CapBuf(ADev.CapDeviceForChannel(SCChan(k))).Dispose()
						ADev.CapBufdesc(ADev.CapDeviceForChannel(SCChan(k))).BufferBytes = 4 * PT.RecSamples(PT.Block(k)) + 8000
						ADev.CapBuf(ADev.CapDeviceForChannel(SCChan(k))) = New Microsoft.DirectX.DirectSound.CaptureBuffer(ADev.CapBufdesc(ADev.CapDeviceForChannel(SCChan(k))), ADev.CapDevice(ADev.CapDeviceForChannel(SCChan(k))))
						' u is the even channel of the pair. For k = 5, u = 4, and since Str pads
						' positive numbers with a space the list file is "Ch 5_ 6.wav".
						If k Mod 2 = 0 Then
							u = k
						Else
							u = k - 1
						End If
						If PT2.UseSignalList(PT.Block(k)) Then
							PlayThisSignalFromList(k) = 0
							FN = DataStoreRoot & "\PTest Signals\" & "Ch" & Str(u + 1) & "_" & Str(u + 2) & ".wav"
						Else
							'  only one wave file per block
							FN = PT.SignalName(PT.Block(k))
						End If
						If SSPMeasuringChannel = k Then SSPMeasuringChannel = -99 'stop SSP measurement now
						' Whatever channel was measuring, SSP measurement is stopped for any
						' reset.
						SSPMeasuringChannel = -99 'stop SSP measurement now for now due to confusion
						SetWaveToPlay(FN, k)
						' Channels are grouped in pairs per output device, e.g. k = 5 sets levels
						' for device 2.
						Call SetDeviceOutputLevels(Math.Floor(k / 2))
						PlaySSPSignal(k) = False

						' The channel's log file is named from the trimmed block name and the
						' zero-based channel number.
						If My.Computer.FileSystem.FileExists(DataStoreRoot & "\PT Logfiles\" & Trim(PT.BlockName(PT.Block(k))) & "_" & k.ToString & ".log") Then
							My.Computer.FileSystem.DeleteFile(DataStoreRoot & "\PT Logfiles\" & Trim(PT.BlockName(PT.Block(k))) & "_" & k.ToString & ".log")
						End If
						' Both pilot-tone layers are zeroed up to MaxPilotToneImpPtNumAllChannels.
						' Layer 0 is then filled with -1000 across the array's full third
						' dimension.
						For cc = 0 To MaxPilotToneImpPtNumAllChannels() - 1
							PToneImp(k, 1, cc) = 0
							PToneImp(k, 0, cc) = 0
						Next

						PT2.PilotToneNextMeasTimeInMinutes(k) = 0
						PT2.PilotTonePtNum(k) = 0
						PT2.PilotToneNextMeasTimeInMinutes(k) = 0
						For cc = 0 To UBound(PToneImp, 3)
							PToneImp(k, 0, cc) = -1000
						Next cc
						If My.Computer.FileSystem.FileExists(DataStoreRoot & "\SSP Data\" & Trim(PT.BlockName(PT.Block(k))) & "-PToneImp.bin") Then
							My.Computer.FileSystem.DeleteFile(DataStoreRoot & "\SSP Data\" & Trim(PT.BlockName(PT.Block(k))) & "-PToneImp.bin")
						End If
						PT.MaxBlockSSPMeasNum(PT.Block(k)) = 0

						' zero SSP array
						For MaxSSPCordNum = 0 To UBound(PT.SSPs, 2) ' assumed not in use and can now be used for AvgZ array
							' Points 0 through the current SSPPntNumber are zeroed for every
							' second-dimension entry before the count is reset to 0.
							For NPoints = 0 To PT.SSPPntNumber(k)
								PT.SSPs(k, MaxSSPCordNum, NPoints) = 0 'because of delayed assembly of sspArray incrementing since now centered on pass, this is not redimed here yet and is not being incremented here.
							Next NPoints
						Next MaxSSPCordNum
						PT.SSPPntNumber(k) = 0
						PT.SSPs(k, 0, PT.SSPPntNumber(k)) = 0
						PT.NextSSPMeasTime(k) = 0
						PT.StartDate(k) = ""
						Call ClearSSPArrayChannel(k)
						ClearThSensorData((k))
						SaveTHSensorDataToFile(True)
						If SSPTable.IsHandleCreated Then
							SSPTable.Button1.PerformClick()
						End If
						If PTBlock.IsHandleCreated Then
							PTBlock.Close()
						End If
						PT.Voltage(k) = PT.BlkVoltage(PT.Block(k)) '  added this to reset voltages
						' With "All" selected, the plot arrays are reallocated once per call,
						' guarded by PlotCleared. VData is reallocated only when the block logs
						' voltage.
						If cmbMainBlockSelector.Text = "All" Then
							If Not PlotCleared Then
								ReDim XData(2, maxchannels - 1, 2)
								ReDim YData(2, maxchannels - 1, 2)
								PlotCleared = True
							End If
							If PT.LogVoltage(PT.Block(k)) Then
								If Not VDataCleared Then
									ReDim VData(maxchannels - 1, 2)
									VDataCleared = True
								End If
								VData(k, 1) = -9999
							End If
							PT.MaxPTDataPoint = 0
						End If
						' -9999 is written to index 1 of each reset channel's X and Y series.
						XData(0, k, 1) = -9999
						For c = 0 To 1
							YData(c, k, 1) = -9999
						Next c
						_cmdPTBlockControl_0.Text = "Start"
					End If
				End If
			Next k
			' SSP arrays are redimensioned after every channel is cleared, and each reset
			' channel's SSPs are saved in the loop below.
			ReDimSSPArrays()
			SaveTHSensorDataToFile(True) ' ensure average sensor values saved each time.
			WriteTestSetupInfo()
			For k = 0 To maxchannels - 1
				If PT.Block(k) = maxchannels Then
				Else
					If PT.Block(k) = ResetBlock Or ResetBlock = 100 Then Call SaveSSPsToFile(k)
				End If
			Next k
			' Setting RefreshPTGraph before PlotData makes the range-box handlers ignore text
			' changes during the replot.
			RefreshPTGraph = True
			PlotData(0, 0, 99, True)
			If PTBlock.IsHandleCreated Then PTBlock.cmdEditBlock.Enabled = True
			For z = 0 To maxchannels - 1
				If frmPTMeter.IsHandleCreated = True Then
					frmPTMeter.RefreshStatus(z)
				End If
			Next z
		Catch
			LogError("Error ResetBlockNow  Error = " & ErrorToString(), True, 0, 0)
			' On error ResetBlock becomes -99, so the check below does not restart the test.
			ResetBlock = -99
		End Try
		' After a successful reset of all blocks, the test status is set back to "Run LifeTest".
		' ResetBlock then returns to -99 in every case.
		If ResetBlock = 100 Then Call PTSetStatus("Run LifeTest")
		ResetBlock = -99
	End Sub


	Private Sub ErrBtn_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ErrBtn.Click
		' An empty log file is created first if none exists, so Notepad opens an existing file.
		' The button is hidden once the log is shown.
		If Not My.Computer.FileSystem.FileExists(DataStoreRoot & "\Err Log.txt") Then
			FileOpen(11, DataStoreRoot & "\Err Log.txt", OpenMode.Output)
			FileClose(11)
		End If
		Process.Start("notepad.exe", DataStoreRoot & "\Err Log.txt")
		ErrBtn.Visible = False
	End Sub

	Private Sub PauseChannel(ByVal ch As Short)
	End Sub

	Private Sub ResumeChannel(ByVal ch As Short)
	End Sub
End Class
