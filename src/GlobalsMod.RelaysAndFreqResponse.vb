' Maps measurement channels to sound-card channel indexes, drives the USB relay board that
' switches each channel, and builds reference frequency responses for test signals. Relay
' switching first waits for any capture on the channel's sound-card device to finish, then sets
' one output bit and records the new pair state in RelayMask. PauseTimer is the shared delay;
' because it pumps Windows messages, events such as a second SetRelay call can run during a wait.
' Frequency responses are either computed from a test wave file by FFT, smoothing and
' normalization, or read as stored doubles, and both are kept per block in module arrays.
Option Strict Off
Option Explicit On

Imports System.IO
Imports System.Runtime.InteropServices

Imports Exocortex.DSP

Partial Module GlobalsMod
    ''' <summary>
    ''' Per-block test settings; the loaders below read its signal names, record sample counts and
    ''' MT record lengths.
    ''' </summary>
    Public PT As PTInfo

    '   THSensorData is the variable to store the sensor data

	Public Function SCChan(ByVal chn) As Short			'  Chn for LabJack Soundcard and Hipass-6 box.
		' In CMonOnly mode the channel number passes through; otherwise each group of four
		' channels maps to 0, 2, 4 or 6, offset by eight per BID, so chn 5 with BID 1 gives 1 * 2
		' + 8 = 10.
		If CMonOnly Then
			SCChan = chn
		Else
			SCChan = (chn Mod 4) * 2 + BID(chn) * 8
		End If
		' Odd results are rounded down to even, so channel 3 in CMonOnly mode gives 2.
		If SCChan Mod 2 <> 0 Then
			SCChan = SCChan - 1
		End If
	End Function


    ''' <summary>
    ''' Start/stop toggle for SetRelay: set while its cycling loop runs, and cleared by a second
    ''' call, which the running loop notices after its next pause.
    ''' </summary>
    Private al As Boolean
	Public Function RelayIsAlreadySet(ByVal chn As Short) As Boolean
		Dim ChA As Short

        ChA = chn Mod 4
        ' True only when the channel's RelayMask entry is 1; otherwise the default False is
        ' returned.
        If RelayMask(chn) = 1 Then RelayIsAlreadySet = True
    End Function


	Sub SetRelayToRecVandI(ByVal chn)
#If Not NoTilde Then
		' Skipped in CMonOnly mode unless the NoTilde compile constant is defined; the debug flags
		' below skip it in every build.
		If CMonOnly Then Exit Sub
#End If
		If PTDBug Or PTDBug2 Then Exit Sub
		Dim Elp As Boolean

        ''Set Relays
        If writerelaystatus Then
            LogError("RelayStatus chn = " & (chn + 1).ToString & " BID = " & BID(chn).ToString, True, chn, 0)
            LogError("Top16Handle = " & Top16Handle(BID(chn)).ToString, True, chn, 0)
        End If
        ' A handle of zero or less means the board is not open; one retry fetches it, and if that
        ' fails too the routine returns, setting NoUSB only when relay-status logging is off so
        ' later calls return at once.
        If Top16Handle(BID(chn)) <= 0 Then
            Top16Handle(BID(chn)) = top16VB2005.GetTop16Handle((BID(chn)))
            If writerelaystatus Then LogError("Top16Handle <= 0", True, chn, 0)
            If Top16Handle(BID(chn)) <= 0 Then
                If writerelaystatus = False Then NoUSB = True
                Exit Sub
            End If
        End If
        If NoUSB Then Exit Sub

		' The relay is not switched while the capture buffer for this channel's sound-card device
		' is recording, so the loop waits, pumping events, until Capturing is false.
		If Not (Play_Rec.ADev.CapBuf(Play_Rec.ADev.CapDeviceForChannel(SCChan(NextCh(chn)))) Is Nothing) Then
			If Not Play_Rec.ADev.CapBuf(Play_Rec.ADev.CapDeviceForChannel(SCChan(NextCh(chn)))).Disposed Then
GetCapNotify:
				Dim capStart As Long = DateAndTime.Timer
				Do Until Not Play_Rec.ADev.CapBuf(Play_Rec.ADev.CapDeviceForChannel(SCChan(NextCh(chn)))).Capturing()
					My.Application.DoEvents()

					' After 5 seconds the buffer is stopped once and the wait restarts at the
					' label, which re-runs the capStart initializer; Elp stays set, so a second
					' timeout flags SoundCardFailure and leaves the relay unchanged.
					If DateAndTime.Timer - capStart > 5 Then
						Debug.Print(DateAndTime.Timer.ToString & " " & capStart.ToString)


						If Not Elp Then
							Elp = True
							Play_Rec.ADev.CapBuf(Play_Rec.ADev.CapDeviceForChannel(SCChan(NextCh(chn)))).Stop()
							GoTo GetCapNotify
						Else
							SoundCardFailure = True
							Exit Sub
						End If


					End If
				Loop
			End If
		End If


		' Mask 2 ^ RelayNum selects one output bit on the channel's board, e.g. RelayNum 3 gives
		' 8.
		top16VB2005.setOutputs(BID(chn), 2 ^ (RelayNum(chn)), GetRelayState(chn))
		'************************************************************************************************
		'    Here: maverick box starts from zero       maverick output
		'          leftside ADs are:			        1 - 4
		'          Rightside ADs are:			        5 - 8
		'************************************************************************************************

		If Math.Floor((chn Mod 8) / 4) = 0 Then
			' Channels four apart within each block of eight form an exclusive pair: chn 2 sets
			' mask 2 and clears 6, chn 13 (13 Mod 8 = 5) sets 13 and clears 9.
			RelayMask(chn) = 1
			RelayMask(chn + 4) = 0
		Else
			RelayMask(chn) = 1
			RelayMask(chn - 4) = 0
		End If


		If chn = 1 Or chn = 5 Then Debug.Print("Ch:" & (chn + 1).ToString & " RelayMask is " & RelayMask(chn).ToString)

		' Holds 0.7 seconds after switching while still processing events.
		PauseTimer(0.7)                                                          '[Nov 20, 2005]

	End Sub

    Sub SetRelay(ByVal ChNumb As Short)
        Dim RelayStatus As Short, Cnt1 As Short, Cnt2 As Short, chout As Short, j As Short, i As Short, cnt4 As Short, LeftChNumb As Short

        If NoUSB Then Exit Sub

        ' A call arriving while the loop runs, possible because PauseTimer pumps events, only
        ' clears al and returns; the running loop then exits at its check after the next pause.
        If al Then
            al = False
            Exit Sub
        End If
        al = True
        ' Up to 32001 sweeps over all channels at about two seconds per step, so in practice the
        ' loop runs until stopped.
        For Cnt1 = 0 To 32000
            For ChNumb = 0 To maxchannels - 1

                ' Upper-half channels fold onto the lower half, so channel n and n + maxchannels /
                ' 2 share RelayState(n); with maxchannels 16, channel 10 uses entry 2.
                If ChNumb >= maxchannels / 2 Then				'BID = 1
                    cnt4 = ChNumb Mod (maxchannels / 2)
                Else											'BID = 0
                    cnt4 = ChNumb
                End If
                If RelayState(cnt4) = 1 Then
                    RelayState(cnt4) = 0
                Else
                    RelayState(cnt4) = 1
                End If

                chout = 0
                ' Packs the lower-half states into a bit pattern, entry j as bit j.
                For j = 0 To maxchannels / 2 - 1
                    chout = chout + (RelayState(j) * 2 ^ j)
                Next
                PauseTimer(1.0)
                chout = 255
                ' 255 sets all eight low output bits on board BID(0).
                top16VB2005.setOutputs(BID(0), chout, 1)

                PauseTimer(1.0)
                If Not al Then Exit Sub
            Next
        Next
    End Sub

	Sub ClearThSensorData(ByVal chn)
		' Each channel 0 to 23 has its own array; ReDim without Preserve discards its data,
		' leaving a first dimension 0 to maxchannels and a single column. Other channel numbers
		' change nothing.
		Select Case chn
			Case 0
				ReDim THSensorDataChn0(maxchannels, 0)
			Case 1
				ReDim THSensorDataChn1(maxchannels, 0)
			Case 2
				ReDim THSensorDataChn2(maxchannels, 0)
			Case 3
				ReDim THSensorDataChn3(maxchannels, 0)
			Case 4
				ReDim THSensorDataChn4(maxchannels, 0)
			Case 5
				ReDim THSensorDataChn5(maxchannels, 0)
			Case 6
				ReDim THSensorDataChn6(maxchannels, 0)
			Case 7
				ReDim THSensorDataChn7(maxchannels, 0)
			Case 8
				ReDim THSensorDataChn8(maxchannels, 0)
			Case 9
				ReDim THSensorDataChn9(maxchannels, 0)
			Case 10
				ReDim THSensorDataChn10(maxchannels, 0)
			Case 11
				ReDim THSensorDataChn11(maxchannels, 0)
			Case 12
				ReDim THSensorDataChn12(maxchannels, 0)
			Case 13
				ReDim THSensorDataChn13(maxchannels, 0)
			Case 14
				ReDim THSensorDataChn14(maxchannels, 0)
			Case 15
				ReDim THSensorDataChn15(maxchannels, 0)
			Case 16
				ReDim THSensorDataChn16(maxchannels, 0)
			Case 17
				ReDim THSensorDataChn17(maxchannels, 0)
			Case 18
				ReDim THSensorDataChn18(maxchannels, 0)
			Case 19
				ReDim THSensorDataChn19(maxchannels, 0)
			Case 20
				ReDim THSensorDataChn20(maxchannels, 0)
			Case 21
				ReDim THSensorDataChn21(maxchannels, 0)
			Case 22
				ReDim THSensorDataChn22(maxchannels, 0)
			Case 23
				ReDim THSensorDataChn23(maxchannels, 0)
		End Select
	End Sub

	Sub PauseTimer(ByVal WaitTimeInSeconds As Double)
		Dim StartTime As Double
		Dim EndTime As Double

		StartTime = DateAndTime.Timer        ' Set start time.

		Do While EndTime - StartTime < WaitTimeInSeconds
			EndTime = DateAndTime.Timer
			' DateAndTime.Timer counts seconds since midnight, so a wait spanning midnight sees a
			' negative difference and ends early.
			If EndTime - StartTime < 0 Then
				Exit Do
			End If
			Application.DoEvents()     ' Yield to other processes.
		Loop
	End Sub



    ''' <summary>
    ''' Builds a normalized, smoothed magnitude spectrum for block blk's test signal, from 18 Hz to
    ''' 21 kHz.
    ''' </summary>
    Sub LoadWaveFreqResponse(ByVal blk As Short)
        Dim i As Single, j As Single, Loc As Long, Loc2 As Long, HighIndex As Long, LowIndex As Long, val As Single, Fd As Long, Fd1 As Long, k As Long, Cnt As Long
        Dim step1 As Single, step2 As Single, step3 As Single, PPL As Single, ln As Long, NumbPts As Single, Mag As Single, Mag2 As Single, avg As Single, lmt As Single
        Dim j1 As Int32, j2 As Int64, Cnt1 As Int32, Ht1 As Single, Divisor1 As Single, TM As Single

        Try

            Dim SampRate As Integer, Length As Short
            Dim ss0() As Short
            ' Fills ss0 with Short samples and SampRate with the file's sample rate.
            Call LoadArrayFromWaveFile(SampRate, Length, ss0, DataStoreRoot & "\PTest Signals\" & PT.SignalName(blk))

            ' Ht1 takes the file's sample rate here and the FFT length below it.
            Ht1 = SampRate
            Divisor1 = 44100 / PT.RecSamples(blk)

            ' FFT length is the rate rounded down to a power of two: 44100 gives log2 15.43, floor
            ' 15, length 32768, and only that many leading samples are transformed.
            SampRate = 2 ^ (Math.Floor(Math.Log(SampRate) / Math.Log(2)))
            ' Ht1 is now the width of one FFT bin in hertz, so frequencies divided by it are bins.
            Ht1 = Ht1 / SampRate
            Dim arr(SampRate - 1) As Exocortex.DSP.Complex
            For j1 = 0 To SampRate - 1
                arr(j1).Re = ss0(j1)
                arr(j1).Im = 0
            Next
            Fourier.FFT(arr, SampRate, FourierDirection.Forward)
            Cnt = 0
            ' With a 44100 Hz file Ht1 is 44100 / 32768, so bins 13 to 15603 (18 Hz to 21 kHz) are
            ' used, all below the Nyquist bin 16384.
            For k = 18 / Ht1 To 21000 / Ht1
                Mag = Mag + arr(k).GetModulusSquared
                Cnt = Cnt + 1
            Next
            ' TM is the reciprocal of the RMS bin magnitude over the band; multiplying by it at
            ' the end puts a flat spectrum near 1.
            TM = (1 / ((Mag / Cnt) ^ 0.5))

            ' Grows the shared arrays' second dimension when this FFT needs more bins; Preserve
            ' keeps other blocks' data.
            If UBound(WaveFreqResp, 2) < 21000 / Ht1 Then
                ReDim Preserve WaveFreqResp(maxchannels - 1, 21000 / Ht1)
                If InStr(PT.SignalName(blk), "MLS") Then ReDim Preserve WaveComplexConjugate(maxchannels - 1, 21000 / Ht1)
            End If

            Dim fData(21000 / Ht1) As Single
            Dim dat(21000 / Ht1) As Single
            Dim EndPt As Integer
            EndPt = 18 / Ht1
            ln = 21000 / Ht1
            Dim Cnt2 As Long, Cnt1710 As Short, NumbSmth As Integer, HMult As Single
            ' Names containing MT get one pass with a one-bin window, the raw magnitude; others
            ' get five passes over bins k / 1.1 to k * 1.1, a window that widens in proportion to
            ' frequency.
            If InStr(PT.SignalName(blk), "MT") Then
                NumbSmth = 1
                HMult = 1.0
            Else
                NumbSmth = 5
                HMult = 1.1
            End If
            For Cnt1710 = 1 To NumbSmth
                For k = EndPt To ln
                    ' E.g. k = 100 spans bins 91 to 110; bounds are clamped to 1 and ln at the
                    ' edges.
                    Fd = k / HMult
                    Fd1 = k * HMult

                    If Fd1 > ln Then
                        Fd1 = ln
                    End If
                    If Fd < 1 Then
                        Fd = 1
                    End If

                    lmt = 0
                    Cnt = 0
                    If InStr(PT.SignalName(blk), "MLS") Then
                        ' For MLS signals the complex conjugate of raw FFT bin k is kept alongside
                        ' the magnitude response.
                        WaveComplexConjugate(blk, k).R = arr(k).Re
                        WaveComplexConjugate(blk, k).i = -arr(k).Im
                    End If
                    ' The first pass averages raw bin power; later passes re-smooth the previous
                    ' pass's output, so the effective smoothing grows with each pass.
                    If Cnt1710 > 1 Then
                        For j2 = Fd To Fd1
                            lmt = lmt + dat(j2) ^ 2
                            Cnt = Cnt + 1
                        Next
                    Else
                        For j2 = Fd To Fd1
                            lmt = lmt + arr(j2).GetModulusSquared
                            Cnt = Cnt + 1
                        Next
                    End If
                    fData(k) = ((lmt / Cnt) ^ 0.5)
                Next
                ' Copied only after a whole pass, so every bin in a pass reads the previous pass's
                ' values.
                For Cnt2 = EndPt To ln
                    dat(Cnt2) = fData(Cnt2)
                Next Cnt2
            Next Cnt1710

            For k = EndPt To ln
                WaveFreqResp(blk, k) = dat(k) * TM
            Next
        Catch
            ' Any failure, such as a missing file, shows the error text and closes all files
            ' opened by number before returning.
            MsgBox(ErrorToString)
            FileClose()
            Exit Sub
        End Try
    End Sub

	Public Sub WriteEQTablesForTroubleShooting()
		Dim j As Short, i As Short
		' File number 7 is opened for output, replacing any existing CSV; each row holds the
		' channel and four table values for one of 32 entries.
		FileOpen(7, DataStoreRoot & "\Troubleshooting\EQTable Check.csv", OpenMode.Output)
		For i = 0 To maxchannels - 1
			For j = 0 To 31
				WriteLine(7, i.ToString, _
				IEQTable(i, 0, j), IEQTable(i, 1, j), VEQTable(i, 1, j), ZEQTable(i, 1, j))
			Next j
		Next i
		FileClose(7)
	End Sub

	Public Sub LoadMTFreqResponse(ByVal blk As Short)
		Dim i As Int64, j As Single, SampRate As Single
		' Bin width in hertz; e.g. 48000 / 48000 = 1 Hz reads bins 0 to 21000, 21001 doubles in
		' file order, and a shorter file throws at ReadDouble and ends in the message box.
		SampRate = AxisInfo.SampRate / (PT.MTRecLength(blk))
		Try
			ReDim Preserve MTFreqResp(maxchannels - 1, 21000 / SampRate)
			Using br As New IO.BinaryReader(System.IO.File.Open(DataStoreRoot & "\MT\" & "Blk" & blk.ToString & "-MTFR.bin", IO.FileMode.Open))
			For i = 0 / SampRate To 21000 / SampRate
				MTFreqResp(blk, i) = br.ReadDouble
			Next
			End Using
		Catch
			MsgBox(ErrorToString)
			FileClose()
			Exit Sub
		End Try
	End Sub


    Public Function SignalIsToneBurst(ByVal blk As Short) As Boolean
        ' True when the signal name contains TB anywhere; otherwise the default False is returned.
        If InStr(PT.SignalName(blk), "TB") Then Return True
    End Function

End Module
