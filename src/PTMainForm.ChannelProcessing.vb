' Measures recorded audio for each test channel and turns each recording into a peak amplitude and
' an RMS value that CalcI consumes. Channels come in pairs per device: channel CurDev*2 reads
' TimeArrayRealLeft and CurDev*2+1 reads TimeArrayRealRight. For a tone burst, only a window of
' TBBurstSamples centred on the loudest sample is used; otherwise the whole recording is used.
' ProcessChannel and ProcessChannelCurrentMonitorAllChannels go further: they update the meter and
' log, apply power ramp and duty cycle, and trigger sensor reads. They then advance the channel's
' TimerPointNum unless ResetChannel names that channel. The load call must run before any buffer
' is read, and the flags CheckingAgain, ResetChannel and SkipLastPointForThisChannel are shared
' across calls.
Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.Compatibility
Imports Exocortex.DSP
Partial Friend Class PTMainForm
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Channel being re-measured; when it equals a device's right channel while CheckingAgain is
	''' set, ProcessChannelsOnCurDev leaves that device's left channel untouched.
	''' </summary>
	Dim RecheckChannel As Short
	
	''' <summary>
	''' Returns 0 on success; looptimer1 is ByRef so the caller receives the Timer value, in seconds
	''' since midnight, taken just before the buffers are loaded.
	''' </summary>
	Private Function ProcessChannelsOnCurDev(ByVal CurDev As Short, ByRef looptimer1 As Double) As Short
		Dim channel As UShort
		
		Dim CurSample As Integer
		Dim i As Integer
		Dim SinSamp As Integer
		Dim ChipSamp As Integer
		
		Try
			Dim maxSamp As Integer
			Dim CurSampC As UShort
			
			'measure both channels
			looptimer1 = Microsoft.VisualBasic.DateAndTime.Timer
			' The loops below read TimeArrayRealLeft and TimeArrayRealRight directly, so this load
			' has to come first.
			LoadFFTArrayFromStereoRecBuffer(CurDev)
			
			Dim MaxAmp As UShort
			Dim ACrms As Single
			
			' During a recheck of channel 2*CurDev+1 only the right channel is measured again, so
			' the left channel's previous result stands.
			If Not (CheckingAgain And RecheckChannel = (CurDev * 2 + 1)) Then
				ACrms = 0
				MaxAmp = 0
				If PT.ChStatus((CurDev * 2)) = PTStatus.InProgress Then
					If SignalIsToneBurst(PT.Block((CurDev * 2))) Then
						
						Dim CMTB((PT.TBBurstSamples(PT.Block(CurDev * 2)) - 1)) As Short
						Dim MaxAmpDiffArrayTB((PT.TBBurstSamples(PT.Block(CurDev * 2)) - 1)) As Exocortex.DSP.Complex
						channel = (CurDev * 2)
						ACrms = 0
						MaxAmp = 0
						' First pass: finds the index of the largest absolute sample, which
						' centres the burst window. Abs of an Integer above 65535 cannot fit
						' UShort and throws into the Catch.
						For i = 0 To (PT.RecSamples(PT.Block(CurDev * 2)) - 1)
							CurSample = TimeArrayRealLeft(i)
							CurSampC = Math.Abs(CurSample)
							
							If CurSampC > MaxAmp Then
								MaxAmp = CurSampC
								MaxSamp = i
							End If
						Next 
						For i = 0 To (PT.TBBurstSamples(PT.Block(CurDev * 2)) - 1)
							' The window starts half a burst before the peak. With RecSamples
							' 1000, TBBurstSamples 100 and MaxSamp 20, i=0 gives SinSamp -30,
							' which wraps to 970. With MaxSamp 990, i=99 gives 1039, which wraps
							' to 39. For odd burst lengths the half is fractional and the Integer
							' assignment rounds.
							SinSamp = MaxSamp - PT.TBBurstSamples(PT.Block(CurDev * 2)) / 2 + i
							If SinSamp > (PT.RecSamples(PT.Block(CurDev * 2)) - 1) Then
								ChipSamp = SinSamp Mod (PT.RecSamples(PT.Block(CurDev * 2)))
							ElseIf SinSamp < 0 Then 
								ChipSamp = PT.RecSamples(PT.Block(CurDev * 2)) + SinSamp
							Else
								ChipSamp = SinSamp
							End If
							MaxAmpDiffArrayTB(i).Re = TimeArrayRealLeft(ChipSamp)
							CMTB(i) = MaxAmpDiffArrayTB(i).Re
							' Sum of squares over the window only; dividing by the window length
							' and taking the square root gives RMS, e.g. samples 3 and -4 give
							' sqrt(25/2), about 3.54.
							ACrms = ACrms + MaxAmpDiffArrayTB(i).Re ^ 2
							CurSampC = Math.Abs(CurSample)
							If CurSampC > MaxAmp Then
								MaxAmp = CurSampC
							End If
						Next 
						ACrms = (ACrms / PT.TBBurstSamples(PT.Block(CurDev * 2))) ^ 0.5
						CalcI(MaxAmpDiffArrayTB, channel, ACrms, MaxAmp)
					Else
						
						' Non-burst path: every recorded sample goes into the array, and RMS and
						' peak cover the full recording.
						Dim MaxAmpDiffArray((PT.RecSamples(PT.Block(CurDev * 2)) - 1)) As Exocortex.DSP.Complex
						Dim CMTB2(PT.RecSamples(PT.Block(CurDev * 2)) - 1) As Short
						channel = (CurDev * 2)
						ACrms = 0
						MaxAmp = 0
						For i = 0 To (PT.RecSamples(PT.Block(CurDev * 2)) - 1)
							MaxAmpDiffArray(i).Re = TimeArrayRealLeft(i)
							CMTB2(i) = MaxAmpDiffArray(i).Re
							CurSample = MaxAmpDiffArray(i).Re
							ACrms = ACrms + MaxAmpDiffArray(i).Re ^ 2
							CurSampC = Math.Abs(CurSample)
							If CurSampC > MaxAmp Then
								MaxAmp = CurSampC
							End If
						Next 
						ACrms = (ACrms / PT.RecSamples(PT.Block(CurDev * 2))) ^ 0.5
						CalcI(MaxAmpDiffArray, channel, ACrms, MaxAmp)
						
					End If
				End If
			End If
			
			' The right channel is not gated by CheckingAgain, so it is measured whenever it is in
			' progress.
			If PT.ChStatus(2 * CurDev + 1) = PTStatus.InProgress Then
				If SignalIsToneBurst(PT.Block(CurDev * 2 + 1)) Then
					
					Dim CMTB3((PT.TBBurstSamples(PT.Block(CurDev * 2 + 1)) - 1)) As Short
					Dim MaxAmpDiffArrayTB((PT.TBBurstSamples(PT.Block(CurDev * 2 + 1)) - 1)) As Exocortex.DSP.Complex
					channel = (CurDev * 2 + 1)
					ACrms = 0
					MaxAmp = 0
					For i = 0 To (PT.RecSamples(PT.Block(CurDev * 2 + 1)) - 1)
						CurSample = TimeArrayRealRight(i)
						
						CurSampC = Math.Abs(CurSample)
						If CurSampC > MaxAmp Then
							MaxAmp = CurSampC
							MaxSamp = i
						End If
					Next 
					For i = 0 To (PT.TBBurstSamples(PT.Block(CurDev * 2 + 1)) - 1)
						SinSamp = MaxSamp - PT.TBBurstSamples(PT.Block(CurDev * 2 + 1)) / 2 + i
						If SinSamp > (PT.RecSamples(PT.Block(CurDev * 2 + 1)) - 1) Then
							ChipSamp = SinSamp Mod (PT.RecSamples(PT.Block(CurDev * 2 + 1)))
						ElseIf SinSamp < 0 Then 
							ChipSamp = PT.RecSamples(PT.Block(CurDev * 2 + 1)) + SinSamp
						Else
							ChipSamp = SinSamp
						End If
						MaxAmpDiffArrayTB(i).Re = TimeArrayRealRight(ChipSamp)
						CMTB3(i) = MaxAmpDiffArrayTB(i).Re
						ACrms = ACrms + MaxAmpDiffArrayTB(i).Re ^ 2
						CurSampC = Math.Abs(CurSample)
						If CurSampC > MaxAmp Then
							MaxAmp = CurSampC
						End If
					Next 
					
					ACrms = (ACrms / PT.TBBurstSamples(PT.Block(CurDev * 2 + 1))) ^ 0.5
					CalcI(MaxAmpDiffArrayTB, channel, ACrms, MaxAmp)
				Else
					
					Dim MaxAmpDiffArray((PT.RecSamples(PT.Block(CurDev * 2 + 1)) - 1)) As Exocortex.DSP.Complex
					Dim CMTB4(PT.RecSamples(PT.Block(CurDev * 2 + 1)) - 1) As Short
					channel = (CurDev * 2 + 1)
					ACrms = 0
					MaxAmp = 0
					For i = 0 To (PT.RecSamples(PT.Block(CurDev * 2 + 1)) - 1)
						MaxAmpDiffArray(i).Re = TimeArrayRealRight(i)
						MaxAmpDiffArray(i).Im = 0
						CMTB4(i) = MaxAmpDiffArray(i).Re
						CurSample = MaxAmpDiffArray(i).Re
						ACrms = ACrms + MaxAmpDiffArray(i).Re ^ 2
						CurSampC = Math.Abs(CurSample)
						If CurSampC > MaxAmp Then
							MaxAmp = CurSampC
						End If
					Next 
					ACrms = (ACrms / PT.RecSamples(PT.Block(CurDev * 2 + 1))) ^ 0.5
					CalcI(MaxAmpDiffArray, channel, ACrms, MaxAmp)
				End If
			End If
			ProcessChannelsOnCurDev = 0
		Catch 
			' channel holds the last channel assigned in the Try, or 0 if the failure came before
			' any assignment, so the logged channel can be the left one.
			LogError("Error ProcessChannelsOnCurDev Error = " & ErrorToString, True, channel + 1, PT.Block(channel))
		End Try
	End Function
	
	
	''' <summary>
	''' chn is ByRef and is passed on to CalcI, the log and the meter. Measures one channel and then
	''' runs the per-point bookkeeping.
	''' </summary>
	Private Function ProcessChannelCurrentMonitorAllChannels(ByRef chn As Short) As Short
		Dim CurSample As Integer
		Dim MaxSamp As Integer
		Dim MaxAmp As UShort
		Dim ACrms As Single
		Dim i As Integer
		Dim SinSamp As Integer
		Dim ChipSamp As Integer
		Dim cmonoAcRMS As Single
		Dim CurSampC As UShort
		
		Try
			'measure
			LoadFFTArrayFromStereoRecBuf(chn, False, 0)
			
			MaxAmp = 0
			' Same peak-centred window as ProcessChannelsOnCurDev, but the buffer side depends on
			' CMonOnly and the channel's parity.
			If SignalIsToneBurst(PT.Block(chn)) Then
				
				Dim CMTB4((PT.TBBurstSamples(PT.Block(chn)) - 1)) As Short
				Dim MaxAmpDiffArrayTB((PT.TBBurstSamples(PT.Block(chn)) - 1)) As Exocortex.DSP.Complex
				' In current-monitor-only mode odd channels read the right buffer, as below.
				Dim TBSamples() As Single = If(CMonOnly And chn Mod 2 = 1, TimeArrayRealRight, TimeArrayRealLeft)
				chn = chn
				
				ACrms = 0
				MaxAmp = 0
				For i = 0 To (PT.RecSamples(PT.Block(chn)) - 1)
					CurSample = TBSamples(i)
					CurSampC = Math.Abs(CurSample)
					If CurSampC > MaxAmp Then
						MaxAmp = CurSampC
						MaxSamp = i
					End If
				Next 
				For i = 0 To (PT.TBBurstSamples(PT.Block(chn)) - 1)
					SinSamp = MaxSamp - PT.TBBurstSamples(PT.Block(chn)) / 2 + i
					If SinSamp > (PT.RecSamples(PT.Block(chn)) - 1) Then
						ChipSamp = SinSamp Mod (PT.RecSamples(PT.Block(chn)))
					ElseIf SinSamp < 0 Then 
						ChipSamp = PT.RecSamples(PT.Block(chn)) + SinSamp
					Else
						ChipSamp = SinSamp
					End If
					MaxAmpDiffArrayTB(i).Re = TBSamples(ChipSamp)
					CMTB4(i) = MaxAmpDiffArrayTB(i).Re
					ACrms = ACrms + MaxAmpDiffArrayTB(i).Re ^ 2
					
					CurSampC = Math.Abs(CurSample)
					If CurSampC > MaxAmp Then
						MaxAmp = CurSampC
					End If
				Next 
				ACrms = (ACrms / PT.TBBurstSamples(PT.Block(chn))) ^ 0.5
				CalcI(MaxAmpDiffArrayTB, chn, ACrms, MaxAmp)
			Else
				
				Dim MaxAmpDiffArray((PT.RecSamples(PT.Block(chn)) - 1)) As Exocortex.DSP.Complex
				Dim CMTB(PT.RecSamples(PT.Block(chn)) - 1) As Short
				chn = chn
				
				ACrms = 0
				MaxAmp = 0
				For i = 0 To (PT.RecSamples(PT.Block(chn)) - 1)
					' In current-monitor-only mode, odd channels read the right buffer, in the
					' tone-burst path too.
					If CMonOnly And chn Mod 2 = 1 Then
						MaxAmpDiffArray(i).Re = TimeArrayRealRight(i)
					Else
						MaxAmpDiffArray(i).Re = TimeArrayRealLeft(i)
					End If
					
					CMTB(i) = MaxAmpDiffArray(i).Re
					CurSample = MaxAmpDiffArray(i).Re
					ACrms = ACrms + MaxAmpDiffArray(i).Re ^ 2
					CurSampC = Math.Abs(CurSample)
					If CurSampC > MaxAmp Then
						MaxAmp = CurSampC
					End If
				Next 
				
				ACrms = (ACrms / PT.RecSamples(PT.Block(chn))) ^ 0.5
				cmonoAcRMS = ACrms
				CalcI(MaxAmpDiffArray, chn, ACrms, MaxAmp)
				' Only the non-burst path returns early on a recheck; a tone-burst measurement
				' goes on to log, meter and advance.
				If CheckingAgain Then Exit Function
			End If
			' Here the log is written before the timer point moves, and it is written even when
			' the point is not advanced later.
			WritePTLogFile(chn)
			' The meter receives the Y value stored at the channel's current timer point together
			' with the peak and RMS just measured.
			SetPTMeter(chn, MaxAmp, ACrms, YData(0, chn, PT.TimerPointNum(chn)))
			ProcessChannelCurrentMonitorAllChannels = 0
			
			' Power ramp runs once the X value at the current point, compared with
			' NextPowerLevelChangeInMinutes, has passed the next change.
			If PT.UsePwrRamp(PT.Block(chn)) And XData(0, chn, PT.TimerPointNum(chn)) > PT.NextPowerLevelChangeInMinutes(chn) Then PowerRamp(chn)
			If PT.UseDutyCycle(PT.Block(chn)) Then DutyOnOrOff(chn)
			' Outside debug mode, a missing USB device or a sound card failure ends the call here,
			' so sensors are not read and TimerPointNum does not advance.
			If PTDBug = False And (NoUSB Or SoundCardFailure) Then Exit Function
			
			'moved to datalog
			If VandI Then
				' Only the highest active channel triggers the sensor read, so it happens once per
				' pass. The relay is then set back to the lowest active channel before the loop
				' recording restarts.
				If ChnIsHighestActivechn(chn) And (UpDateSensorsNow Or PT.TempPeriodElapsed) Then
					ReadTHSensors()
					Debug.Print("Read Sensors")
					SetRelayForLowestActiveChannel()
					Play_Rec.StartPTLoopRec()
				End If
			End If
			ReMeas = False
			If PT.UseDataSmooth(PT.Block(chn)) Then DataReduce(chn)
			' When ResetChannel names this channel the point is not advanced, so the next
			' measurement overwrites the same timer point. ResetChannel is cleared to -99
			' afterwards.
			If PT.ChStatus(chn) = PTStatus.InProgress Then
				' move to next timer point
				If ResetChannel <> chn Then
					If PT.ChStatus(chn) = PTStatus.DutyOff Then Exit Function
					If chn = 1 Then chn = 1
					PT.TimerPointNum(chn) = PT.TimerPointNum(chn) + 1
				Else
					' last measurement was a tempsave...
					ResetChannel = -99
				End If
				
				' BlockMaxTimerPoint keeps the largest timer point reached by any channel using
				' this block.
				If PT.BlockMaxTimerPoint(PT.Block(chn)) < PT.TimerPointNum(chn) Then
					PT.BlockMaxTimerPoint(PT.Block(chn)) = PT.TimerPointNum(chn)
				End If
			End If
			
		Catch 
			LogError("Error ProcessChannel Error = " & ErrorToString, True, chn + 1, PT.Block(chn))
		End Try
	End Function
	
	
	''' <summary>
	''' Full measurement for one channel, always from the left buffer. Early exits jump to label
	''' 10000, which skips the final DoEvents.
	''' </summary>
	Private Function ProcessChannel(ByVal chn As Short) As Short
		Dim CurSample As Integer
		Dim MaxSamp As Integer
		Dim MaxAmp As UShort
		Dim ACrms As Single
		Dim i As Integer
		Dim SinSamp As Integer
		Dim ChipSamp As Integer
		Dim cmonoAcRMS As Single
		Dim CurSampC As UShort
		
		Try
			'measure
			LoadFFTArrayFromStereoRecBuf(chn, False, 0)
			
			' The buffer is loaded but nothing is measured when a reset or loop restart is pending
			' or USB is absent.
			If ResetMeas(chn) Or RestartLoop Then GoTo 10000
			If NoUSB Then GoTo 10000
			
			ACrms = 0
			MaxAmp = 0
			If SignalIsToneBurst(PT.Block(chn)) Then
				
				Dim CMTB6((PT.TBBurstSamples(PT.Block(chn)) - 1)) As Short
				Dim MaxAmpDiffArrayTB((PT.TBBurstSamples(PT.Block(chn)) - 1)) As Exocortex.DSP.Complex
				chn = chn
				
				ACrms = 0
				MaxAmp = 0
				For i = 0 To (PT.RecSamples(PT.Block(chn)) - 1)
					CurSample = TimeArrayRealLeft(i)
					CurSampC = Math.Abs(CurSample)
					If CurSampC > MaxAmp Then
						MaxAmp = CurSampC
						MaxSamp = i
					End If
				Next 
				For i = 0 To (PT.TBBurstSamples(PT.Block(chn)) - 1)
					SinSamp = MaxSamp - PT.TBBurstSamples(PT.Block(chn)) / 2 + i
					If SinSamp > (PT.RecSamples(PT.Block(chn)) - 1) Then
						ChipSamp = SinSamp Mod (PT.RecSamples(PT.Block(chn)))
					ElseIf SinSamp < 0 Then 
						ChipSamp = PT.RecSamples(PT.Block(chn)) + SinSamp
					Else
						ChipSamp = SinSamp
					End If
					MaxAmpDiffArrayTB(i).Re = TimeArrayRealLeft(ChipSamp)
					CMTB6(i) = MaxAmpDiffArrayTB(i).Re
					ACrms = ACrms + MaxAmpDiffArrayTB(i).Re ^ 2
					
					CurSampC = Math.Abs(CurSample)
					If CurSampC > MaxAmp Then
						MaxAmp = CurSampC
					End If
				Next 
				ACrms = (ACrms / PT.TBBurstSamples(PT.Block(chn))) ^ 0.5
				CalcI(MaxAmpDiffArrayTB, chn, ACrms, MaxAmp)
			Else
				
				Dim MaxAmpDiffArray((PT.RecSamples(PT.Block(chn)) - 1)) As Exocortex.DSP.Complex
				Dim CMTB7(PT.RecSamples(PT.Block(chn)) - 1) As Short
				chn = chn
				
				ACrms = 0
				MaxAmp = 0
				For i = 0 To (PT.RecSamples(PT.Block(chn)) - 1)
					MaxAmpDiffArray(i).Re = TimeArrayRealLeft(i)
					CMTB7(i) = MaxAmpDiffArray(i).Re
					CurSample = MaxAmpDiffArray(i).Re
					ACrms = ACrms + MaxAmpDiffArray(i).Re ^ 2
					CurSampC = Math.Abs(CurSample)
					If CurSampC > MaxAmp Then
						MaxAmp = CurSampC
					End If
				Next 
				
				ACrms = (ACrms / PT.RecSamples(PT.Block(chn))) ^ 0.5
				cmonoAcRMS = ACrms
				' DoEvents lets queued UI events run before CalcI, so handlers can change shared
				' flags such as CheckingAgain before they are read on the next line.
				System.Windows.Forms.Application.DoEvents()
				CalcI(MaxAmpDiffArray, chn, ACrms, MaxAmp)
				If CheckingAgain Then Exit Function
			End If
			
			' Voltage is stored before the ratio check, which may start a recheck; CheckingAgain
			' then skips the meter and point update.
			PT.MeasVoltage(chn) = CalcV(chn)
			'Double check V Vi ratio
			If (Not SignalIsToneBurst(PT.Block(chn))) Then
				CorrectVoltageIfNecessary(chn)
				If CheckingAgain Then GoTo 10000
			End If
			SetPTMeter(chn, MaxAmp, ACrms, YData(0, chn, PT.TimerPointNum(chn)))
			ProcessChannel = 0
			
			If PT.UsePwrRamp(PT.Block(chn)) And XData(0, chn, PT.TimerPointNum(chn)) > PT.NextPowerLevelChangeInMinutes(chn) Then PowerRamp(chn)
			If PT.UseDutyCycle(PT.Block(chn)) Then DutyOnOrOff(chn)
			If PTDBug = False And (NoUSB Or SoundCardFailure) Then GoTo 10000
			' If time to read SSP....pause for that and save data
			If PT.UseSSPMon(PT.Block(chn)) = 1 And XData(0, chn, PT.TimerPointNum(chn)) > PT.NextSSPMeasTime(chn) Then
				If chn Mod 2 = 0 And PT.ChStatus(chn + 1) = PTStatus.InProgress Then
					SkipLastPointForThisChannel = chn + 1
					If Math.Abs(YData(0, chn, PT.TimerPointNum(chn)) - YData(0, chn, PT.TimerPointNum(chn) - 1)) / YData(0, chn, PT.TimerPointNum(chn)) > 0.02 Then
						chn = chn
					End If
				ElseIf chn Mod 2 = 0 Then 
				ElseIf chn Mod 2 = 1 And (Not PT.ChStatus(chn - 1) = PTStatus.InProgress) Then 
				End If
			End If
			If VandI Then
				If ChnIsHighestActivechn(chn) And (UpDateSensorsNow Or PT.TempPeriodElapsed) Then
					ReadTHSensors()
					Debug.Print("Read Sensors")
					System.Windows.Forms.Application.DoEvents()
					SetRelayForLowestActiveChannel()
					Play_Rec.StartPTLoopRec()
				End If
			End If
			ReMeas = False
			If PT.UseDataSmooth(PT.Block(chn)) Then DataReduce(chn)
			If PT.ChStatus(chn) = PTStatus.InProgress Then
				' move to next timer point
				If ResetChannel <> chn Then
					If PT.ChStatus(chn) = PTStatus.DutyOff Then GoTo 10000
					If chn = 1 Then chn = 1
					' Unlike the current-monitor path, the log is written only when the point is
					' about to advance, and it records the point before the increment.
					WritePTLogFile(chn)
					PT.TimerPointNum(chn) = PT.TimerPointNum(chn) + 1
				Else
					' last measurement was a tempsave...
					If SkipLastPointForThisChannel = chn Then
						SkipLastPointForThisChannel = -99
						If PT.TimerPointNum(chn) > 2 Then YData(0, chn, PT.TimerPointNum(chn)) = YData(0, chn, PT.TimerPointNum(chn) - 1)
						PlotData((0), (0), (99), False)
					Else
						ResetChannel = -99
					End If
				End If
				
				If PT.BlockMaxTimerPoint(PT.Block(chn)) < PT.TimerPointNum(chn) Then
					PT.BlockMaxTimerPoint(PT.Block(chn)) = PT.TimerPointNum(chn)
				End If
			End If
			
		Catch 
			' Errors are not logged while the run button reads "Run LifeTest".
			If Not Me.Run_PowerTest.Text = "Run LifeTest" Then LogError("Error ProcessChannel Error = " & ErrorToString, True, chn + 1, PT.Block(chn))
		End Try
		System.Windows.Forms.Application.DoEvents()
10000: 
		Exit Function
	End Function
	
	''' <summary>
	''' Scans channels in index order and switches the V-and-I relay to the first one in progress,
	''' then pauses 0.3 via PauseTimer. It does nothing when no channel is running.
	''' </summary>
	Sub SetRelayForLowestActiveChannel()
		Dim i As Short
		For i = 0 To maxchannels - 1
			If PT.ChStatus(i) = PTStatus.InProgress Then
				SetRelayToRecVandI(i)
				PauseTimer(0.3)
				Exit Sub
			End If
		Next i
	End Sub
End Class
