' Reads one channel's stereo capture buffer and splits the interleaved 16-bit samples into left
' and right time arrays, finding the RMS of each. It can also write each side to a wave file.
' Before reading, in signal-list mode with playback stopped, it instead advances the signal list
' for the channel's even/odd pair, restarts playback and capture, logs a CSV row and returns.
' Pilot-tone impedance and SSP readings are taken when the channel's last recorded time in XData
' reaches their scheduled times. After reading, it switches the relay to NextCh(chn) and recreates
' and restarts a capture buffer, so the next call finds fresh data.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.Compatibility
Imports AxAcroPDFLib
Imports System.Security.Cryptography
Imports Microsoft.Win32
Imports Microsoft.VisualBasic.DateAndTime
Imports Microsoft.DirectX.DirectSound
Imports System.Math

Partial Friend Class PTMainForm
    Inherits System.Windows.Forms.Form

#Region "WindowsForms Designer"
    Private StaticFlag As Boolean


#End Region

    ''' <summary>
    ''' Fills TimeArrayRealLeft and TimeArrayRealRight for chn, sized from RecSamples of the
    ''' channel's block, and manages capture and playback for the channel pair; ResetMeas(chn) or
    ''' RestartLoop makes it return early at several checkpoints.
    ''' </summary>
    Public Sub LoadFFTArrayFromStereoRecBuf(ByVal chn As Short, ByVal FirstImpReadings As Boolean, ByVal InitReadingNum As Short)


        Dim i, j, k As Long
        Dim AvgBlockSizeR As Single
        Dim AvgBlockSizeL As Single
        Dim BufStrR, BufStrL, ErrString As String
        Dim RecChnl As Short
        Dim PlayChnl As Short
        Dim ChnlToAvg As Short
        Dim BlockSize As Single
        Dim bytes() As Byte
        Dim bytes2() As Byte
        Dim ReadPosition As Integer
        Dim RecDelay As Object
        Dim Avgi As Long
        Dim Avgj As Long
        Dim kLoop As Integer
        Dim Start As Single
        Dim StrTmp As String
        Dim CurBufChn As Short
        Dim BufChnRecd As Integer
        Dim SSPCntr As Short
        Dim CurrentBufPosition As Integer
        Dim VLine As Short
        Dim BuffMsg As Boolean
        Dim LeftChannnelBuff() As Short
        Dim RightChannnelBuff() As Short
        Dim LeftChannnelBuffd() As Short
        Dim RightChannnelBuffd() As Short
        Dim AvgnDataL As Single
        Dim AvgnDataR As Single
        Dim nScale As Integer
        Dim LeftChannnelBuffer() As Short
        Dim RightChannnelBuffer() As Short
        Dim LeftChnl() As Short
        Dim SetupAndPlay As Short
        Dim status As BufferStatus
        Dim n, m As Integer
        Dim FirstChnl As Short
        Dim SecChnl As Short
        Dim CapDesc As CaptureBufferCaps
        Dim CapDesc1 As CaptureBufferCaps
        Dim NextChnl, CurrentChnl As Short
        Dim CurrentBufPosition2 As Long
        Dim HDXmtInput As String
        Dim FileTime As Long
        Dim FileName() As String
        Dim CurrentBufPosition2d As Long


        ' Channels at or above ActualCh are skipped entirely when SimCh9to25 is set.
        If ((chn >= ActualCh) And SimCh9to25) Then Exit Sub

        If RelayIsAlreadySet(chn) = False Then
            chn = chn
        End If

        ' VB ReDim bounds are inclusive, so each array holds RecSamples + 1 elements, all starting
        ' at zero; any early exit leaves them zeroed.
        ReDim TimeArrayRealLeft(PT.RecSamples(PT.Block(chn)))
        ReDim TimeArrayRealRight(PT.RecSamples(PT.Block(chn)))
        ' In PTDBug mode no audio is read; only the pilot-tone schedule is updated. For example,
        ' with period 10, next time 10 and last recorded time 12, the next time becomes 22 and
        ' CalcPilotToneImpNow is set.
        If PTDBug Then
            If PT2.CheckImpWithPilotTone(PT.Block(chn)) Then

                If PT.TimerPointNum(chn) = 0 Then
                    CalcPilotToneImpNow(chn) = True
                    PT2.PilotToneNextMeasTimeInMinutes(chn) = PT2.PilotTonePeriod(PT.Block(chn))
                Else
                    If XData(0, chn, PT.TimerPointNum(chn) - 1) > PT2.PilotToneNextMeasTimeInMinutes(chn) Then
                        PT2.PilotToneNextMeasTimeInMinutes(chn) = XData(0, chn, PT.TimerPointNum(chn) - 1) + PT2.PilotTonePeriod(PT.Block(chn))
                        CalcPilotToneImpNow(chn) = True
                    Else
                        CalcPilotToneImpNow(chn) = False
                    End If
                End If
            End If
            Exit Sub
        End If
        bytes = Nothing
        bytes2 = Nothing
        RecDelay = 44100 / PT.RecSamples(PT.Block(chn))
        ' Holds interleaved stereo frames, left samples at even indices and right at odd, so it
        ' needs twice RecSamples shorts.
        ReDim LeftChannnelBuff(PT.RecSamples(PT.Block(chn)) * 2)
        ReDim LeftChannnelBuffer(PT.RecSamples(PT.Block(chn)))
        ReDim RightChannnelBuffer(PT.RecSamples(PT.Block(chn)))
        Try

            If chn = 2 Then chn = 2

            BuffMsg = False
            ' The signal-list branch runs only after the first impedance readings, and only when
            ' the channel's play buffer exists and has stopped playing.
            If Not FirstImpReadings Then
                If ADev.PlayBuf(ADev.PlayDeviceForChannel(chn)) IsNot Nothing Then
                    'if both channels use the playlist then only start sound player after both channels are through their last gain setting

                    status = ADev.PlayBuf(ADev.PlayDeviceForChannel(chn)).Status

                    If (PT2.UseSignalList(PT.Block(chn))) And Not (status.Playing) Then

                        ' Pairs channels as even/odd neighbours: chn 5 gives FirstChnl 4 and
                        ' SecChnl 5, and chn 4 gives the same pair.
                        If chn Mod 2 = 0 Then
                            FirstChnl = chn
                            SecChnl = CShort(chn + 1)
                        Else
                            FirstChnl = CShort(chn - 1)
                            SecChnl = chn
                        End If

                        'Reset All Op
                        ResetMeas(FirstChnl) = True
                        ' Flags both pair channels and their NextCh channels, so later calls for
                        ' them exit at the ResetMeas checks instead of reading stale buffers.
                        ResetMeas(NextCh(FirstChnl)) = True
                        ResetMeas(SecChnl) = True
                        ResetMeas(NextCh(SecChnl)) = True


                        ' File number 18 is opened in append mode here and closed at the end of
                        ' the BuffMsg block, or by the FileClose after the Try.
                        FileOpen(18, DataStoreRoot & "\VThres chn" & (chn + 1).ToString & " .csv", OpenMode.Append)
                        HDXmtInput = HDXmtInput & CStr(PlaySSPSignal(chn)) & ","
                        HDXmtInput = HDXmtInput & CStr(PT.Voltage(chn)) & ","
                        HDXmtInput = HDXmtInput & CStr(PT.CrestFactorDB(PT.Block(chn))) & ","
                        HDXmtInput = HDXmtInput & CStr(RelayMask(chn)) & ","
                        BuffMsg = True
                        Debug.Print("Play Next Signal LChan = " & (FirstChnl + 1).ToString & " RCHan = " & (SecChnl + 1).ToString)
                        'Play SSP Signal
                        If (PT.Block(FirstChnl) <> maxchannels) And PT.ChStatus(FirstChnl) = PTStatus.InProgress Then
                            ' The list index wraps with Mod; with 3 signals, index 2 advances to
                            ' 0.
                            PlayThisSignalFromList(FirstChnl) = (PlayThisSignalFromList(FirstChnl) + 1) Mod PT2.NumSignalsInList(PT.Block(FirstChnl))
                            ' The second channel advances its own index only when it shares the
                            ' first channel's block and is in progress. It then shares the
                            ' playback started for FirstChnl rather than getting its own PlayWaves
                            ' call.
                            If (PT.Block(FirstChnl) = PT.Block(SecChnl)) And PT.ChStatus(SecChnl) = PTStatus.InProgress Then
                                PlayThisSignalFromList(SecChnl) = (PlayThisSignalFromList(SecChnl) + 1) Mod PT2.NumSignalsInList(PT.Block(SecChnl))
                                SetRelayToRecVandI(SecChnl)
                            End If
                            CurrentWaveFilePlayPosition(FirstChnl) = 0

                            HDXmtInput &= " Play L Ch "
                            PlayWaves(FirstChnl, "D")

                            ' The order is fixed: playback starts, a 0.1 pause follows, the relay
                            ' is set, and only then does capture start.
                            PauseTimer(0.1)
                            SetRelayToRecVandI(FirstChnl)
                            If chn = 1 Or chn = 5 Then Debug.Print("Playing Signal " & PlayThisSignalFromList(FirstChnl).ToString & " on channel " & (FirstChnl + 1).ToString)
                            ' Start(False) begins a non-looping DirectSound capture, so the buffer
                            ' fills once and stops.
                            ADev.CapBuf(ADev.CapDeviceForChannel(SCChan(FirstChnl))).Start(False)
                            If chn = 1 Or chn = 5 Then Debug.Print("A1 Recording chn " & (FirstChnl + 1).ToString)
                            If (PT.Block(FirstChnl) = PT.Block(SecChnl)) And PT.ChStatus(SecChnl) = PTStatus.InProgress Then
                                ADev.CapBuf(ADev.CapDeviceForChannel(SCChan(SecChnl))).Start(False)
                                If chn = 1 Or chn = 5 Then Debug.Print("A2 Recording chn " & (SecChnl + 1).ToString)
                            End If

                        ElseIf (PT.Block(SecChnl) <> maxchannels And PT.ChStatus(SecChnl) = PTStatus.InProgress) Then
                            PlayThisSignalFromList(SecChnl) = (PlayThisSignalFromList(SecChnl) + 1) Mod PT2.NumSignalsInList(PT.Block(SecChnl))
                            CurrentWaveFilePlayPosition(SecChnl) = 0
                            HDXmtInput &= " Play R Ch "
                            PlayWaves(SecChnl, "E")

                            PauseTimer(0.1)
                            SetRelayToRecVandI(SecChnl)
                            Debug.Print("Playing Signal " & PlayThisSignalFromList(SecChnl).ToString & " on channel " & (SecChnl + 1).ToString)

                            ADev.CapBuf(ADev.CapDeviceForChannel(SCChan(SecChnl))).Start(False)
                            If chn = 1 Or chn = 5 Then Debug.Print("A3 Recording chn " & (SecChnl + 1).ToString)
                        End If

                        CurrentChnl = FirstChnl

                        If BuffMsg Then

                            ' Rebuilds the row starting with the channel number and the current
                            ' XData time. It then records play-buffer volume, CurVol, pan, the
                            ' selected list entry, play status, PlaySSPSignal, voltage, crest
                            ' factor and RelayMask.
                            HDXmtInput = "PlayNextSig " & (chn + 1).ToString & ","
                            HDXmtInput &= CStr(XData(0, chn, PT.TimerPointNum(chn))) & ","
                            HDXmtInput &= ","
                            HDXmtInput &= CStr(ADev.PlayBuf(ADev.PlayDeviceForChannel(chn)).Volume) & ","
                            HDXmtInput &= CStr(CurVol(chn)) & ","
                            HDXmtInput &= CStr(ADev.PlayBuf(ADev.PlayDeviceForChannel(chn)).Pan) & ","
                            HDXmtInput &= CStr(SignalListArray(PT.Block(chn), PlayThisSignalFromList(chn))) & ","
                            HDXmtInput &= CStr(ADev.PlayBuf(ADev.PlayDeviceForChannel(chn)).Status.Playing) & ","
                            HDXmtInput &= CStr(PlaySSPSignal(chn)) & ","
                            HDXmtInput &= CStr(PT.Voltage(chn)) & ","
                            HDXmtInput &= CStr(PT.CrestFactorDB(PT.Block(chn))) & ","
                            HDXmtInput &= CStr(RelayMask(chn)) & ","

                            WriteLine(18, HDXmtInput)
                            FileClose(18)


                        End If
                        ' Returns without reading capture data, so the time arrays stay zero for
                        ' this call.
                        Exit Sub
                    End If
                End If
            End If

            If chn = 2 Then chn = 2
            ReDim LeftChnl(500)
            If ResetMeas(chn) Or RestartLoop Then Exit Sub
            ' Reads the whole capture buffer from offset 0 as bytes.
            bytes = ADev.CapBuf(ADev.CapDeviceForChannel(SCChan(chn))).Read(0, GetType(Byte), LockFlag.None, ADev.CapBuf(ADev.CapDeviceForChannel(SCChan(chn))).Caps.BufferBytes)

            ' This is the byte offset of the buffer's tail that fits in LeftChannnelBuff. With
            ' RecSamples 4096 and BufferBytes 20000, UBound is 8192, the offset is 20000 - 16384 =
            ' 3616, and 16384 bytes fill indices 0 to 8191. If the buffer is smaller than this,
            ' the offset goes negative, BlockCopy throws, and the Catch handles it.
            BufChnRecd = ADev.CapBuf(ADev.CapDeviceForChannel(SCChan(chn))).Caps.BufferBytes - (UBound(LeftChannnelBuff)) * 2
            PT.ChStatus(chn) = PT.ChStatus(chn)
            System.Buffer.BlockCopy(bytes, BufChnRecd, LeftChannnelBuff, 0, ADev.CapBuf(ADev.CapDeviceForChannel(SCChan(chn))).Caps.BufferBytes - BufChnRecd)
            If chn = 1 Or chn = 5 Then Debug.Print("Load SArray " & (chn + 1).ToString & " RelayMask " & RelayMask(chn).ToString)

            ' Averages RefImpAvgs pilot-tone impedance readings once the last recorded time
            ' reaches the scheduled time. It stores the average at index 1 and that time at index
            ' 0, under the next PilotTonePtNum.
            If PT.TimerPointNum(chn) >= 1 And PT2.CheckImpWithPilotTone(PT.Block(chn)) Then
                If XData(0, chn, PT.TimerPointNum(chn) - 1) >= PT2.PilotToneNextMeasTimeInMinutes(chn) Then
                    PT2.PilotTonePtNum(chn) += 1
                    ' ReDim Preserve may change only the last dimension, which sets the point
                    ' capacity; earlier points are kept.
                    ReDim Preserve PToneImp(maxchannels - 1, 1, MaxPilotToneImpPtNumAllChannels)

                    For j = 1 To PT.RefImpAvgs(PT.Block(chn))
                        PToneImp(chn, 1, PT2.PilotTonePtNum(chn)) = PToneImp(chn, 1, PT2.PilotTonePtNum(chn)) + GetImpFromPilotTone(chn)
                        If ResetMeas(chn) Or RestartLoop Then Exit Sub
                    Next

                    PToneImp(chn, 1, PT2.PilotTonePtNum(chn)) = PToneImp(chn, 1, PT2.PilotTonePtNum(chn)) / PT.RefImpAvgs(PT.Block(chn))
                    PToneImp(chn, 0, PT2.PilotTonePtNum(chn)) = XData(0, chn, PT.TimerPointNum(chn) - 1)
                    SavePToneImpToFile(chn)
                    ' The schedule advances from the scheduled time rather than the current time.
                    ' After a long gap, each call catches up by one period.
                    PT2.PilotToneNextMeasTimeInMinutes(chn) = PT2.PilotToneNextMeasTimeInMinutes(chn) + PT2.PilotTonePeriod(PT.Block(chn))
                    CalcPilotToneImpNow(chn) = False
                    If chn = 1 Or chn = 5 Then Debug.Print("Calc Impmon chn " & (chn + 1).ToString)
                End If
            End If

            If ResetMeas(chn) Or RestartLoop Then Exit Sub

            ' The SSP monitor runs when the last recorded time reaches NextSSPMeasTime. Output
            ' levels are then reset for device Floor(chn / 2); for example, chn 5 gives 2, the
            ' pair's device.
            If PT.TimerPointNum(chn) >= 1 And PT.UseSSPMon(PT.Block(chn)) Then
                If (XData(0, chn, PT.TimerPointNum(chn) - 1) >= PT.NextSSPMeasTime(chn)) Then
                    If ResetMeas(chn) Or RestartLoop Then Exit Sub
                    GetSSP(chn)

                    SetDeviceOutputLevels(CShort(Floor(chn / 2)))
                    If ResetMeas(chn) Or RestartLoop Then Exit Sub
                    If chn = 1 Or chn = 5 Then Debug.Print("Calc SSP chn " & (chn + 1).ToString)

                End If
            End If
            ' The relay moves to the next channel before its capture is restarted. When the USB
            ' link is flagged lost outside PTDBug, the error is logged and no capture restarts.
            If (PT.ChStatus(NextCh(chn)) = PTStatus.InProgress) And Not FirstImpReadings Then

                SetRelayToRecVandI(NextCh(chn))
                If (Not PTDBug And NoUSB) Then
                    LogError("Connection to LT Box Lost.  Unplug/plug the USB cable and restart the software", True, (chn + 1).ToString, PT.Block(chn).ToString)
                    Exit Sub
                End If

            End If
            SetRelayToRecVandI(NextCh(chn))


            ' The capture buffer is disposed and rebuilt from its stored description and device,
            ' then started. This goes to the next channel if it is in progress; otherwise the
            ' current channel records again.
            If PT.ChStatus(NextCh(chn)) = PTStatus.InProgress Then
                If Not (ADev.CapBuf(ADev.CapDeviceForChannel(SCChan(NextCh(chn)))) Is Nothing) Then ADev.CapBuf(ADev.CapDeviceForChannel(SCChan(NextCh(chn)))).Dispose()
                ADev.CapBuf(ADev.CapDeviceForChannel(SCChan(NextCh(chn)))) = New CaptureBuffer(ADev.CapBufdesc(ADev.CapDeviceForChannel(SCChan(NextCh(chn)))), ADev.CapDevice(ADev.CapDeviceForChannel(SCChan(NextCh(chn)))))

                ADev.CapBuf(ADev.CapDeviceForChannel(SCChan(NextCh(chn)))).Start(False)
                If chn = 1 Or chn = 5 Then Debug.Print("B Recording next chn " & (NextCh(chn) + 1).ToString)
            Else
                ADev.CapBuf(ADev.CapDeviceForChannel(SCChan(chn))).Dispose()
                ADev.CapBuf(ADev.CapDeviceForChannel(SCChan(chn))) = New CaptureBuffer(ADev.CapBufdesc(ADev.CapDeviceForChannel(SCChan(chn))), ADev.CapDevice(ADev.CapDeviceForChannel(SCChan(chn))))
                ADev.CapBuf(ADev.CapDeviceForChannel(SCChan(chn))).Start(False)
                If chn = 1 Or chn = 5 Then Debug.Print("C Recording chn " & (chn + 1).ToString)

            End If
            If ResetMeas(chn) Or RestartLoop Then Exit Sub
            If PilotToneAvgCounterChannel(chn) = 4 Then chn = chn

            ' Even indices are left samples; the loop also sums their squares for the RMS.
            For i = 0 To PT.RecSamples(PT.Block(chn)) - 1
                TimeArrayRealLeft(i) = LeftChannnelBuff(i * 2)
                LeftChannnelBuffer(i) = LeftChannnelBuff(i * 2)

                AvgnDataL = AvgnDataL + Math.Pow(CDbl(TimeArrayRealLeft(i)), 2)

            Next i

            ' RMS is sqrt(sum / N); samples 3 and -4 with N = 2 give sqrt(12.5), about 3.54.
            AvgnDataL = CSng(Math.Pow((AvgnDataL / PT.RecSamples(PT.Block(chn))), 0.5))
            AvgBlockSizeL = AvgnDataL
            ' nScale marks progress for the error log: 0 before this point, 5 after the left pass,
            ' 6 during the right pass.
            nScale = 5
            ' When troubleshooting, the left side is saved as the "I" wave and the right side as
            ' the "V" wave. Files are named by channel number and timer point under
            ' DataStoreRoot\TroubleShooting.
            If PT.TroubleShooting Then WriteMonoWaveFile(PT.RecSamples(PT.Block(chn)), LeftChannnelBuffer, DataStoreRoot & "\TroubleShooting\ch" & (chn + 1).ToString & "-" & PT.TimerPointNum(chn).ToString & " - I.wav")

            nScale = 6
            ' The same accumulator is reused for the right side, so it must be cleared here.
            AvgnDataL = 0
            For i = 0 To PT.RecSamples(PT.Block(chn)) - 1
                ' Odd indices are the right samples, mirroring the left pass.
                TimeArrayRealRight(i) = LeftChannnelBuff(i * 2 + 1)
                RightChannnelBuffer(i) = LeftChannnelBuff(i * 2 + 1)
                AvgnDataL = AvgnDataL + Math.Pow(CDbl(TimeArrayRealRight(i)), 2)
            Next
            AvgnDataL = CSng(Math.Pow((AvgnDataL / PT.RecSamples(PT.Block(chn))), 0.5))
            AvgBlockSizeR = AvgnDataL
            If PT.TroubleShooting Then WriteMonoWaveFile(PT.RecSamples(PT.Block(chn)), RightChannnelBuffer, DataStoreRoot & "\TroubleShooting\ch" & (chn + 1).ToString & "-" & PT.TimerPointNum(chn).ToString & "-V.wav")

            If chn = 1 Or chn = 5 Then Debug.Print("Return Data chn " & (chn + 1).ToString)

        Catch ex As Exception
            ' Errors are printed and logged only when TestStatus is 0; otherwise they are
            ' swallowed and the method ends normally.
            If PT.TestStatus = 0 Then
                Debug.Print("Error LoadFFTArrayFromStereroRecBuf Error = " & ErrorToString() & " chn = " & chn.ToString & " Pos = " & nScale.ToString)
                LogError("Error LoadFFTArrayFromStereroRecBuf Error = " & ErrorToString() & " chn = " & chn.ToString & " Pos = " & nScale.ToString, True, 0, 0)
            End If
        End Try
        ' Runs after a normal finish or a caught error; Exit Sub paths inside the Try skip it.
        FileClose(18)
    End Sub

End Class
