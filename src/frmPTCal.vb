' Generates calibration test tones, reads back recorded calibration audio and derives gain factors
' from it for a two-channel sound-card measurement. PlayTestTone writes a looping cosine to a WAV
' file and plays it through DirectSound on one side of a stereo output. PTCVal records a capture
' through StartCalRec and unpacks it with LoadFFTArrayFromStereoRecBufferForCal into the shared
' TimeArrayRealLeft and TimeArrayRealRight arrays. It then takes FFTs of those arrays and rescales
' row 1 of the shared IEQTable and VEQTable before the lookup tables are rebuilt.
' GetCrestFactorInDB separately reads a recorded calibration WAV and reports peak-to-RMS ratios.
Imports Microsoft.VisualBasic.Compatibility
Partial Friend Class frmPTCal
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Val reads the leading number from this box, so text with no number gives a tone level of 0
    ''' V.
    ''' </summary>
    Friend WithEvents txtTestToneVolts As System.Windows.Forms.TextBox

    ''' <summary>
    ''' Builds 131072 interleaved stereo frames of a cosine with a peak of 32766 on one side only
    ''' and saves them as CalTone.wav in the Cal folder. It then loads that file into the
    ''' DirectSound play buffer of the channel's mapped device, where it loops until stopped
    ''' elsewhere. Even Ch values use the left slot and are panned full left; odd values use the
    ''' right slot and are panned full right.
    ''' </summary>
    Public Sub PlayTestTone(ByVal Ch As Short, ByVal TestFreq As Single)
        'This sub plays out a pure tone by loading up an array with a cos function generated on the fly
        Dim NumP As Integer
        Dim BaseFreq As Single
        Dim FreqMult As Integer
        Dim SampRate As Long
        Dim ChDataArray() As Short
        Dim ChDataCmplx() As Exocortex.DSP.Complex
        Dim Z As Long
        Dim TestToneV As Single
        Dim CalPath As String
        TestToneV = Val(Me.txtTestToneVolts.Text)
        ' The tone is snapped to a whole number of cycles per 131072 samples so that the looped
        ' buffer joins without a jump. With a rate of 44100, BaseFreq is about 0.3365 Hz, and a
        ' 1000 Hz request becomes 2972 cycles, or about 999.95 Hz.
        NumP = 128 * 1024
        BaseFreq = AxisInfo.SampRate / NumP
        FreqMult = Math.Round(TestFreq / BaseFreq)
        ' From here SampRate holds the frame count, not a rate; the interleaved array needs two
        ' Shorts per frame.
        SampRate = NumP
        ReDim ChDataArray(2 * SampRate)
        TestFreq = FreqMult * BaseFreq
        ReDim ChDataCmplx(SampRate - 1)
        If My.Computer.FileSystem.DirectoryExists(DataStoreRoot & "\Cal") = False Then
            My.Computer.FileSystem.CreateDirectory(DataStoreRoot & "\Cal")
        End If
        CalPath = DataStoreRoot & "\Cal\CalTone.wav"
        For Z = 0 To SampRate - 1
            If Ch Mod 2 = 0 Then
                ' A peak of 32766 keeps every sample inside the Short range, so the conversion
                ' from Double cannot overflow.
                ChDataArray(2 * Z) = Math.Cos(2 * 3.141592654 * TestFreq * Z / 44100) * 32766
                ChDataArray(2 * Z + 1) = 0
                ChDataCmplx(Z).Re = ChDataArray(2 * Z)
            Else
                ChDataArray(2 * Z) = 0
                ChDataArray(2 * Z + 1) = Math.Cos(2 * 3.141592654 * TestFreq * Z / 44100) * 32766
                ChDataCmplx(Z).Re = ChDataArray(2 * Z + 1)
            End If
        Next Z
        ' The file is written as 2 channels, and the SecondaryBuffer constructor below takes its
        ' format from this file.
        WriteWaveFile(SampRate, 2, ChDataArray, CalPath)
        With ADev
            .PlayBuf(.PlayDeviceForChannel(Ch)) = New Microsoft.DirectX.DirectSound.SecondaryBuffer(CalPath, .PlayBufdesc, .PlayDevice(.PlayDeviceForChannel(Ch)))
            ' DirectSound volume is in hundredths of a dB, from -10000 up to 0, so the bracketed
            ' dB sum must not rise above 0. A tone of 0 V (Log10 of zero is negative infinity)
            ' plays at -10000, silence. For 1 V the log term is 0 and the volume is 100 *
            ' (PTAmp1VLeveldB(Ch) + 3).
            .PlayBuf(.PlayDeviceForChannel(Ch)).Volume = Math.Max(-10000, 100 * (20 * Math.Log10(TestToneV) + PTAmp1VLeveldB(Ch) + 3))

            ' The full pan matches the side that holds the non-zero samples.
            If Ch Mod 2 = 0 Then
                .PlayBuf(.PlayDeviceForChannel(Ch)).Pan = -10000
            Else
                .PlayBuf(.PlayDeviceForChannel(Ch)).Pan = 10000
            End If
            ' With either debug flag set, the buffer is loaded and its level and pan are set, but
            ' it is not started.
            If PTDBug = False And PTDBug2 = False Then
                .PlayBuf(.PlayDeviceForChannel(Ch)).Play(0, Microsoft.DirectX.DirectSound.BufferPlayFlags.Looping)
            End If
        End With
        ' Returns only after playback has had 0.1 s to run.
        PauseTimer(0.1)
    End Sub

    ''' <summary>
    ''' Reads 16-bit interleaved stereo samples from PTCalFile2.wav in the Cal folder. It returns
    ''' 20·log10(peak/RMS) through the ByRef arguments: the first sample of each frame for LCrestDB
    ''' and the second for RCrestDB. A pure sine gives about 3.01 dB, because a peak of 32766 over
    ''' an RMS of about 23169 is about 1.414.
    ''' </summary>
    Public Sub GetCrestFactorInDB(ByRef LCrestDB As Single, ByRef RCrestDB As Single)
        ' This sub reads in the Test Tone file and calculates the crest factor in dB

        Dim ChunkID As New VB6.FixedLengthString(4)
        Dim RiffType As New VB6.FixedLengthString(4)
        Dim FmtID As New VB6.FixedLengthString(4)
        Dim DataID As New VB6.FixedLengthString(4)
        Dim ChunkSize As Integer
        Dim WaveType As Short
        Dim Channels As Short
        Dim SamplesPerSec As Integer
        Dim AvgBytesPerSec As Integer
        Dim BlockAlign As Short
        Dim BitsPerSample As Short
        Dim ChTempSInt As Short
        Dim LChTempSInt As Short
        Dim DataCounter As Integer
        Dim TotalSamples As Integer
        Dim LRxVRMS As Single
        Dim RRxVRMS As Single
        Dim LTempNumVal As Integer
        Dim RTempNumVal As Integer
        Dim LPeakVal As UInteger
        Dim RPeakVal As UInteger

        ChunkID.Value = "RIFF"
        RiffType.Value = "WAVE"
        FmtID.Value = "fmt"
        ChunkSize = 16
        WaveType = 1
        Channels = 1
        BlockAlign = 2
        SamplesPerSec = AxisInfo.SampRate
        BitsPerSample = 16
        AvgBytesPerSec = BlockAlign * BitsPerSample / 8
        AvgBytesPerSec = AxisInfo.SampRate * BlockAlign * 2
        DataID.Value = "data"

        FileOpen(8, DataStoreRoot & "\Cal\PTCalFile2.wav", OpenMode.Binary)

        LRxVRMS = 0
        RRxVRMS = 0
        LPeakVal = 0
        RPeakVal = 0

        ' In a canonical 44-byte WAV header, the 1-based bytes 41 to 44 hold the data size in
        ' bytes and the samples begin at byte 45. The file must therefore have no extra chunks
        ' before its data.
        FileGet(8, TotalSamples, 41)
        Seek(8, 45)

        ' Each stereo frame is 4 bytes; for example, 524288 bytes is 131072 frames, and the loop
        ' reads 131071 of them. After the loop, DataCounter is one past its end value, and that
        ' value is the divisor for the mean.
        For DataCounter = 1 To TotalSamples / 4 - 1 'Total number of data
            FileGet(8, ChTempSInt)
            FileGet(8, LChTempSInt)

            ' The squares accumulate in a Single, so large sums keep only about seven significant
            ' digits.
            LRxVRMS = LRxVRMS + (ChTempSInt ^ 2)
            RRxVRMS = RRxVRMS + (LChTempSInt ^ 2)
            If Math.Abs(ChTempSInt) > LPeakVal Then
                LPeakVal = Math.Abs(ChTempSInt)
            End If
            If Math.Abs(LChTempSInt) > RPeakVal Then
                RPeakVal = Math.Abs(LChTempSInt)
            End If
        Next DataCounter

        ' The RMS values are stored as Integer and so are rounded to whole sample units. A silent
        ' channel gives 0 here, and its crest value below comes out as NaN.
        LTempNumVal = Math.Pow(LRxVRMS / DataCounter, 0.5)
        RTempNumVal = Math.Pow(RRxVRMS / DataCounter, 0.5)

        FileClose(8)

        LCrestDB = 20 * Math.Log10(LPeakVal / LTempNumVal)
        RCrestDB = 20 * Math.Log10(RPeakVal / RTempNumVal)

    End Sub

    ''' <summary>
    ''' Waits for the channel's capture buffer to stop and reads it from byte offset 2000. It splits
    ''' the first RecSamples interleaved 16-bit frames into TimeArrayRealLeft (even samples) and
    ''' TimeArrayRealRight (odd samples). Both arrays are resized first, so after an early exit or
    ''' an error they hold zeros. Freq only names the troubleshooting file.
    ''' </summary>
    Public Sub LoadFFTArrayFromStereoRecBufferForCal(ByVal chn As Short, ByVal RecSamples As Integer, ByVal Freq As Single)
        'Data is loaded into an array
        ReDim TimeArrayRealLeft(RecSamples)
        ReDim TimeArrayRealRight(RecSamples)
        Dim TempByteArray() As Byte = Nothing
        Dim NumPts As Integer
        Dim TempPtr As Integer
        Dim i As Long
        Dim CapPos As Integer
        Dim BufferSize As Integer
        Dim chnstr As String
        Dim ShortData() As Short
        Dim TempInt As Integer
        Dim DevCaps As Microsoft.DirectX.DirectSound.CaptureBufferCaps

        ' Taken before the remapping, so the troubleshooting file name carries the caller's
        ' channel number.
        chnstr = chn.ToString
        If VandI Then
            chn = SCChan(chn)
        End If
        Try
            If ADev.CapBuf(ADev.CapDeviceForChannel(chn)) Is Nothing Then
                Exit Sub
            End If
            ' Pumps the message loop while waiting, so the form stays responsive until capture
            ' ends.
            Do While ADev.CapBuf(ADev.CapDeviceForChannel(chn)).Capturing
                My.Application.DoEvents()
            Loop
            ADev.CapBuf(ADev.CapDeviceForChannel(chn)).GetCurrentPosition(CapPos, TempPtr)

            DevCaps = ADev.CapBuf(ADev.CapDeviceForChannel(chn)).Caps
            BufferSize = DevCaps.BufferBytes
            NumPts = BufferSize / 2
            ' The read starts 2000 bytes (500 stereo frames) into the buffer and returns
            ' BufferSize bytes.
            TempByteArray = ADev.CapBuf(ADev.CapDeviceForChannel(chn)).Read(2000, GetType(Byte), Microsoft.DirectX.DirectSound.LockFlag.None, BufferSize)

            ReDim ShortData(RecSamples * 2)
            ' The copy moves 4 bytes per frame; for example, RecSamples of 65536 copies 262144
            ' bytes. If the read array is shorter than that, BlockCopy throws and the Catch logs
            ' the error.
            Buffer.BlockCopy(TempByteArray, 0, ShortData, 0, 4 * RecSamples)

            For i = 0 To RecSamples - 1
                TimeArrayRealLeft(i) = ShortData(i * 2)
                TimeArrayRealRight(i) = ShortData(i * 2 + 1)
            Next i
            If PT.TroubleShooting Then
                WriteWaveFile(RecSamples, 2, ShortData, DataStoreRoot & "\cal\ImpMeasI-V Freq" & Freq.ToString("0.00") & " Ch" & chnstr & ".wav")
            End If
        Catch
            ' When VandI is set, chn here is the remapped channel, not the caller's.
            LogError("Error LoadFFTArrayFromStereroRecBuffer Error = " & ErrorToString(), True, CShort(chn + 1), PT.Block(chn))
        End Try

    End Sub

    ''' <summary>
    ''' Unpacks frames the same way as LoadFFTArrayFromStereoRecBufferForCal, but takes the read
    ''' offset from passnum. It always writes the frames to calTone.wav, the file PlayTestTone
    ''' writes apart from letter case.
    ''' </summary>
    Public Sub LoadFFTArrayFromStereoRecBufferForCalOld(ByVal chn As Short, ByVal FFTSamples As Integer, ByVal passnum As Short)
        'Data is loaded into an array
        ReDim TimeArrayRealLeft(FFTSamples)
        ReDim TimeArrayRealRight(FFTSamples)
        Dim TempByteArray() As Byte = Nothing
        Dim NumPts As Integer
        Dim TempPtr As Integer
        Dim i As Long
        Dim CapPos As Integer
        Dim BufferSize As Integer
        Dim GetPos As Integer
        Dim ShortData() As Short
        Dim DevCaps As Microsoft.DirectX.DirectSound.CaptureBufferCaps

        If VandI Then
            chn = SCChan(chn)
        End If
        Try
            If ADev.CapBuf(ADev.CapDeviceForChannel(chn)) Is Nothing Then
                Exit Sub
            End If
            Do While ADev.CapBuf(ADev.CapDeviceForChannel(chn)).Capturing
                My.Application.DoEvents()
            Loop
            ADev.CapBuf(ADev.CapDeviceForChannel(chn)).GetCurrentPosition(CapPos, TempPtr)

            DevCaps = ADev.CapBuf(ADev.CapDeviceForChannel(chn)).Caps
            BufferSize = DevCaps.BufferBytes
            NumPts = BufferSize / 2
            ' passnum 1 reads from offset 0; passnum 2 with FFTSamples of 65536 reads from offset
            ' 65536, which Read takes as a byte position.
            GetPos = (passnum - 1) * FFTSamples
            Debug.Print(passnum.ToString & " CaptPos = " & CapPos.ToString & " GetPos = " & GetPos.ToString)

            TempByteArray = ADev.CapBuf(ADev.CapDeviceForChannel(chn)).Read(GetPos, GetType(Byte), Microsoft.DirectX.DirectSound.LockFlag.None, BufferSize)

            ReDim ShortData(FFTSamples * 2)
            Buffer.BlockCopy(TempByteArray, 0, ShortData, 0, 4 * FFTSamples)
            For i = 0 To FFTSamples - 1
                TimeArrayRealLeft(i) = ShortData(i * 2)
                TimeArrayRealRight(i) = ShortData(i * 2 + 1)
            Next i
            WriteWaveFile(FFTSamples, 2, ShortData, DataStoreRoot & "\cal\calTone.wav")
        Catch
            LogError("Error LoadFFTArrayFromStereroRecBuffer Error = " & ErrorToString(), True, CShort(chn + 1), PT.Block(chn))
        End Try

    End Sub
    ''' <summary>
    ''' Calibrates one channel against a known load. It records voltage and current together, takes
    ''' a 65536-point FFT of each, and scales row 1 of IEQTable and VEQTable twice: first by the
    ''' tone bin, then by weighted totals over 20 Hz to 22 kHz. No path assigns the result, so
    ''' callers get 0; the work is the table changes, a check CSV and the low-level warnings.
    ''' </summary>
    Public Function PTCVal(ByVal ChNum As Short, ByVal ActualV As Single, ByVal ToneBin As Single, ByVal CalLoadImp As Single) As Single

        Dim Z As Integer
        Dim PTCalArray(5) As Single
        Dim FFTPts As Integer = 65536
        Dim ac As Object
        Dim ChanCalG As Single
        Dim ChanCalGV As Single
        Dim RecSamps As Integer
        Dim chn As Short
        Dim FTRes As Single
        Dim TempSampDiv As Object
        Dim Sum As Single
        Dim SumI As Single
        Dim DataArray9V() As Exocortex.DSP.Complex
        Dim DataArray9I() As Exocortex.DSP.Complex

        If My.Computer.FileSystem.DirectoryExists(DataStoreRoot & "\Cal") = False Then
            My.Computer.FileSystem.CreateDirectory(DataStoreRoot & "\Cal")
        End If


        Try

            ' This is the bin width in Hz. At a rate of 44100 each bin is about 0.673 Hz, so the
            ' 20 Hz to 22 kHz sums below cover bins 30 to 32694.
            FTRes = AxisInfo.SampRate / FFTPts
            ReDim DataArray9I(FFTPts - 1)
            ReDim DataArray9V(FFTPts - 1)
            RecSamps = FFTPts

            'This sub records recsamples at maxsamp rate
            Try
                SetRelayToRecVandI(ChNum)

                ' This exit, like the one after a failed recording, leaves both tables unchanged.
                If NoUSB Then
                    MsgBox("Connection to LT Box Lost.  Unplug/plug the USB cable and restart the software")
                    Exit Function
                End If

                PauseTimer(0.1)
                StartCalRec(ChNum, True, RecSamps, False)
                ' Waits on the capture device mapped through SCChan(ChNum), the same mapping the
                ' load routine applies when VandI is set.
                Do While ADev.CapBuf(ADev.CapDeviceForChannel(SCChan(ChNum))).Capturing
                    System.Windows.Forms.Application.DoEvents()
                Loop
            Catch ex As Exception
                LogError("Error PTCVal StartRec  Error = " & ErrorToString(), True, CShort(ChNum + 1), PT.Block(ChNum))
                ' Like a lost USB connection, a failed recording leaves the EQ tables unchanged.
                Exit Function
            End Try
            LoadFFTArrayFromStereoRecBufferForCal(ChNum, RecSamps, 1.0)
            ' Current comes from the right input only for even channels in current-monitor-only
            ' mode; otherwise it comes from the left. Voltage is always taken from the right
            ' input.
            If CMonOnly = True And ChNum Mod 2 = 0 Then
                For Z = 0 To FFTPts - 1
                    DataArray9I(Z).Re = TimeArrayRealRight(Z)
                    DataArray9I(Z).Im = 0
                Next Z
            Else
                For Z = 0 To FFTPts - 1
                    DataArray9I(Z).Re = TimeArrayRealLeft(Z)
                    DataArray9I(Z).Im = 0
                Next Z
            End If

            ' The transform runs in place, so from here on DataArray9I holds the current spectrum,
            ' not time samples.
            Exocortex.DSP.Fourier.FFT(DataArray9I, FFTPts, Exocortex.DSP.FourierDirection.Forward)
            ' ToneBin is a Single, so using it as an index converts it to a whole bin number.
            ac = DataArray9I(ToneBin).GetModulus
            ' This factor makes the tone's current magnitude read 1/CalLoadImp. For example, a bin
            ' magnitude of 40000 with a 4 ohm load gives a factor of 1/160000.
            ChanCalG = (1 / CalLoadImp / DataArray9I(ToneBin).GetModulus)
            ' Columns 0 to 33 are the 34 table points; row 1 holds the gains, and row 0, printed
            ' below as Freq, holds their frequencies.
            For Z = 0 To 33
                IEQTable(ChNum, 1, Z) = IEQTable(ChNum, 1, Z) * ChanCalG
            Next Z
            For Z = 0 To FFTPts - 1
                DataArray9V(Z).Re = TimeArrayRealRight(Z)
                DataArray9V(Z).Im = 0
            Next Z


            Exocortex.DSP.Fourier.FFT(DataArray9V, FFTPts, Exocortex.DSP.FourierDirection.Forward)
            ' This factor makes the tone's voltage magnitude read 1.
            ChanCalGV = (1 / DataArray9V(ToneBin).GetModulus)
            For Z = 0 To 33
                VEQTable(ChNum, 1, Z) = VEQTable(ChNum, 1, Z) * ChanCalGV
            Next Z

            'Now we calculate the envelope of the spectrum so that we set the cal to the ODrawrms measurement which is set
            'by the AvgV drawrms
            FillEQLookUpTable(ChNum, PT.RecSamples(PT.Block(ChNum)))
            ' TempSampDiv maps an FFT bin to the lookup index for the block's recording length. If
            ' that length is 131072, bin Z reads lookup entry 2Z. The lookup was just filled from
            ' the tone-scaled tables.
            TempSampDiv = PT.RecSamples(PT.Block(ChNum)) / FFTPts
            ' Sums each squared bin magnitude times the squared EQ gain; the table is then divided
            ' by the square root of the sum, so this weighted voltage total becomes 1.
            For Z = CInt(20 / FTRes) To CInt(22000 / FTRes)
                Sum = Sum + DataArray9V(Z).GetModulusSquared * ((VEQLookUp(ChNum, TempSampDiv * Z)) ^ 2)
            Next Z
            Sum = Sum ^ 0.5
            ChanCalGV = 1 / Sum
            For Z = 0 To 33
                VEQTable(ChNum, 1, Z) = VEQTable(ChNum, 1, Z) * ChanCalGV
                Debug.Print("PCTVal2 VEQTable Freq " & VEQTable(ChNum, 0, Z).ToString & " Val " & VEQTable(ChNum, 1, Z).ToString)
            Next Z

            ' Uses IEQLookUp as filled above, after the tone scaling. ChanCalG then makes SumI
            ' times ChanCalG equal 1/CalLoadImp, matching the voltage normalization.
            For Z = CInt(20 / FTRes) To CInt(22000 / FTRes)
                SumI = SumI + DataArray9I(Z).GetModulusSquared * ((IEQLookUp(ChNum, TempSampDiv * Z)) ^ 2)
            Next Z
            SumI = SumI ^ 0.5
            ChanCalG = 1 / CalLoadImp / SumI
            For Z = 0 To 33
                IEQTable(ChNum, 1, Z) = IEQTable(ChNum, 1, Z) * ChanCalG
            Next Z

            'need to rescl LookUptables

            'Now we calculate the envelope the applied V/I measured during the Hall Measurements
            FillEQLookUpTable(ChNum, PT.RecSamples(PT.Block(ChNum)))
            Sum = 0

            For Z = CInt(20 / FTRes) To CInt(22000 / FTRes)
                Sum = Sum + (DataArray9V(Z).GetModulusSquared() * ((VEQLookUp(ChNum, Z)) ^ 2))
            Next Z
            Sum = Sum * 32768

            'Dumping Data to File to view results.
            Debug.Print(ToneBin.ToString & "," & DataArray9I(ToneBin).GetModulus.ToString & "," & DataArray9V(ToneBin).GetModulus.ToString)
            ' Writes one row per bin up to 18 kHz with raw and EQ-weighted magnitudes for both
            ' signals, in a file named with the 1-based channel number.
            FileOpen(15, DataStoreRoot & "\Cal\check EQ Curves" & (ChNum + 1).ToString & ".csv", OpenMode.Output)
            WriteLine(15, "Bin", "Freq", "FFT I", "IEQLookup", "FFT I*EQ ", "FFT V", "VEQLookup", "FFT V*EQ ")
            For Z = 0 To CInt(18000 / FTRes)
                WriteLine(15, Z, Format(Z * FTRes, "0.00"), DataArray9I(Z).GetModulus.ToString, IEQLookUp(ChNum, Z).ToString, DataArray9I(Z).GetModulus * CDbl(IEQLookUp(ChNum, Z).ToString), DataArray9V(Z).GetModulus.ToString, VEQLookUp(ChNum, Z).ToString, (DataArray9V(Z).GetModulus * VEQLookUp(ChNum, Z)).ToString)
            Next Z
            FileClose(15)

            ' The thresholds are raw FFT magnitudes at the tone bin, and the voltage check is
            ' skipped in current-monitor-only mode. The tables are already rescaled by the time
            ' these warnings appear.
            If DataArray9V(ToneBin).GetModulus < 50000 And CMonOnly = False Then MsgBox("Warning the voltage measurement is low.  Calibration may not be valid.  Check setup and Redo Calibration.")
            If DataArray9I(ToneBin).GetModulus < 20000 Then MsgBox("Warning the current measurement is low.  Calibration may not be valid.  Check setup and Redo Calibration.")

            ' Restores every block's record length to GlobalRecSamps, then rebuilds the audio
            ' devices for normal measurement.
            For chn = 0 To CShort(UBound(PT.Block))
                PT.RecSamples(chn) = GlobalRecSamps
            Next chn

            Call SetUpAudioDevices()


        Catch
            LogError("Error PTCVal  Error = " & ErrorToString, True, CShort(ChNum + 1), PT.Block(ChNum))
            MsgBox("An Error Occurred in the calibration routine  Error = " & ErrorToString())
            ' With no arguments, FileClose closes every file opened with FileOpen, including the
            ' CSV if the error occurred while it was being written.
            FileClose()
            Exit Function
        End Try

    End Function
End Class
