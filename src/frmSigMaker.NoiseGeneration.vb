' Builds a noise test signal from a target magnitude spectrum, optionally compresses it toward a
' target crest factor, writes it as a mono wave file, loads it for playback and plots the target,
' actual and third-octave spectra. The button handler calls ProcessWave, which checks the signal
' type and FFT order and, for noise, calls CalcSpectrum and then GenerateNoise. GenerateNoise
' fills the shared SFData and SYDataMag arrays that PlotData draws. ClipSignal runs only when the
' crest-factor box holds a positive value, and it rewrites its array in place.
Imports System.Math
Imports System.IO
Imports Microsoft.DirectX.DirectSound
Imports Exocortex.DSP


Partial Public Class frmSigMaker
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Random phases are attached to the target magnitudes and an inverse FFT gives the time
    ''' signal. A forward FFT of the final signal gives the actual spectrum, which is then banded
    ''' into 31 third-octave levels.
    ''' </summary>
    Private Sub GenerateNoise()

        Dim Phasor() As Exocortex.DSP.Complex
        Dim SmoothSpectBin As Integer
        Dim RMS As Single
        Dim SineArray() As Single
        Dim WaveData() As Short
        Dim j As Short
        Dim k As Integer
        Dim CalRMS As Single
        Dim Mag As Single
        Dim Peak As Single

        ReDim Phasor(MaxBin - 1)
        ReDim SineArray(MaxBin)
        ReDim WaveData(MaxBin)

        ' Bins below MaxGridBin take the target magnitude from SpectrumMag and a uniformly random
        ' phase in [0, 2π).
        For k = 1 To MaxGridBin - 1
            SFData(0, 0, k) = k * DeltaF
            SFData(0, 1, k) = k * DeltaF
            SFData(0, 2, k) = k * DeltaF

            SYDataMag(0, 0, k) = SpectrumMag(k)
            SYDataPhas(0, 0, k) = TwoPi * Rnd()

        Next

        ' The upper bins copy the lower ones, with bin k taking bin MaxBin-k-1, so the full FFT
        ' buffer is filled.
        For k = MaxGridBin To MaxBin - 1
            SFData(0, 0, k) = SFData(0, 0, MaxBin - k - 1)
            SFData(0, 1, k) = SFData(0, 0, MaxBin - k - 1)
            SFData(0, 2, k) = SFData(0, 0, MaxBin - k - 1)
            SYDataMag(0, 0, k) = SYDataMag(0, 0, MaxBin - k - 1)
            SYDataMag(0, 1, k) = SYDataMag(0, 0, MaxBin - k - 1)
            SYDataPhas(0, 0, k) = SYDataPhas(0, 0, MaxBin - k - 1)
        Next

        ReDim Preserve SFData(0, 2, (2 ^ FFTOrder))
        ' A small nonzero value stands in for the zero frequency of bin 0.
        SFData(0, 0, 0) = 0.01

        Text = "Calculating Inverse FFT ..."

        For k = 0 To MaxBin - 1
            Phasor(k).Re = SYDataMag(0, 0, k) * Cos(SYDataPhas(0, 0, k))
            Phasor(k).Im = SYDataMag(0, 0, k) * Sin(SYDataPhas(0, 0, k))
        Next

        Fourier.FFT(Phasor, MaxBin, FourierDirection.Backward)

        Peak = 0

        For k = 0 To MaxBin - 1
            SineArray(k) = Phasor(k).Re
            If Abs(SineArray(k)) > Peak Then Peak = Abs(SineArray(k))
        Next

        ' With a crest-factor target the signal is normalised to ±1 so ClipSignal's soft limiter
        ' works near its knee; without one it goes straight to 16-bit full scale.
        If Val(txtNoiseCF.Text) > 0 Then Mag = 1 Else Mag = 32766 '  Tone Magnitude in bits

        For k = 0 To MaxBin - 1
            WaveData(k) = SineArray(k) * 32766 / Peak
            SineArray(k) = SineArray(k) * Mag / Peak
        Next

        j = 0
        ' ClipSignal changes SineArray through ByRef. Its return value is overwritten below by a
        ' fresh measurement.
        If Val(txtNoiseCF.Text) > 0 Then CalRMS = ClipSignal(SineArray)

        Text = "Writing Wave File..."

        Text = "Preparing Plot..."


        RMS = 0
        Peak = -1000
        For k = 0 To MaxBin - 1
            Phasor(k).Re = SineArray(k)
            WaveData(k) = SineArray(k)

            RMS = RMS + SineArray(k) ^ 2
            If Peak < Abs(SineArray(k)) Then Peak = Abs(SineArray(k))

        Next

        ' Crest factor in dB is 20·log10(peak/RMS); for example, a pure sine with peak 1 and RMS
        ' 0.707 gives about 3.01 dB.
        CalRMS = 20.0# * Log10(Peak / (RMS / MaxBin) ^ 0.5)



        ' The result shows red when it differs from the target by more than the tolerance, given
        ' in percent of the target.
        If Val(txtNoiseCF.Text) > 0 AndAlso Abs((1 - CalRMS / Val(txtNoiseCF.Text)) * 100) > Val(txtNoiseCFTol.Text) Then
            txtNoiseActCF.ForeColor = System.Drawing.Color.Red
        Else
            txtNoiseActCF.ForeColor = System.Drawing.Color.Black
        End If
        txtNoiseActCF.Text = CalRMS.ToString("0.00")

        ' Phasor now holds the final time signal, so the forward FFT gives the actual spectrum
        ' used for the green trace.
        Fourier.FFT(Phasor, MaxBin, FourierDirection.Forward)

        WriteMonoWaveFile(MaxBin, WaveData, DataStoreRoot & "\Temp.wav")
        ' The new Temp.wav is loaded for Listen; the buffer of the last signal is released first.
        If Not _buffer Is Nothing Then _buffer.Dispose()
        _buffer = New Microsoft.DirectX.DirectSound.SecondaryBuffer(DataStoreRoot & "\Temp.wav", New Microsoft.DirectX.DirectSound.BufferDescription(), _dev)

        Dim PostScaler As Single = -10000
        Dim PreScaler As Single = -10000

        ' Both spectra are converted to dB and their maxima tracked, so the next loop can shift
        ' each curve to peak at 0 dB.
        For k = 0 To MaxBin - 1
            SYDataMag(0, 0, k) = 20 * Log10(SYDataMag(0, 0, k))
            SYDataMag(0, 1, k) = Phasor(k).GetModulus   'Range in pascals
            SYDataMag(0, 1, k) = 20 * Log10(SYDataMag(0, 1, k))
            If SYDataMag(0, 1, k) > PostScaler Then PostScaler = SYDataMag(0, 1, k)

            If SYDataMag(0, 0, k) > PreScaler Then
                PreScaler = SYDataMag(0, 0, k)
                If PreScaler = 0 Then
                    PreScaler = SYDataMag(0, 0, k)
                End If
            End If

        Next

        For k = 0 To MaxBin - 1
            SYDataMag(0, 1, k) = SYDataMag(0, 1, k) - PostScaler
            SYDataMag(0, 0, k) = SYDataMag(0, 0, k) - PreScaler
        Next

        Text = "Calculating Third Octave Response ..."

        ' j runs from -17 to 13, giving 31 bands centred on 1000·2^(j/3), from about 19.7 Hz to
        ' about 20.2 kHz, stored at indices 0 to 30.
        j = -17
        Do While j <= 13

            SFData(0, 2, (j + 17)) = (2 ^ (j / 3)) * 1000
            ' Band edges are geometric means of neighbouring centres; for j = 0 they are about
            ' 890.9 Hz and 1122.5 Hz, which for a DeltaF of 10 would be bins 89 to 112.
            Dim OneUp As Single = ((2 ^ ((j - 1) / 3)) * 1000 * SFData(0, 2, (j + 17))) ^ 0.5
            Dim OneDown As Single = (SFData(0, 2, (j + 17)) * (2 ^ ((j + 1) / 3)) * 1000) ^ 0.5

            k = CInt(OneUp / DeltaF)
            SmoothSpectBin = CInt(OneDown / DeltaF)
            ' The upper edge is clamped to the last bin so the top bands never index past the
            ' spectrum.
            If SmoothSpectBin >= (MaxBin - 1) Then SmoothSpectBin = MaxBin - 1
            Peak = 0

            For k = k To SmoothSpectBin

                Peak = Peak + (10 ^ (SYDataMag(0, 1, k) / 20)) ^ 2

            Next

            SYDataMag(0, 2, (j + 17)) = 20 * Log10(Peak ^ 0.5)
            If SmoothSpectBin = MaxBin Then Exit Do

            j = j + 1

        Loop

        ' Index 31 is not a band; it gets a frequency of -9999, yet its level is still included in
        ' the maximum search and in the CSV rows.
        SFData(0, 2, 31) = -9999
        PostScaler = -10000

        For k = 0 To 31
            If SYDataMag(0, 2, k) > PostScaler Then
                PostScaler = SYDataMag(0, 2, k)
            End If

        Next

        ' File number 17 stays open until FileClose(17); the click handler's FileClose() closes it
        ' if an error comes first.
        FileOpen(17, (DataStoreRoot & "\check 3rd Oct.csv"), OpenMode.Output)

        For k = 0 To 31
            SYDataMag(0, 2, k) = SYDataMag(0, 2, k) - PostScaler
            PrintLine(17, (SFData(0, 2, k).ToString + "," + SYDataMag(0, 2, k).ToString))
        Next

        Text = "Example Audio Signal Maker"

        FileClose(17)

        PlotData(0, 0, 2, False)

        lblTargSpect.Visible = True
        lbl3rdOctInt.Visible = True
        lblActSpectrum.Visible = True
        lblActSpectrum.ForeColor = System.Drawing.Color.Green
        lbl3rdOctInt.ForeColor = System.Drawing.Color.Blue
        lblTargSpect.ForeColor = System.Drawing.Color.Red

    End Sub
    ''' <summary>
    ''' Every generator needs a signal type, and the tone and noise paths also need an FFT order.
    ''' Errors are caught here and shown in a message box, so they are not passed on to the caller.
    ''' </summary>
    Private Sub ProcessWave()

        If cmbSpec.Text = "" Then
            MsgBox("First Select A Signal Type")
            Exit Sub
        End If

        FormLoading = False
        Try
            If cmbSpec.Text = "Tone(s)" Then
                If cmbMTFFTOrder.Text = "" Then
                    MsgBox("First Set the File Length (FFT Order)")
                    Exit Sub
                Else
                    CalcSpectrum()
                    GenerateMultiTone()
                End If
            ElseIf cmbSpec.Text.Contains("Noise") Then
                If cmbNoiseFFTOrder.Text = "" Then
                    MsgBox("First Set the File Length (FFT Order)")
                    Exit Sub
                Else
                    CalcSpectrum()
                    GenerateNoise()
                End If
            ElseIf cmbSpec.Text = "Sine Ramp" Then
                GenerateSineRamp()
            ElseIf cmbSpec.Text = "Tone Burst" Then
                GenerateToneBurst()
            End If
        Catch
            MsgBox("Error in ProcessWave = " & ErrorToString())
        End Try
    End Sub
    Private Sub btnGenSig_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGenSig.Click

        Try
            ProcessWave()

            Exit Sub
        Catch
            Text = "Example Audio Signal Maker"
            MsgBox("Error in btnGenSing " & ErrorToString())
            ' FileClose with no argument closes every file opened with FileOpen, including the
            ' third-octave CSV.
            FileClose()
        End Try
    End Sub
    ''' <summary>
    ''' Soft-limits the signal in place until its crest factor is within tolerance of the target,
    ''' then rescales it to a peak of 32767 and returns the final crest factor in dB. If the
    ''' starting crest factor is already at or below the target, only the rescale is applied.
    ''' </summary>
    Function ClipSignal(ByRef TimeDataSng() As Single) As Single
        Dim i As Integer
        Dim TimeData() As Single
        Dim RMS As Double
        Dim Peak As Double
        Dim ActCrestFactor As Single
        Dim AdjFactor As Single
        Dim TempSng As Single

        ReDim TimeData(MaxBin)
        RMS = 0
        Peak = -20000
        Text = "Adjusting Crest Factor..."

        For i = 0 To MaxBin - 1
            ' TimeData keeps the unlimited original, so each pass applies the new gain to it
            ' rather than to an already-limited signal.
            TimeData(i) = TimeDataSng(i)
        Next

        For i = 0 To MaxBin - 1
            RMS = RMS + (TimeDataSng(i)) ^ 2
            If Math.Abs(TimeDataSng(i)) > Peak Then Peak = Math.Abs(TimeDataSng(i))
        Next

        ActCrestFactor = 20.0# * Log10(Peak / (RMS / MaxBin) ^ 0.5)
        If txtMTCFTol.Text = "" Then txtMTCFTol.Text = "5"
        AdjFactor = 1.1

        ' The loop runs only while the error is above tolerance and the crest factor is still
        ' above target, because raising the gain can only lower the crest factor.
        Do While Math.Abs(1 - ActCrestFactor / Val(txtNoiseCF.Text)) * 100 > Val(txtNoiseCFTol.Text) And ActCrestFactor > Val(txtNoiseCF.Text)
            ' Gain steps shrink as the error falls; for example, a target of 10 dB against an
            ' actual 18 dB is an 80% error, so the gain rises by 0.2. The first pass always
            ' applies at least 1.11.
            If Abs(1 - ActCrestFactor / Val(txtNoiseCF.Text)) * 100 > 60 Then
                AdjFactor = AdjFactor + 0.2
            ElseIf Abs(1 - ActCrestFactor / Val(txtNoiseCF.Text)) * 100 > 15 Then
                AdjFactor = AdjFactor + 0.1
            ElseIf Abs(1 - ActCrestFactor / Val(txtNoiseCF.Text)) * 100 > 5 Then
                AdjFactor = AdjFactor + 0.02
            Else
                AdjFactor = AdjFactor + 0.01
            End If

            RMS = 0
            Peak = -20000

            For i = 0 To MaxBin - 1
                TimeDataSng(i) = AdjFactor * TimeData(i)
            Next


            For i = 0 To MaxBin - 1
                TempSng = TimeDataSng(i)
                ' The limiter gives |x|/(1+x^4)^0.25 with the sign kept, which is close to x for
                ' small values and approaches 1 for large ones; at x = 1.1 it gives about 0.878,
                ' or roughly 28770 after scaling.
                TimeDataSng(i) = 32767 * Math.Sign(TempSng) * (((TempSng ^ 4) / (1 + (TempSng) ^ 4)) ^ 0.25)

                If Math.Abs(TimeDataSng(i)) > Peak Then Peak = Math.Abs(TimeDataSng(i))
                RMS = RMS + (TimeDataSng(i)) ^ 2
            Next

            ActCrestFactor = 20.0# * Log10(Peak / (RMS / MaxBin) ^ 0.5)
            Text = "Adjusting Crest Factor (" + ActCrestFactor.ToString("0.00") + ")"
        Loop

        Dim PeakFactor As Single = 20.0# * Log10(Peak / (RMS / MaxBin) ^ 0.5)

        ' The final rescale makes the largest sample exactly 32767, which leaves the crest factor
        ' unchanged.
        For i = 0 To MaxBin - 1
            TimeDataSng(i) = TimeDataSng(i) * 32767 / Peak
        Next

        ClipSignal = PeakFactor

    End Function

End Class
