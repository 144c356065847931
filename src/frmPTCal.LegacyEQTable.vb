Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Exocortex.DSP
Imports System.IO
Partial Friend Class frmPTCal
    Inherits System.Windows.Forms.Form
    Dim CalBinns() As Single
    Public WithEvents lblRecNotice As System.Windows.Forms.Label

    Function GenerateEQTableOld(ByVal ChNum As Short, ByVal ActualV As Single, ByVal CalLoadImp As Single) As Boolean
        Const CalWaveFile As String = "\Cal\PTCalFile2.wav"
        'File to be used for the playing the calibration waveforms
        Dim CalFile As String
        Dim CRestFactordBLeft As Single
        Dim CRestFactordBRight As Single
        Dim CalFactor As Single
        Dim i As Short
        Dim j As UInteger
        Dim WF As Single
        Dim C As Single
        Dim CalFailed As Boolean = True

        Const LowBin As Integer = 2
        Const HighBin As Integer = 3
        Const NumOfErrorBins = 6
        Const CalFrequency As Single = 1000
        Const CalFileBlocks As Integer = 3
        Dim BinLevel As Single
        Dim Record_Coupled As Boolean

        Dim RGain As Single
        Dim WaveName As String = DataStoreRoot & "\Cal\PTCalFile2.wav"
        Dim ChannelNumber As Single
        Dim NewChannelNumber As Single

        Dim Amp As Integer
        Dim CalLowLim As Single
        Dim CalHighLim As Single
        Dim X1 As Single
        Dim X2 As Single
        Dim Y1 As Single
        Dim Y2 As Single
        Dim CalError As Exocortex.DSP.Complex()
        Dim FFTDeCalArr As Exocortex.DSP.Complex()
        Dim FFTArr As Exocortex.DSP.Complex()
        Dim SamplesPerBlock As Integer
        Dim FFTArrayLengthForCal As Integer
        Dim ARRAMP As Single()
        Dim ARRPHASE As Single()
        Dim VRMS As Single
        Dim IRMS As Single
        Dim TimeArrayShort As Short()
        Dim BinNum As Integer

        Dim CalSumSq As Single
        Dim VBinsSumSq As Single
        Dim CalSumSqR As Single
        Dim VBinsSumSqR As Single
        Dim CalCnt As Integer
        Dim VCal As Single
        Dim CalCntR As Integer
        Dim VCalR As Single

        Dim DeCalThreshhold As Single


        Dim j1 As Integer
        Dim FreqResVoltCal As Single
        Dim NumOfVBinsAvg As UInteger
        Dim NumOfIBinsAvg As UInteger
        Dim MinFreqI As UInteger
        Dim MinFreqV As UInteger
        Dim IStartBin As Integer
        Dim VStartBin As Integer
        Dim k As Integer
        Dim VSum As Single
        Dim ISum As Single
        Dim FloorBinForChMax As UInteger
        Dim FloorBinForChMaxVolts As UInteger
        Dim AvgIPFFT As Single
        Dim LastValue As Single
        Dim LastValue3 As Single
        Dim LastValue2 As Single
        Dim X3 As Single
        Dim Y3 As Single
        Dim increment As Single
        Dim EQLookUpIncrement As Single
        Dim dBV As Double
        Dim dBI As Double
        Dim LastBin As UInteger

        Dim Y() As Single

        'Note: All frequency values are first converted to a bin number using the
        ' frequency resolution of the FFT values for the EQ tables
        ' This is done by dividing the value by the samprate/SamplesPerBlock
        'All amplitudes are referred to zero dB being equal to 1 volt

        Try
            ' All diagnostic wave and csv files below are written into this folder.
            If Not My.Computer.FileSystem.DirectoryExists(DataStoreRoot & "\Cal") Then
                My.Computer.FileSystem.CreateDirectory(DataStoreRoot & "\Cal")
            End If

            'Get number of samples from pattern settings
            SamplesPerBlock = PT.RecSamples(ChNum)
            ReDim ARRAMP(5)


            RecError = False


            ' Fourier.FFT needs a power-of-two length. SamplesPerBlock below then records 3 *
            ' 65536 = 196608 samples, one block for each of the three passes.
            FFTArrayLengthForCal = 65536
            ReDim FFTArr(FFTArrayLengthForCal - 1)
            ReDim FFTDeCalArr(FFTArrayLengthForCal - 1)
            ReDim CalError(FFTArrayLengthForCal - 1)
            ReDim ARRAMP(FFTArrayLengthForCal - 1)
            ReDim ARRPHASE(FFTArrayLengthForCal - 1)
            'Total number of blocks to be recorded and stored in the wave files
            SamplesPerBlock = CalFileBlocks * FFTArrayLengthForCal

            If ChNum Mod 2 = 0 Then
                Record_Coupled = True
            Else
                Record_Coupled = False
            End If

            CalLowLim = 0
            CalHighLim = 100000 '100 Khz
2:
            'Note: All frequency values are first converted to a bin number using the
            'frequency resolution of the FFT values
            'This is done by dividing the value by the samprate/SamplesPerBlock

            FreqResVoltCal = AxisInfo.SampRate / FFTArrayLengthForCal
            ' Minimum frequencies are held as bin numbers. For example, at 48000 samples/s the
            ' resolution is about 0.732 Hz, so 20 Hz is bin 27 and 1000 Hz is bin 1365.
            MinFreqV = 20 / FreqResVoltCal
            MinFreqI = 1000 / FreqResVoltCal
            Call GetBinNumsOfCalMTSig(CalBinns)


            Call GetCrestFactorInDB(CRestFactordBLeft, CRestFactordBRight)

            For j = 1 To 32
                ' Row 0 holds each cal frequency in Hz (bin number times resolution). Row 1 is
                ' cleared because every pass adds into it.
                IEQTable(ChNum, 0, j) = CalBinns(j) * FreqResVoltCal
                VEQTable(ChNum, 0, j) = CalBinns(j) * FreqResVoltCal
                ZEQTable(ChNum, 0, j) = CalBinns(j) * FreqResVoltCal

                IEQTable(ChNum, 1, j) = 0

                VEQTable(ChNum, 1, j) = 0
                ZEQTable(ChNum, 1, j) = 0
            Next

            'Play

            'Set the play level depending whether playing or recording coupled or uncoupled

            'PTAmp1VLeveldB is a calibrated level that represents the average level required to produce
            '1 volt.  It is an average of the levels for all of the avzailable frequencies
            'streaming in Play and cal wa/vefiles
            'CrestFactor is the ratio of rms to p-p of the signal
            'Converting the streaming level to dB represents 20log10(PTAmp1VLevel
            'As an example, 9.5 dB would mean a level that was (3 Volts)/(2.8851 Volt rms /2.5 Volts p-p) = 3.82 times more than 1 volt
            'Subtracting 10.2dB and the difference in voltage that the single cal frequency produces normalizes the calibration level of
            'the wavefile to the nominal 1000 Hz level required by the VT
            'Crest Factor is the ratio of p-p to rms level in dB

            Try
                ADev.PlayBuf(ADev.PlayDeviceForChannel(ChNum)) = New Microsoft.DirectX.DirectSound.SecondaryBuffer(WaveName, ADev.PlayBufdesc, ADev.PlayDevice(ADev.PlayDeviceForChannel(ChNum)))
                'Repeating
                If ChNum Mod 2 = 0 Then

                    'Set coupled Play level based on PT Unit
                    ADev.PlayBuf(ADev.PlayDeviceForChannel(ChNum)).Volume = 100 * (20 * Math.Log10(2) + PTAmp1VLeveldB(ChNum) + 12.1 - 6)
                    'This feeds both input channels of the Comm unit with the same signal
                    ADev.PlayBuf(ADev.PlayDeviceForChannel(ChNum)).Pan = -10000

                Else
                    'uncoupled mode
                    'Use this if trying to record data with the Pt ramp circuit driving.  Use for TFT200 sensitivity measurement
                    ADev.PlayBuf(ADev.PlayDeviceForChannel(ChNum)).Volume = 100 * (20 * Math.Log10(2) + PTAmp1VLeveldB(ChNum) + 12.1 - 6)
                    ADev.PlayBuf(ADev.PlayDeviceForChannel(ChNum)).Pan = 10000
                End If

                ' With either debug flag set, nothing is played, but recording still runs.
                If Not PTDBug And Not PTDBug2 Then _
                ADev.PlayBuf(ADev.PlayDeviceForChannel(ChNum)).Play(0, Microsoft.DirectX.DirectSound.BufferPlayFlags.Looping)

                'Let the amps settle out; no audibles
                PauseTimer(0.5)

                'This begins capture of the data to the calibration file.
                'The calfile and channel num is needed here only for the error checking part of the
                'Capture code and is sent to the Event handler via several global variables.
                'Preserve the channel name and Number

                StartRec(ChNum, True, SamplesPerBlock, False)

                lblRecNotice.Text = "Recording EQ Data "
                ' DoEvents keeps the form responsive until the capture buffer stops.
                While ADev.CapBuf(ADev.CapDeviceForChannel(SCChan(ChNum))).Capturing
                    'Wait till recording is complete
                    Application.DoEvents()
                End While

            Catch ex As Exception
                MessageBox.Show(ex.Message, " Error Occurred while capturing cal data ", MessageBoxButtons.OK, MessageBoxIcon.Error)
                RecError = True
                CalFailed = False
                StopWaves(ChNum)
                GoTo ErrorCalRec

            End Try

            ' Three passes match the CalFileBlocks recorded, and each pass adds one third to every
            ' table entry.
            For i = 1 To 3
                lblRecNotice.Text = "Calculating EQ Lookup Table Pass " & i.ToString & " of 3"
                'Load Left/Voltage channel array
                'Channels for the "PT" unit need to be reversed

                'To check time record
                LoadFFTArrayFromStereoRecBufferForCal(ChNum, FFTArrayLengthForCal, i)
                ReDim TimeArrayShort(UBound(TimeArrayRealLeft))
                VRMS = 0

                For BinNum = 0 To FFTArrayLengthForCal - 1
                    FFTArr(BinNum).Re = TimeArrayRealLeft(BinNum)
                    FFTArr(BinNum).Im = 0
                    ' With Option Strict Off this rounds to Short. A sample outside the Short
                    ' range throws, and the outer handler catches it.
                    TimeArrayShort(BinNum) = TimeArrayRealLeft(BinNum)
                    ' This accumulates the mean square, not its root. The limits of 2 here and 500
                    ' below are in squared sample units.
                    VRMS = VRMS + TimeArrayRealLeft(BinNum) ^ 2
                Next

                VRMS = VRMS / FFTArrayLengthForCal
                ' The first pass saves the current record. On low level it is rewritten below with
                ' the failing pass's data before aborting.
                If i = 1 Then WriteWaveFile(FFTArrayLengthForCal, 1, TimeArrayShort, DataStoreRoot & "\Cal\Cal I Data.wav")
                'Note: This save must be executed as soon as the arraylength is still the standard array length

                'note: calculation of an RMS of 1 Volt based on peak amount does not work because of the calibration
                'table since the table value at each single frequency is invariably less than the true response.
                If VRMS < 2 Then
                    CalFailed = False
                    StopWaves(ChNum)
                    MsgBox("Current Recording is Too Low.  Check Setup and try again. Recording saved in \Cal\Cal I Data.wav")
                    WriteWaveFile(FFTArrayLengthForCal, 1, TimeArrayShort, DataStoreRoot & "\Cal\Cal I Data.wav")
                    GoTo AbortIt
                End If
                'Take the discrete fft of the time record.
                Fourier.FFT(FFTArr, FFTArrayLengthForCal, FourierDirection.Forward)
                'Divide to obtain converted amplitude

                For BinNum = 0 To FFTArrayLengthForCal - 1

                    ' Weighting each bin by the square root of its frequency in Hz always zeroes
                    ' bin 0. For example, at 48000 samples/s bin 1365 (about 1000 Hz) is scaled by
                    ' about 31.6.
                    FFTArr(BinNum).Re = FFTArr(BinNum).Re * (FreqResVoltCal * BinNum) ^ 0.5
                    FFTArr(BinNum).Im = FFTArr(BinNum).Im * (FreqResVoltCal * BinNum) ^ 0.5
                    ARRAMP(BinNum) = FFTArr(BinNum).GetModulus
                Next


                If PT.TroubleShooting And i = 1 Then

                    FileOpen(15, DataStoreRoot & "\Cal\check cal I Response -raw" & ChNum.ToString & ".csv", OpenMode.Output)
                    For BinNum = 0 To FFTArrayLengthForCal - 1
                        ' Only the lowest third of the bins is written, below about 21845.
                        If BinNum < FFTArrayLengthForCal / 3 Then
                            WriteLine(15, BinNum, Format(BinNum * FreqResVoltCal, "0.0"), Format(20 * Math.Log10(FFTArr(BinNum).GetModulus), "0.0"))
                        End If
                    Next
                    FileClose(15)

                End If

                CalSumSq = 0.0#
                ' This covers CalBinns 15 to 22, which is 8 bins, hence the divide by 8 below.
                For j = LowBin + 13 To HighBin + 19
                    CalSumSq = CalSumSq + FFTArr(CalBinns(j)).GetModulusSquared()
                Next j
                CalSumSq = (CalSumSq / 8) ^ 0.5

                For j = 1 To 32
                    ' Each of the three passes adds a third of the ratio, so after the loop row 1
                    ' holds the average. The ratio is the RMS level of the reference bins over
                    ' this bin's level, and it is 1.0 where the bin matches that level.
                    IEQTable(ChNum, 1, j) = IEQTable(ChNum, 1, j) + (0.3333333 * CalSumSq / FFTArr(CalBinns(j)).GetModulus)
                    Debug.Print(FFTArr(CalBinns(j)).GetModulus.ToString & " " & IEQTable(ChNum, 1, j).ToString & " " & (20 * Math.Log10(FFTArr(CalBinns(j)).GetModulus)).ToString)
                Next j


                'Load Right/Current channel array

                IRMS = 0
                For BinNum = 0 To FFTArrayLengthForCal - 1
                    FFTArr(BinNum).Re = TimeArrayRealRight(BinNum)
                    FFTArr(BinNum).Im = 0
                    'this is the loop where the time record was actually read in.
                    TimeArrayShort(BinNum) = TimeArrayRealRight(BinNum)
                    IRMS = IRMS + TimeArrayRealRight(BinNum) ^ 2
                Next

                IRMS = IRMS / FFTArrayLengthForCal
                ' Only the third pass's voltage record is kept unless a pass fails the level
                ' check.
                If i = 3 Then WriteWaveFile(FFTArrayLengthForCal, 1, TimeArrayShort, DataStoreRoot & "\Cal\Cal V Data.wav")
                ' The low voltage check is skipped when CMonOnly is set.
                If IRMS < 500 And Not CMonOnly Then
                    CalFailed = False
                    StopWaves(ChNum)
                    MsgBox("Voltage Recording is Too Low.  Check Setup and try again. Recording saved in \Cal\Cal V Data.wav")
                    WriteWaveFile(FFTArrayLengthForCal, 1, TimeArrayShort, DataStoreRoot & "\Cal\Cal V Data.wav")
                    CalFailed = False
                    GoTo AbortIt

                End If

                Fourier.FFT(FFTArr, FFTArrayLengthForCal, FourierDirection.Forward)
                'Divide to obtain converted amplitude
                For BinNum = 0 To FFTArrayLengthForCal - 1
                    FFTArr(BinNum).Re = FFTArr(BinNum).Re * (FreqResVoltCal * BinNum) ^ 0.5
                    FFTArr(BinNum).Im = FFTArr(BinNum).Im * (FreqResVoltCal * BinNum) ^ 0.5
                    ARRPHASE(BinNum) = FFTArr(BinNum).GetModulus
                Next

                If PT.TroubleShooting And i = 1 And Not CMonOnly Then

                    FileOpen(15, DataStoreRoot & "\Cal\check cal V Response -raw" & ChNum.ToString & ".csv", OpenMode.Output)
                    For BinNum = 0 To FFTArrayLengthForCal - 1
                        If BinNum < FFTArrayLengthForCal / 3 Then
                            WriteLine(15, BinNum, Format(BinNum * FreqResVoltCal, "0.0"), Format(FFTArr(BinNum).GetModulus, "0.0"), Format(20 * Math.Log10(FFTArr(BinNum).GetModulus), "0.0"))
                        End If
                    Next
                    FileClose(15)

                End If

                CalSumSq = 0
                ' This covers CalBinns 9 to 14, which is 6 bins, hence the divide by 6 below.
                For j = LowBin + 7 To HighBin + 11
                    CalSumSq = CalSumSq + FFTArr(CalBinns(j)).GetModulusSquared()
                Next j
                CalSumSq = (CalSumSq / 6) ^ 0.5

                For j = 1 To 32
                    VEQTable(ChNum, 1, j) = VEQTable(ChNum, 1, j) + (0.3333333 * CalSumSq / FFTArr(CalBinns(j)).GetModulus)

                Next j

                For j = 1 To 32
                    ' The known load impedance is divided by the measured voltage-to-current
                    ' magnitude ratio at each cal bin. ARRPHASE holds the right-channel spectrum
                    ' and ARRAMP the left-channel spectrum from this same pass.
                    ZEQTable(ChNum, 1, j) = ZEQTable(ChNum, 1, j) + _
                    (0.3333333 * CalLoadImp / (ARRPHASE(CalBinns(j)) / ARRAMP(CalBinns(j))))
                Next j

            Next


            StopWaves(ChNum)

            'Smooth EQTable values

            ReDim Y(32)
            ' Y is filled completely before the table is written back, so each average uses
            ' unsmoothed neighbours. Entries 1 and 32 have only one neighbour and are left
            ' unchanged.
            For j = 2 To 32 - 1
                Y(j) = (IEQTable(ChNum, 1, j - 1) + _
                        IEQTable(ChNum, 1, j) + _
                        IEQTable(ChNum, 1, j + 1)) / 3
            Next
            For j = 2 To 32 - 1
                IEQTable(ChNum, 1, j) = Y(j)
            Next


            ReDim Y(32)
            For j = 2 To 32 - 1
                Y(j) = (VEQTable(ChNum, 1, j - 1) + _
                        VEQTable(ChNum, 1, j) + _
                        VEQTable(ChNum, 1, j + 1)) / 3
            Next
            For j = 2 To 32 - 1
                VEQTable(ChNum, 1, j) = Y(j)
            Next

            ReDim Y(32)
            For j = 2 To 32 - 1
                Y(j) = (ZEQTable(ChNum, 1, j - 1) + _
                        ZEQTable(ChNum, 1, j) + _
                        ZEQTable(ChNum, 1, j + 1)) / 3
            Next
            For j = 2 To 32 - 1
                ZEQTable(ChNum, 1, j) = Y(j)
            Next

            'Fix min and max values for lookup table
            X1 = IEQTable(ChNum, 0, 1)
            X2 = IEQTable(ChNum, 0, 2)
            Y1 = IEQTable(ChNum, 1, 1)
            Y2 = IEQTable(ChNum, 1, 2)
            ' All three tables share the same frequency row, so X1 and X2 taken from IEQTable are
            ' reused for V and Z. CalBinns(1) and CalBinns(2) must differ or the slope divides by
            ' zero.
            increment = (Y2 - Y1) / (X2 - X1)
            IEQTable(ChNum, 0, 0) = 10
            ' Entry 0 is placed at 10 Hz and extrapolated along the line through entries 1 and 2.
            ' Entry 33 at 22000 Hz repeats entry 32.
            IEQTable(ChNum, 1, 0) = Y1 + increment * (10 - X1)
            IEQTable(ChNum, 0, 33) = 22000
            IEQTable(ChNum, 1, 33) = IEQTable(ChNum, 1, 32)

            'Fix min and max VOLTAGE values
            Y1 = VEQTable(ChNum, 1, 1)
            Y2 = VEQTable(ChNum, 1, 2)
            increment = (Y2 - Y1) / (X2 - X1)
            VEQTable(ChNum, 0, 0) = 10
            VEQTable(ChNum, 1, 0) = Y1 + increment * (10 - X1)
            VEQTable(ChNum, 0, 33) = 22000
            VEQTable(ChNum, 1, 33) = VEQTable(ChNum, 1, 32)


            'Fix min and max IMPEDANCE values
            Y1 = ZEQTable(ChNum, 1, 1)
            Y2 = ZEQTable(ChNum, 1, 2)
            increment = (Y2 - Y1) / (X2 - X1)
            ZEQTable(ChNum, 0, 0) = 10
            ZEQTable(ChNum, 1, 0) = Y1 + increment * (10 - X1)
            ZEQTable(ChNum, 0, 33) = 22000
            ZEQTable(ChNum, 1, 33) = ZEQTable(ChNum, 1, 32)

            lblRecNotice.Text = "Saving EQ Tables"


            If PT.TroubleShooting Then
                FileOpen(15, DataStoreRoot & "\Cal\I Correction Factors 2" & ChNum.ToString & ".csv", OpenMode.Output)


                WriteLine(15, "Bin", "Freq", "IEQTable")
                For j = 1 To 32
                    If PT.TroubleShooting Then WriteLine(15, j.ToString, Format(CalBinns(j) * FreqResVoltCal, "0.000"), Format(IEQTable(ChNum, 1, j), "0.000"))
                Next
                FileClose(15)


                FileOpen(15, DataStoreRoot & "\Cal\V Correction Factors 2" & ChNum.ToString & ".csv", OpenMode.Output)


                WriteLine(15, "Bin", "Freq", "VEQTable")
                For j = 1 To 32
                    WriteLine(15, j.ToString, Format(CalBinns(j) * FreqResVoltCal, "0.000"), Format(VEQTable(ChNum, 1, j), "0.000"))
                Next
                FileClose(15)

                FileOpen(15, DataStoreRoot & "\Cal\Z Correction Factors 2" & ChNum.ToString & ".csv", OpenMode.Output)


                WriteLine(15, "Bin", "Freq", "ZEQTable")
                For j = 1 To 32
                    WriteLine(15, j.ToString, Format(CalBinns(j) * FreqResVoltCal, "0.000"), Format(ZEQTable(ChNum, 1, j), "0.000"))
                Next
                FileClose(15)


                EQLookUpIncrement = AxisInfo.SampRate / 16384

                FileOpen(15, DataStoreRoot & "\Cal\EQLookUpTable-" & ChNum.ToString & "-.csv", OpenMode.Output)
                WriteLine(15, "Bin", "Freq", "ZEQ", "IEQ", "Corrected I", "VEQ", "Corrected V", "FFT I", "FFT V")
                ' The ARRAMP and ARRPHASE index is j*(SampRate/16384)/(SampRate/65536) = 4*j
                ' whatever the sample rate, so it stays in range only while UBound(ZEQLookUp, 2)
                ' is no more than 16383.
                For j = 12 / EQLookUpIncrement To UBound(ZEQLookUp, 2)
                    WriteLine(15, j.ToString, EQLookUpIncrement * CDbl(j.ToString), ZEQLookUp(ChNum, j).ToString, _
                    IEQLookUp(ChNum, j).ToString, IEQLookUp(ChNum, j) * CDbl(ARRAMP((CSng(j) * EQLookUpIncrement / FreqResVoltCal)).ToString), _
                    VEQLookUp(ChNum, j).ToString, VEQLookUp(ChNum, j) * CDbl(ARRPHASE((CSng(j) * EQLookUpIncrement / FreqResVoltCal)).ToString), _
                     ARRAMP(CSng(j) * EQLookUpIncrement / FreqResVoltCal).ToString, ARRPHASE(CSng(j) * EQLookUpIncrement / FreqResVoltCal).ToString)
                Next
                FileClose(15)

            End If

        Catch ex As Exception
            LogError("Error Generate EQ Table Error = " & ErrorToString(), True, ChNum, PT.Block(ChNum))
            MsgBox("An Error Occurred in the calibration routine  Error = " & ErrorToString())
            ' FileClose with no arguments closes every open file number, so file 15 is not left
            ' open after an error during a dump.
            FileClose()
            ' Playback is stopped here as well, because the normal StopWaves call is skipped when
            ' an exception occurs.
            StopWaves(ChNum)
            CalFailed = False
        End Try

ErrorCalRec:
AbortIt:
        ' This returns True unless a level check or an error cleared CalFailed.
        Return CalFailed

    End Function

End Class
