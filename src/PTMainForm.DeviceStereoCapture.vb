Imports Exocortex.DSP
Imports Microsoft.DirectX.DirectSound
Imports Microsoft.DirectX

Partial Friend Class PTMainForm
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Fills TimeArrayRealLeft and TimeArrayRealRight for device CurDev, which owns channels
    ''' CurDev*2 (left) and CurDev*2+1 (right). Both arrays are recreated on every call, so any
    ''' channel that is skipped below is left holding zeros.
    ''' </summary>
    Public Sub LoadFFTArrayFromStereoRecBuffer(ByVal CurDev As Short)

        Dim BufferByte() As Byte = Nothing
        Dim ByteIndexStart, ByteIndexStop As Integer
        Dim i, LastIndexPlusOne As Long
        Dim LeftChBytes As Integer
        Dim sum As Single

        TimeArrayRealLeft = New Single(PT.RecSamples(PT.Block(CurDev * 2))) {} ' Stores the data for the time array for the FFT

        ' The loops below read TempBuf up to index 2*RecSamples-1, so RecSamples must not exceed
        ' SamplesToRetrieve.
        Dim SamplesToRetrieve As Integer = GetRecSamples(CurDev * 2) 'GetRecSamples was added to cover the multiblock situation

        Dim TempBuf(SamplesToRetrieve * 2) As Short
        Dim TempChLeft(SamplesToRetrieve) As Short
        Dim TempChRight(SamplesToRetrieve) As Short

        Try

            ' For VorI recording the buffer has to be changed to record data for Voltage and current

            If VandI Then 'If storing V and I then exex this code for VandI setup
                TimeArrayRealRight = New Single(PT.RecSamples(PT.Block(CurDev * 2))) {} ' Stores the data for the time array for the FFT
                BufferByte = Play_Rec.ADev.CapBuf(Play_Rec.ADev.CapDeviceForChannel(CurDev * 2)).Read(0, GetType(System.Byte), CType(0, LockFlag), Play_Rec.ADev.CapBuf(Play_Rec.ADev.CapDeviceForChannel(CurDev * 2)).Caps.BufferBytes)
                ' The data is 16-bit interleaved stereo, so one sample on both channels takes 4
                ' bytes. For example, 4096 samples is 16384 bytes, which fills 8192 shorts.
                System.Buffer.BlockCopy(BufferByte, 0, TempBuf, 0, 4 * SamplesToRetrieve) ' Use this code to copy the incoming byte array into a sort array, We have to use samplestoretrieve(GetRecSamples) instead of .RecSamples because we are acting on one channela at a time but getting data for both
                ' The buffer is read before capture restarts. Start(False) runs once through the
                ' buffer without looping.
                Play_Rec.ADev.CapBuf(Play_Rec.ADev.CapDeviceForChannel(CurDev * 2)).Start(False) 'Start recording

                'Now copy the new Short array into a Double array
                For i = 0 To PT.RecSamples(PT.Block(CurDev * 2)) - 1
                    ' Even shorts hold the left channel and odd shorts hold the right. The left
                    ' channel is written out as the "- I" file and the right as the "- V" file.
                    TimeArrayRealLeft(i) = TempBuf(i * 2)
                    TempChLeft(i) = TempBuf(i * 2)
                    sum = sum + TimeArrayRealLeft(i) ^ 2
                Next
                ' This is the root mean square, not a plain average. For example, samples 3 and -4
                ' give sqrt((9+16)/2), about 3.54.
                sum = (sum / PT.RecSamples(PT.Block(CurDev * 2))) ^ 0.5 ' does the average of the left channel

                If PT.TroubleShooting Then WriteMonoWaveFile(SamplesToRetrieve, TempChLeft, DataStoreRoot & "\TroubleShooting\" & "- I.wav")

                sum = 0
                For i = 0 To PT.RecSamples(PT.Block(CurDev * 2)) - 1
                    TimeArrayRealRight(i) = TempBuf(i * 2 + 1)
                    TempChRight(i) = TempBuf(i * 2 + 1)
                    sum = sum + TimeArrayRealRight(i) ^ 2
                Next
                sum = (sum / PT.RecSamples(PT.Block(CurDev * 2))) ^ 0.5 ' this is the average of the right

                If PT.TroubleShooting Then WriteMonoWaveFile(SamplesToRetrieve, TempChRight, DataStoreRoot + "\TroubleShooting\" + "- V.wav")

            Else
                ' Leaves without an error, with the left array already reset to zeros.
                If Play_Rec.ADev.CapBuf(Play_Rec.ADev.CapDeviceForChannel(CurDev * 2)) Is Nothing Then Exit Sub
                TimeArrayRealRight = New Single(PT.RecSamples(PT.Block(CurDev * 2 + 1))) {} ' Stores the data for the time array for the FFT

                'This added code copy's only the last block  so that the FT analysis can be done 
                Dim LastByteIndexPlusOne As Integer
                Dim CapPosition As Integer, PlayPosition As Integer
                Dim PlayBufferSizeInBytes As Integer

                'Thsi converts the number of samples to the number of butes for the left and right channel together.  Four bytres per sample
                Play_Rec.ADev.CapBuf(Play_Rec.ADev.CapDeviceForChannel(CurDev * 2)).GetCurrentPosition(LastByteIndexPlusOne, CapPosition)
                Play_Rec.ADev.PlayBuf(Play_Rec.ADev.PlayDeviceForChannel(CurDev * 2)).GetCurrentPosition(ByteIndexStop, PlayPosition)

                PlayBufferSizeInBytes = Play_Rec.ADev.CapBuf(Play_Rec.ADev.CapDeviceForChannel(CurDev * 2)).Caps.BufferBytes ' The amount of data in the bufer in bytes
                LeftChBytes = CInt(PlayBufferSizeInBytes / 2)
                CapPosition = CapPosition
                ' The capture buffer is circular, so the start position wraps. For example, with a
                ' 65536-byte buffer, a read position of 4000 and 2048 samples: 4000-8192 = -4192,
                ' which becomes 61344.
                If (CapPosition - (4 * SamplesToRetrieve)) < 0 Then
                    ByteIndexStart = PlayBufferSizeInBytes + CapPosition - (4 * SamplesToRetrieve)
                Else
                    ByteIndexStart = CapPosition - (4 * SamplesToRetrieve)
                End If

                ' Only the first 4*SamplesToRetrieve bytes are used. These are the newest complete
                ' frames, ending at the read position.
                BufferByte = Play_Rec.ADev.CapBuf(Play_Rec.ADev.CapDeviceForChannel(CurDev * 2)).Read(ByteIndexStart, GetType(System.Byte), CType(0, LockFlag), PlayBufferSizeInBytes)
                System.Buffer.BlockCopy(BufferByte, 0, TempBuf, 0, 4 * SamplesToRetrieve) ' Use this code to copy the incoming byte array into a short array

                ' A channel that is not in progress keeps a zeroed time array and is not written
                ' to the troubleshooting file.
                If PT.ChStatus(CurDev * 2) = PTStatus.InProgress Then
                    For i = 0 To PT.RecSamples(PT.Block(CurDev * 2)) - 1
                        TimeArrayRealLeft(i) = TempBuf(i * 2)
                        TempChLeft(i) = TempBuf(i * 2)
                        sum = sum + TimeArrayRealLeft(i) ^ 2
                    Next
                    sum = (sum / PT.RecSamples(PT.Block(CurDev * 2))) ^ 0.5 ' does the average of the left channel

                    If PT.TroubleShooting Then WriteMonoWaveFile(SamplesToRetrieve, TempChLeft, DataStoreRoot & "\TroubleShooting\" & "- C.wav")
                    If PT.TroubleShooting Then WriteMonoWaveFile(SamplesToRetrieve, TempChLeft, DataStoreRoot & "\TroubleShooting\" & "Rec Data Ch-" + (CurDev * 2).ToString + ".wav")
                End If

                sum = 0
                'Since we changed from stero recording to only one at a time when recording case statement need to be changed to reflect this.
                If PT.ChStatus(CurDev * 2 + 1) = PTStatus.InProgress Then
                    For i = 0 To PT.RecSamples(PT.Block(CurDev * 2 + 1)) - 1
                        TimeArrayRealRight(i) = TempBuf(i * 2 + 1)
                        TempChRight(i) = TempBuf(i * 2 + 1)
                        sum = sum + TimeArrayRealRight(i) ^ 2
                    Next
                    sum = (sum / PT.RecSamples(PT.Block(CurDev * 2))) ^ 0.5 ' this is the average of the right
                End If
                ' This is written even when the right channel was skipped, in which case the file
                ' holds silence.
                If PT.TroubleShooting Then WriteMonoWaveFile(SamplesToRetrieve, TempChRight, DataStoreRoot & "\TroubleShooting\" & "Rec Data Ch-" + (CurDev * 2 + 1).ToString + ".wav")

            End If
        Catch ex As Exception
            ' The error is logged and swallowed, so the time arrays may be only partly filled.
            LogError("Error LoadFFTArrayFromStereroRecBuffer Error = " & ErrorToString(), True, CurDev * 2, PT.Block(CurDev * 2))
        End Try

    End Sub ' Loads the channel specific time array used in the FORTRAN

    ''' <summary>
    ''' Returns the other channel of the same stereo pair, for example 4 gives 5 and 7 gives 6.
    ''' </summary>
    Function AdjChn(ByVal Chn As Short) As Short
        If Chn Mod 2 = 0 Then
            AdjChn = Chn + 1
        Else : AdjChn = Chn - 1
        End If
    End Function
    'This function is used to get an inital reading of each channel to be used as a reference impedance reading

    Function GetInitalRefImpReading(ByVal Chn As Short) As Single
        Dim AvgNumber As Short, j As Integer
        Dim TestSum, FRes As Single
        Dim TempTimeArray(), TempFreqArray() As Exocortex.DSP.Complex
        Dim OldStrg As String
        Dim TempTimeArrayReal() As Short
        Dim HireLoopIndex As Short

        ' In debug mode the nominal impedance is returned and no measurement is made.
        If PTDBug = True Then
            GetInitalRefImpReading = PT.NomImp(PT.Block(Chn))   '' For Debug purposes
            Exit Function
        End If

        ' Saves the form caption so it can be restored after the progress text below.
        OldStrg = Text
        ' If you re-measure the initial ref imp value you have to avoid the sub LoadFFTArrayFromStereoRecBuf
        'using the data that gets measured when the system is going into standby.  RecSamples corresponds to the pilot tone period so here
        'we force the REC loop to hold for an entire Pilot Tone Period so that the AVGing occurs from complete set of data this is important for
        'collecting the resonance frequency info during the inital measurement or re-measurement and has not effect when the AvgNumb < Buffer Size
        FRes = CSng(44100 / PT.RecSamples(PT.Block(Chn))) 'sample rate / buffer size = FRequency resolution of FFT
        ' FFT bin holding the pilot tone. For example, RecSamples 4096 gives FRes of about 10.77
        ' Hz, and a 1000 Hz tone gives 92.9, which rounds to bin 93.
        HireLoopIndex = CSng(PT2.PilotToneFreq(PT.Block(Chn)) / FRes)
        ReDim TempTimeArray(PT.RecSamples(PT.Block(Chn)) - 1)
        ReDim TempFreqArray(PT.RecSamples(PT.Block(Chn)) - 1)
        ReDim TempTimeArrayReal(PT.RecSamples(PT.Block(Chn)) - 1)

        SetRelayToRecVandI(Chn)
        SetUpAudioDevices()

        SetDeviceOutputLevels(CShort(Math.Floor(Chn / 2)))
        PlayPilotTone(Chn)

        ' The relays, devices, levels and tone must all be set up before capture starts, and the
        ' settle delay keeps switching noise out of the first pass.
        PauseTimer(0.3)   ' allows relay Chanels to settle

        ' If we measure the initial Ref Imp then we would not know how many samples we need then we need to multiple the pilot tone samples
        'by the number of times were want to average.
        Play_Rec.ADev.SamplesToRecord(Play_Rec.ADev.CapDeviceForChannel(SCChan(Chn))) = PT.RecSamples(PT.Block(Chn)) * 1 + 1000

        Play_Rec.ADev.CapBuf(Play_Rec.ADev.CapDeviceForChannel(SCChan(Chn))).Start(True)

        ' These are running sums over all passes, so they must start at zero.
        PToneCurrent(Chn) = 0
        PToneVoltage(Chn) = 0

        'fff=true used in PTCalcMovAvg to print out the inital reference values measured
        If PT.RefImpAvgs(PT.Block(Chn)) < 2 Then
            ' At least two passes are always taken.
            AvgNumber = 2
        Else
            AvgNumber = PT.RefImpAvgs(PT.Block(Chn))
        End If

        For I As Short = 1 To AvgNumber

            Text = "Getting Initial Reference Impedance (" + I.ToString + ") for Channel " + (Chn + 1).ToString

            ' Waits 1.1 record periods. For example, 4096 samples take 4096/44100*1.1, about 0.10
            ' s.
            PauseTimer(PT.RecSamples(PT.Block(Chn)) / 44100 * 1.1) 'Wait for the buffer to fill at least one RecSample time period

            LoadFFTArrayFromStereoRecBuf(Chn, True, I) 'Places the current data from the rec buffer in to an array
            ' need to resdim the temp arrays after the array has been redimed in Load FFTArrayfromstereoreBuf
            ReDim TempTimeArray(PT.RecSamples(PT.Block(Chn)) - 1)
            ' ReDim without Preserve clears the imaginary parts, which the in-place FFT would
            ' otherwise carry over from the last pass.
            ReDim TempFreqArray(PT.RecSamples(PT.Block(Chn)) - 1)

            'TempTimeArray stores the FFT information TimeArrayReal stores the current data
            For j = 0 To PT.RecSamples(PT.Block(Chn)) - 1
                ' TempTimeArray gets the left (current) channel and TempFreqArray gets the right
                ' (voltage) channel. Exocortex FFT needs a power-of-two length.
                TempTimeArray(j).Re = TimeArrayRealLeft(j)
                TempFreqArray(j).Re = TimeArrayRealRight(j)
            Next

            'performs the FFT.  RecSamples is used becasue the FFTPTSamples VARIABLE shoudl only be used with the DATA SAMPLES Variable
            'In the case here we are only dealing with rec samples so FFtptsamples can not be used
            Fourier.FFT(TempTimeArray, PT.RecSamples(PT.Block(Chn)), FourierDirection.Forward)
            Fourier.FFT(TempFreqArray, PT.RecSamples(PT.Block(Chn)), FourierDirection.Forward)

            ' The magnitudes are summed rather than averaged. Both sums use the same pass count,
            ' so the count cancels in the V/I ratio.
            PToneCurrent(Chn) = PToneCurrent(Chn) + TempTimeArray(HireLoopIndex).GetModulus
            PToneVoltage(Chn) = PToneVoltage(Chn) + TempFreqArray(HireLoopIndex).GetModulus

        Next

        Play_Rec.ADev.CapBuf(Play_Rec.ADev.CapDeviceForChannel(SCChan(Chn))).Stop()


        StopPilotTone(Chn)

        ' When fff is False, the new reading is added onto the existing entry at the current point
        ' index.
        If fff Then
            PT2.PilotTonePtNum(Chn) = 0
            PToneImp(Chn, 1, PT2.PilotTonePtNum(Chn)) = 0 'Inializes the impedance varible to 0
        End If

        ' Impedance is V*VEQ/(IEQ*I). For example, V 200, I 50, VEQ 2 and IEQ 1 give 8. A zero
        ' current sum gives Infinity or NaN rather than an exception.
        PToneImp(Chn, 1, PT2.PilotTonePtNum(Chn)) = PToneImp(Chn, 1, PT2.PilotTonePtNum(Chn)) + PToneVoltage(Chn) * VEQLookUp(Chn, HireLoopIndex) / (IEQLookUp(Chn, HireLoopIndex) * PToneCurrent(Chn))
        'adds an extra zero in front of each reading so that way the it can be displayed on the plot without truncating the graph to the first reading
        PToneImp(Chn, 0, 0) = 0
        Debug.Print("Init Imp Reading chn " + (Chn + 1).ToString + " = " + PToneImp(Chn, 1, 0).ToString + " PTV " + PToneVoltage(Chn).ToString + " PTI " + PToneCurrent(Chn).ToString)

        PT2.PilotTonePtNum(Chn) = 1 'Added so that the PToneReading Array is indexed correctly so that you have two on the first plot and all of the scaling is correct
        'PTCalcMovAve always looks for the index before the current index to be the reference value for normivation of the current reading
        PT2.PilotToneNextMeasTimeInMinutes(Chn) = PT2.PilotTonePeriod(PT.Block(Chn))   'This is initially reset to 0 in framain
        PilotToneAvgCounterChannel(Chn) = PT.RefImpAvgs(PT.Block(Chn))
        Text = OldStrg
    End Function


End Class
