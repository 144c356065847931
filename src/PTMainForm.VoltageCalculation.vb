Option Strict Off
Option Explicit On

Partial Friend Class PTMainForm
	Inherits System.Windows.Forms.Form

	Function CalcV(ByVal chn As Short) As Single
		Dim Units As Single
		Dim Vrms As Single
		Dim freq As Short
        Dim ComplexTimeArrayRight() As Exocortex.DSP.Complex
        Dim RMax As Integer
		Dim i As Integer
        Dim ToneRecordedDataXLeft() As Short
        Dim ToneRecordedDataYRight() As Short
        Dim ToneRecordedDataYLeft() As Short
		Dim TempString1 As String
		Dim FrequencyInHz As Single
        Dim locker As Integer
		Dim Bindouble As Single
        Dim lockerintobj As Object

        Dim stat As Microsoft.DirectX.DirectSound.BufferStatus
        Dim IsPlaying As Boolean


		' In CMonOnly mode this returns 0 without writing VData.
		If CMonOnly Then
			CalcV = 0
			Exit Function
		End If
        If PTDBug Or (SimCh9to25 And chn >= ActualCh) Then
            ' Rnd is in [0,1), so the simulated reading is PT.Voltage within ±0.25.
            CalcV = PT.Voltage(chn) + (Rnd() - 0.5) * 0.5
            VData(chn, PT.TimerPointNum(chn)) = CalcV
            ' clear out and old data further down the array so the reports don't show the old data
            VData(chn, PT.TimerPointNum(chn) + 1) = -9999
            If CalcPilotToneImpNow(chn) Then
                ' ReDim Preserve can only change the last dimension. This makes room for this
                ' channel's next point without cutting off another channel's longer list.
                ReDim Preserve PToneImp(maxchannels - 1, 1, Math.Max(PT2.PilotTonePtNum(chn) + 1, UBound(PToneImp, 3)))
                ' The simulated impedance starts at NomImp when the time is 0 and approaches 1.7 ×
                ' NomImp as the time grows.
                PToneImp(chn, 1, PT2.PilotTonePtNum(chn)) = PT.NomImp(PT.Block(chn)) + 0.5 * PT.NomImp(PT.Block(chn)) * (1 - Math.Pow(2.73, -XData(0, chn, PT.TimerPointNum(chn)))) _
                + 0.2 * PT.NomImp(PT.Block(chn)) * (1 - Math.Pow(2.73, (-XData(0, chn, PT.TimerPointNum(chn)) / 20)))
                PToneImp(chn, 0, PT2.PilotTonePtNum(chn)) = XData(0, chn, PT.TimerPointNum(chn))
                PT2.PilotTonePtNum(chn) += 1

            End If
        Else
            ' Width of one FFT bin in Hz. For example, 44100 / 4096 = 10.77 Hz.
            Units = 44100 / PT.RecSamples(PT.Block(chn))
            ReDim ComplexTimeArrayRight(PT.RecSamples(PT.Block(chn)) - 1)

            ' Pilot tone bin index. Assigning to Short rounds, so 1000 Hz / 10.77 Hz = 92.9 gives
            ' bin 93.
            freq = PT2.PilotToneFreq(PT.Block(chn)) / Units
            ReDim ToneRecordedDataYLeft(PT.RecSamples(PT.Block(chn)))
            ReDim ToneRecordedDataYRight(PT.RecSamples(PT.Block(chn)))
            ReDim ToneRecordedDataXLeft(PT.RecSamples(PT.Block(chn)))
            Try
                'Determine if Fast Fourier Transform is appropriate to determine amplitude of signal.
                'A tone burst is measured by its peak value,
                ' other wise treat it like a sine wave and use the quick fourier transform
                If SignalIsToneBurst((PT.Block(chn))) Then

                    For i = 0 To PT.RecSamples(PT.Block(chn)) - 1
                        'find the peak absolute value of voltage on rec
                        Dim vp As Single = Math.Abs(TimeArrayRealRight(i))
                        If vp > RMax Then RMax = vp
                        ToneRecordedDataYLeft(i) = TimeArrayRealRight(i)
                    Next i

                    'get frequency of signal

                    'Extract frequency in Hz
                    TempString1 = PT.SignalName(PT.Block(chn)).Substring(3, PT.SignalName(PT.Block(chn)).IndexOf("Hz") - 3)
                    'eliminate the the space in test names like 10 KHz, -10KHz-KT.. 10HKz, -10HKz-KT...
                    If InStr(TempString1, " ") <> 0 Then
                        TempString1 = TempString1.Replace(" ", "")
                    'eliminate the "-" in for instance 10KHz-KT  (so 10KHz)
                    ElseIf InStr(TempString1, "-") <> 0 Then
                        ' The substring keeps the "-". The Trim below removes it.
                        TempString1 = TempString1.Substring(TempString1.IndexOf("-"))
                    End If
                    'eliminate leading "-" in -10KHz
                    TempString1 = TempString1.Trim("-")
                    ' Val reads the leading number and stops at the first non-numeric character.
                    ' It returns 0 when there are no digits.
                    FrequencyInHz = Val(TempString1)
                    ' A "K" before "Hz" (10KHz) means kilohertz.
                    If InStr(UCase(TempString1), "K") <> 0 Then FrequencyInHz = FrequencyInHz * 1000

                    'calculate bin
                    locker = PT.RecSamples(PT.Block(chn))
                    Units = 44100 / locker
                    ' This can be a fractional bin, which is passed straight to VEQLookUp.
                    Bindouble = FrequencyInHz / Units
                    'convert to VRMS
                    CalcV = RMax * VEQLookUp(chn, Bindouble) * PT.RecSamples(PT.Block(chn)) / 2
                    If CalcV < 1 Then
                        i = i

                    End If
                Else
                    'Use FFT
                    'The FastFourierTransform has some balls about the when the zero point in the time array occures to define the sin function.
                    'First, the 1st element of the time array should be zero and the last should be just short of periodicity (artificial for Fourier)
                    ' Therefore, when the array contains an integer number of snapshots of a sin wave, the last item of the array
                    'Will be one short of another peak.
                    'When there is a ring by, the odd cycle will be tacked onto the end, not so bad. This assumes the last element of time array
                    'is just before the ring by starts. If the last element of the time array is the 1st one after the ring by starts,
                    'it would make more sense to take it away and add it to the beginning. The assumption is that the sampling window is
                    'long enough to make it inconsequential - the sample size to distinguish between the two schemes.

                    For i = 0 To PT.RecSamples(PT.Block(chn)) - 1
                        ComplexTimeArrayRight(i).Re = TimeArrayRealRight(i)
                        ComplexTimeArrayRight(i).Im = 0
                    Next i
                    ' Exocortex.DSP needs a power-of-two length here. The transform is in place,
                    ' so ComplexTimeArrayRight holds the spectrum afterwards and is read again for
                    ' the pilot tone bin at 203.
                    Exocortex.DSP.Fourier.FFT(ComplexTimeArrayRight, PT.RecSamples(PT.Block(chn)), Exocortex.DSP.FourierDirection.Forward)

                    'Calculate RMS Vrms
                    lockerintobj = 11 / (44100 / PT.RecSamples(PT.Block(chn))) 'this initiates the loop to start 10Hz out
                    'limited good data to 22 Khz
                    If PT.TroubleShooting And CalcPilotToneImpNow(chn) Then
                        Me.Text = "Saving Voltage data to .csv file" & KTString
                        ' OpenMode.Output overwrites this file on every troubleshooting pass.
                        FileOpen(19, DataStoreRoot & "\troubleshooting\VData vs Freq.csv", OpenMode.Output)
                        WriteLine(19, "Bin", "Freq", "VFreqResp (lin)", "VEQ")
                        For i = 0 To (PT.RecSamples(PT.Block(chn)) / 2) - 1
                            WriteLine(19, i.ToString, (i * Units).ToString, ComplexTimeArrayRight(i).GetModulus.ToString("0.0"), VEQLookUp(chn, i).ToString)
                        Next
                        FileClose(19)
                        Me.Text = "LifeTest" & KTString
                    End If

                    If TestIO Then
                        ' The start value 11/Units is converted to Integer, so the loop starts
                        ' past the DC bin. With 4096 samples, 11/10.77 rounds to 1 and 22000/10.77
                        ' ends near bin 2043, below the 2048 Nyquist bin.
                        For i = lockerintobj To 22000 / Units
                            ' With TestIO, a fixed scale replaces the VEQ equalization.
                            Vrms = Vrms + (ComplexTimeArrayRight(i).GetModulusSquared / 500000)
                        Next i
                    Else
                        For i = lockerintobj To 22000 / Units
                            Vrms = Vrms + ComplexTimeArrayRight(i).GetModulusSquared * Math.Pow(VEQLookUp(chn, i), 2)
                        Next
                    End If
                    'subtract out the pt pilotToneFreq area
                    If CalcPilotToneImpNow(chn) Then Vrms = Vrms - ComplexTimeArrayRight(freq).GetModulusSquared * Math.Pow(VEQLookUp(chn, freq), 2)

                    ' Square root of the summed power, scaled by 2^16/N. For example, N = 4096
                    ' gives a factor of 16.
                    Vrms = Math.Pow(CDbl(Vrms), 0.5) * (2 ^ 16 / PT.RecSamples(PT.Block(chn)))
                    CalcV = Vrms
                    If chn = 7 Then chn = 7
                End If

                If PT.LogVoltage(PT.Block(chn)) Then ' log the Voltage data
                    If VThreshold > 0 Then 'store voltages that exceed threshold in wav file
                        Dim line As String
                        ' The first timer point recreates the file with a header, and later points
                        ' append to it.
                        If PT.TimerPointNum(chn) = 0 Then
                            'create the file
                            FileOpen(17, DataStoreRoot & "\VThres chn" & (chn + 1).ToString & " .csv", OpenMode.Output)
                            line = "Chn,Time,Vrms,Main Vol,CalcVol,Pan, Main Wave,IsPlaying,SSPIsPlaying,Pt.Voltage,PT.CF,RelayMask"
                            WriteLine(17, line)
                        Else ' append data
                            FileOpen(17, DataStoreRoot & "\VThres chn" & (chn + 1).ToString & " .csv", OpenMode.Append)
                        End If

                        line = (chn + 1).ToString & ","
                        line &= XData(0, chn, PT.TimerPointNum(chn)).ToString & ","
                        line &= CalcV.ToString & ","
                        line &= ADev.PlayBuf(ADev.PlayDeviceForChannel(chn)).Volume.ToString & "," 'hardware volume
                        line &= CurVol(chn).ToString & ","
                        line &= (ADev.PlayBuf(ADev.PlayDeviceForChannel(chn)).Pan).ToString & ","

                        line &= SignalListArray(PT.Block(chn), PlayThisSignalFromList(chn)) & ","
                        stat = ADev.PlayBuf(ADev.PlayDeviceForChannel(chn)).Status
                        IsPlaying = stat.Playing
                        line &= IsPlaying.ToString & ","
                        line &= PlaySSPSignal(chn).ToString & ","
                        line &= PT.Voltage(chn).ToString & ","
                        line &= PT.CrestFactorDB(PT.Block(chn)).ToString & ","
                        line &= RelayMask(chn).ToString & ","
                        WriteLine(17, line)
                        FileClose(17)
                    End If
                    ' If VThreshold is 0 or less, every positive reading saves both wav files.
                    If CalcV > VThreshold Then

                        For i = 0 To PT.RecSamples(PT.Block(chn)) - 1
                            ' Assigning to Short throws on out-of-range samples, and the Catch
                            ' below handles that.
                            ToneRecordedDataYRight(i) = TimeArrayRealRight(i)
                            ToneRecordedDataXLeft(i) = TimeArrayRealRight(i)
                        Next i
                        'save out the last record to to .wav file in DataStore
                        WriteMonoWaveFile(PT.RecSamples(PT.Block(chn)) - 1, ToneRecordedDataYRight, _
                        DataStoreRoot & "\TroubleShooting\" _
                        & "VoltageRecVOverThresh_Chn" & (chn + 1).ToString & " " & CalcV.ToString & "V At " & _
                        XData(0, chn, PT.TimerPointNum(chn)).ToString & " mins .wav")
                        WriteMonoWaveFile(PT.RecSamples(PT.Block(chn)) - 1, ToneRecordedDataXLeft, _
                        DataStoreRoot & "\TroubleShooting\" _
                        & "CurrentRecVOverThresh_Chn" & (chn + 1).ToString & " At " & XData(0, chn, PT.TimerPointNum(chn)).ToString & " mins .wav")
                    End If
                    'save data point
                    VData(chn, PT.TimerPointNum(chn)) = CalcV
                    ' -9999 marks the end of valid data, so reports don't show points from an
                    ' earlier run.
                    VData(chn, PT.TimerPointNum(chn) + 1) = -9999 'clear old data forward
                End If


                ' The pilot tone impedance is only taken on passes flagged by CalcPilotToneImpNow.
                If CalcPilotToneImpNow(chn) Then
                    ReDim Preserve PToneImp(maxchannels - 1, 1, MaxPilotToneImpPtNumAllChannels)
                    'get Imp @ long Pilot Tone Imp interval
                    PToneVoltage(chn) = ComplexTimeArrayRight(freq).GetModulus

                    ' This adds to the sum rather than assigning to it. If PToneCurrent is 0, the
                    ' Single division gives Infinity or NaN rather than an exception.
                    PToneImp(chn, 1, PT2.PilotTonePtNum(chn)) += (PToneVoltage(chn) * VEQLookUp(chn, freq)) / (PToneCurrent(chn) * IEQLookUp(chn, freq))
                    'save Test Time
                    PToneImp(chn, 0, PT2.PilotTonePtNum(chn)) += XData(0, chn, PT.TimerPointNum(chn))
                    If chn = 0 Then Debug.Print("chn0 Imp Tim = " & PToneImp(chn, 0, PT2.PilotTonePtNum(chn)).ToString)
                    ' The reference impedance is an average of RefImpAvgs readings. Each pass adds
                    ' to the point at 204 and 206 and counts down, and at 1 the sums are divided.
                    ' For example, with RefImpAvgs = 4 the counter goes 4, 3, 2, and the fourth
                    ' reading averages all four.
                    If PilotToneAvgCounterChannel(chn) = 1 Then
                        'get absolute intial Impedance before DUT stress at the start and average the last 
                        'number of samples to get average reference
                        If Not PTDBug Then

                            PToneImp(chn, 1, PT2.PilotTonePtNum(chn)) = PToneImp(chn, 1, PT2.PilotTonePtNum(chn)) / PT.RefImpAvgs(PT.Block(chn))
                            PToneImp(chn, 0, PT2.PilotTonePtNum(chn)) = PToneImp(chn, 0, PT2.PilotTonePtNum(chn)) / PT.RefImpAvgs(PT.Block(chn))

                        End If
                        If chn = 1 Then Debug.Print("PTImp for chn " & chn.ToString & " Pt Numb " & PT2.PilotTonePtNum(chn).ToString & " = " &
                            PToneImp(chn, 0, PT2.PilotTonePtNum(chn)).ToString & " , " & PToneImp(chn, 1, PT2.PilotTonePtNum(chn)).ToString)

                        SavePToneImpToFile(chn)

                        PT2.PilotTonePtNum(chn) += 1
                        ' Re-arm the countdown so the next interval again averages RefImpAvgs
                        ' readings.
                        PilotToneAvgCounterChannel(chn) = PT.RefImpAvgs(PT.Block(chn))
                        ' Clear the flag so the following passes are plain voltage readings.
                        CalcPilotToneImpNow(chn) = False

                        ' Zero the per-interval values before the next pilot tone interval.
                        PToneCurrent(chn) = 0
                        PToneVoltage(chn) = 0
                        PToneReadingTime(chn) = 0
                    Else
                        PilotToneAvgCounterChannel(chn) -= 1
                        Debug.Print("Getting  Reference Impedance (" & (PT.RefImpAvgs(PT.Block(chn)) - PilotToneAvgCounterChannel(chn)).ToString & _
                        ") for Channel " & chn.ToString)
                        'wait till the decrement period is done before calculating the Imp
                    End If
                End If
                VData(chn, PT.TimerPointNum(chn) + 1) = -9999
            Catch
                ' Errors in the StartH state return quietly. CalcV keeps whatever was assigned
                ' before the error, or 0.
                If PT.TestStatus = TestState.Stopped Then
                    Exit Function
                End If
                ' Any other error is logged and the function returns the current CalcV.
                LogError("Error CalcV Error = " & ErrorToString, True, (chn + 1), PT.Block(chn))
            End Try
            ' This runs after the Try, so file 17 is closed when an exception skipped the close at
            ' 176.
            FileClose(17)
        End If
    End Function
End Class
