' Builds two test signals for the signal maker form and computes their spectra into the shared
' plot arrays (SFData, SYDataMag). GenerateToneBurst validates the burst settings, synthesizes a
' Hann-windowed sine burst with an optional continuous heating tone, writes it to Temp.wav and
' loads it into a DirectSound buffer. It then takes an FFT of the burst alone and plots its
' normalized magnitude. CalcSpectrum builds a target magnitude spectrum from the biquad and
' pole/zero grids, noise colour and HP/LP slopes, reports the HP/LP insertion loss, and sums bins
' into 31 third-octave levels written to a CSV file.
Option Strict Off
Option Explicit On
Imports Microsoft.DirectX.DirectSound
Imports Exocortex.DSP
Imports System.Management
Imports FTChipIDNet
Imports System.Runtime.InteropServices.MarshalAsAttribute
Imports System.Runtime.InteropServices
Partial Public Class frmSigMaker
    Inherits System.Windows.Forms.Form

    Private Sub GenerateToneBurst()
        Dim ToneAmp, BurstAmp, BurstTime, BurstSamples As Single
        Dim Cycles As Single = Val(txtTBCycles.Text)
        Dim FreqRes As Single
        Dim BurstFreq As Single = Val(txtTBFreq.Text)
        Dim k As Integer
        Dim MaxAmp As Single
        Dim RepeatPeriod As Single = Val(txtTBRepeat.Text)
        ' FFT order is fixed at 19 here (524288 points), so at a 44100 Hz sample rate each bin is
        ' about 0.0841 Hz wide.
        FFTOrder = 19
        DeltaF = Axisinfo.SampRate / 2 ^ FFTOrder
        FreqRes = DeltaF
        Dim WindowPhase, ToneFreq As Single
        Dim WaveData() As Short
        Dim WinFactor As Single
        Dim n As Integer
        Dim StartPhase As Single
        Try
            Dim FFTData() As Exocortex.DSP.Complex
            Dim MaxMag As Single
            Dim PeakVal, RMSVal As Single
            If Cycles < 0.5 Then
                MsgBox("Invalid number of cycles.  Must be at least 0.5")
                Exit Sub
            End If
            If BurstFreq < 20 Or BurstFreq > 20000 Then
                MsgBox("Invalid burst frequency.  Must be between 20Hz and 20kHz.")
                Exit Sub
            End If
            If RepeatPeriod < 0.25 Or RepeatPeriod > 20 Then
                MsgBox("Invalid repeat period.  Must be between 0.25 and 20 seconds.")
                Exit Sub
            End If
            ' Burst length in samples, e.g. 10 cycles at 1000 Hz and 44100 Hz gives 441 samples;
            ' bursts over 131071 samples are rejected.
            BurstSamples = Cycles / BurstFreq * Axisinfo.SampRate
            If BurstSamples > 131071 Then
                MsgBox("Invalid burst length.  Reduce # of cycles or increase frequency.")
                Exit Sub
            End If
            BurstTime = BurstSamples / Axisinfo.SampRate
            If BurstTime > RepeatPeriod Then
                MsgBox("Too many cycles in burst to fit in repeat time.")
                Exit Sub
            End If
            If chkUseTBHeatingTone.Checked Then
                ' The tone level box is a tone-to-burst ratio in dB: with r = 10^(L/20), the burst
                ' gets 32767/(1+r) and the tone the rest, so their sum stays inside the Short
                ' range. L = 0 gives about 16383 each; L = 6.02 gives about 10922 for the burst
                ' and 21844 for the tone.
                BurstAmp = 32767 / (1 + 10 ^ (Val(txtTBToneLevel.Text) / 20))
                ToneAmp = 32766 - BurstAmp
                ' The tone frequency is rounded to a whole number of bins so it falls exactly on
                ' an FFT bin, e.g. 50 Hz with 0.0841 Hz bins becomes bin 594, about 49.96 Hz.
                ToneFreq = CInt(Val(txtTBToneFreq.Text) / FreqRes) * FreqRes
            Else
                BurstAmp = 32766
                ToneAmp = 0
                ' With ToneAmp 0 the tone terms add nothing, so ToneFreq only needs to be a
                ' harmless value.
                ToneFreq = 1
            End If
            StartPhase = 0
            ' Starting the window phase near -pi makes 0.5*(1+cos(...)) a Hann window that is near
            ' zero at both burst ends and peaks at the burst midpoint.
            WindowPhase = -3.14159
            MaxAmp = 32766
            ' The upper bound equals the sample count, so the array has one element past those the
            ' loop fills (indices 0 to N-1).
            ReDim WaveData(CInt(RepeatPeriod * Axisinfo.SampRate))
            For n = 1 To CInt(RepeatPeriod * Axisinfo.SampRate)
                If n <= BurstSamples Then
                    WinFactor = 0.5 * (1 + Math.Cos(WindowPhase + n / BurstSamples * TwoPi))
                    ' The sine completes exactly Cycles cycles over BurstSamples samples. With
                    ' Option Strict Off the Single result is rounded into the Short array, and a
                    ' value out of range raises an exception handled below.
                    WaveData(n - 1) = WinFactor * BurstAmp * Math.Sin(n * TwoPi * Cycles / BurstSamples) + ToneAmp * Math.Cos(n * TwoPi * ToneFreq / Axisinfo.SampRate + TwoPi / 7)
                    WaveData(n - 1) = WaveData(n - 1) + 1
                Else
                    ' After the burst only the tone remains; because it uses the same n, its phase
                    ' continues unbroken from the burst section.
                    WaveData(n - 1) = ToneAmp * Math.Cos(n * TwoPi * ToneFreq / Axisinfo.SampRate + TwoPi / 7)
                End If
            Next
            WriteWaveFile(n, 1, WaveData, DataStoreRoot & "\Temp.wav")
            ' The new Temp.wav is loaded for Listen; the buffer of the last signal is released first.
            If Not _buffer Is Nothing Then _buffer.Dispose()
            _buffer = New Microsoft.DirectX.DirectSound.SecondaryBuffer(DataStoreRoot & "\Temp.wav", New Microsoft.DirectX.DirectSound.BufferDescription(), _dev)
            ReDim SYDataMag(0, 2, CInt(2 ^ FFTOrder))
            ReDim SFData(0, 2, CInt(2 ^ FFTOrder))
            ReDim FFTData(CInt(2 ^ FFTOrder - 1))
            ' Only the burst samples go into the FFT buffer; the rest stay zero, so the spectrum
            ' shows the isolated burst, not the tone tail. Peak and RMS are also taken over the
            ' burst alone.
            For k = 0 To CInt(BurstSamples - 1)
                FFTData(k).Re = WaveData(k)
                FFTData(k).Im = 0
                If Math.Abs(WaveData(k)) > PeakVal Then PeakVal = Math.Abs(WaveData(k))
                RMSVal = RMSVal + WaveData(k) ^ 2
            Next
            RMSVal = (RMSVal / BurstSamples) ^ 0.5
            ' Crest factor in dB, e.g. a pure sine has peak/RMS of sqrt(2), giving 3.01 dB.
            TBCF = 20 * Math.Log10(PeakVal / RMSVal)
            lblMTActCF.Text = Math.Round(TBCF, 2).ToString()
            Fourier.FFT(FFTData, CInt(2 ^ FFTOrder), FourierDirection.Forward)
            MaxMag = -10000
            MaxMag = -10000
            ' Only the first half of the bins (positive frequencies) are converted to dB, with bin
            ' k at DeltaF*k Hz.
            For k = 0 To CInt(2 ^ FFTOrder / 2 - 1)
                SYDataMag(0, 0, k) = 20 * Math.Log10(FFTData(k).GetModulus())
                SFData(0, 0, k) = DeltaF * k
                If SYDataMag(0, 0, k) > MaxMag Then MaxMag = SYDataMag(0, 0, k)
            Next
            ' Shifting by the maximum puts the strongest bin at 0 dB.
            For k = 0 To CInt(2 ^ FFTOrder / 2 - 1)
                SYDataMag(0, 0, k) = SYDataMag(0, 0, k) - MaxMag
            Next
            lblTargSpect.Visible = False
            Me.PlotData(0, 0, 0, False)
            lbl3rdOctInt.Visible = False
            lblActSpectrum.Visible = True
            lblActSpectrum.ForeColor = Color.Red
        Catch ex As Exception
            Me.Text = "LandaRa Signal Maker"
            MsgBox("Error in GenerateToneBurst " & ErrorToString())
            FileClose()
        End Try
    End Sub

    Private Sub CalcSpectrum()
        Dim FilteredPower As Single
        Dim FFTBuf() As Exocortex.DSP.Complex
        Dim Atten, LossFactor, BandPower As Single
        Dim i, BandIdx, LowBin As Integer
        Dim LowEdge As Single
        Dim FiltOrder As Short
        Dim UnfilteredPower, MaxMag As Single
        Try
            Dim HighBin As Integer
            Dim HighEdge, CornerFreq As Single
            Dim bqRow, pzRow As Short
            ' And binds tighter than Or, so this exits while the form loads or when both FFT order
            ' boxes are empty.
            If FormLoading Or cmbMTFFTOrder.Text = "" And cmbNoiseFFTOrder.Text = "" Then
                Exit Sub
            End If
            ' An active HP or LP slope needs a nonzero corner frequency, otherwise nothing is
            ' computed.
            If Not cmbHPSlope.Text = "Bypass" And Val(txtHP3dBFreq.Text) = 0 Then
                Exit Sub
            End If
            If Not cmbLPSlope.Text = "Bypass" And Val(txtLP3dBFreq.Text) = 0 Then
                Exit Sub
            End If
            If cmbSpec.Text.Contains("Tone") Then
                FFTOrder = Val(cmbMTFFTOrder.Text)
            Else
                FFTOrder = Val(cmbNoiseFFTOrder.Text)
            End If
            ' E.g. order 16 gives MaxBin 65536, MaxGridBin 32768 and DeltaF about 0.673 Hz; this
            ' routine always uses 44100 Hz.
            MaxBin = 2 ^ FFTOrder
            MaxGridBin = MaxBin / 2
            DeltaF = 44100 / MaxBin
            ReDim SpectrumMag(MaxBin - 1)
            ReDim SpectrumFreq(MaxBin - 1)
            ReDim Spectrum3rdOctMag(31)
            ReDim Spectrum3rdOctFreq(31)
            ReDim SFData(0, 2, MaxBin - 1)
            ReDim SYDataMag(0, 2, MaxBin - 1)
            ReDim SYDataPhas(0, 2, MaxBin - 1)
            MaxMag = -10000
            Me.Text = "Generating Spectrum..."
            ReDim FFTBuf(MaxBin - 1)
            For bqRow = 0 To grdBQ.RowCount - 1
                ' A biquad row is marked ready only with Q above zero, nonzero gain and a positive
                ' frequency.
                If Val(grdBQ(3, bqRow).Value) > 0 And Not Val(grdBQ(1, bqRow).Value) = 0 And Val(grdBQ(2, bqRow).Value) > 0 Then
                    BQuadG(bqRow) = grdBQ(1, bqRow).Value
                    BQuadF(bqRow) = grdBQ(2, bqRow).Value
                    BQuadQ(bqRow) = grdBQ(3, bqRow).Value
                    BQReady(bqRow) = True
                Else
                    BQReady(bqRow) = False
                End If
            Next
            For pzRow = 0 To gridPoleZero.RowCount - 1
                If Not IsNothing(gridPoleZero(0, pzRow).Value) Then
                    If gridPoleZero(0, pzRow).Value.ToString.ToUpper = "P" Or gridPoleZero(0, pzRow).Value.ToString.ToUpper = "Z" Then
                        If Val(gridPoleZero(1, pzRow).Value) > 0 Then
                            PZType(pzRow) = gridPoleZero(0, pzRow).Value.ToString.ToUpper
                            PZF(pzRow) = gridPoleZero(1, pzRow).Value
                            PZReady(pzRow) = True
                        Else
                            PZReady(pzRow) = False
                        End If
                    Else
                        PZReady(pzRow) = False
                    End If
                End If
            Next
            UnfilteredPower = 0
            ' Every bin starts at unit magnitude before the shaping factors are multiplied in.
            For i = 0 To MaxBin - 1
                SpectrumMag(i) = 1
                SpectrumFreq(i) = i * DeltaF
                SFData(0, 1, i) = SpectrumFreq(i)
                SFData(0, 0, i) = SpectrumFreq(i)
            Next
            ' Bin 0 (DC) is skipped here and in the filter loops, which also keeps the HP formula
            ' from dividing by a zero frequency.
            For i = 1 To MaxGridBin - 1
                SpectrumMag(i) = SpectrumMag(i) * GetCascadedBQMag(SFData(0, 0, i))
                SpectrumMag(i) = SpectrumMag(i) * GetCascadedPZMag(SFData(0, 0, i))
                If RadioButton2.Checked Then
                    SpectrumMag(i) = SpectrumMag(i) * Pink(SpectrumFreq(i))
                ElseIf RadioButton3.Checked Then
                    SpectrumMag(i) = SpectrumMag(i) * Brown(SpectrumFreq(i))
                ElseIf RadioButton4.Checked Or RadioButton5.Checked Then
                    SpectrumMag(i) = SpectrumMag(i) * GetAmp(SFData(0, 0, i))
                End If
            Next
            lblFilterLoss.Text = "HP/LP Filter Loss Factor:1.0 (0dB))"
            For i = 1 To MaxGridBin - 1
                ' Power is summed after shaping but before the HP/LP slopes, so the loss factor
                ' reflects only those two filters.
                UnfilteredPower = UnfilteredPower + SpectrumMag(i) ^ 2
            Next
            If Val(txtHP3dBFreq.Text) > 0 And Val(cmbHPSlope.Text) > 0 Then
                ' The slope in dB/octave divided by 3 is the exponent, e.g. 12 dB/oct gives
                ' 1/sqrt(1+(fc/f)^4), which is -3 dB at fc and falls 12 dB per octave below it.
                FiltOrder = Val(cmbHPSlope.Text) / 3
                CornerFreq = Val(txtHP3dBFreq.Text)
                For i = 1 To MaxGridBin - 1
                    Atten = 1 / (1 + (CornerFreq / SFData(0, 1, i)) ^ FiltOrder) ^ 0.5
                    SpectrumMag(i) = SpectrumMag(i) * Atten
                Next
            End If
            If Val(txtLP3dBFreq.Text) > 0 And Val(cmbLPSlope.Text) > 0 Then
                FiltOrder = Val(cmbLPSlope.Text) / 3
                ' The reciprocal is stored so the product below gives f/fc for the low-pass.
                CornerFreq = 1 / Val(txtLP3dBFreq.Text)
                For i = 1 To MaxGridBin - 1
                    Atten = 1 / (1 + (CornerFreq * SFData(0, 1, i)) ^ FiltOrder) ^ 0.5
                    SpectrumMag(i) = SpectrumMag(i) * Atten
                Next
            End If
            For i = 1 To MaxGridBin - 1
                FilteredPower = FilteredPower + SpectrumMag(i) ^ 2
            Next
            ' Amplitude ratio of filtered to unfiltered power, e.g. a quarter of the power gives
            ' 0.50, shown as -6.02 dB.
            LossFactor = (FilteredPower / UnfilteredPower) ^ 0.5
            lblFilterLoss.Text = "HP/LP Insertion Loss Factor:" & LossFactor.ToString("0.00") & " (" & (20 * Math.Log10(LossFactor)).ToString("0.00") & ")dB"
            SpectrumMag(i) = 0
            ' The upper half mirrors the lower half in reverse order; with MaxBin 8, bin 5 copies
            ' bin 3 and bin 7 copies bin 1.
            For i = MaxGridBin To MaxBin - 1
                SpectrumMag(i) = SpectrumMag(MaxBin - i)
            Next
            For i = 0 To MaxBin - 1
                SFData(0, 1, i) = SpectrumFreq(i)
                SFData(0, 0, i) = SpectrumFreq(i)
            Next
            Me.Text = "Calculating Third Octave Response ..."
            ' Centres are 1000*2^(b/3) for b = -17 to 13, about 19.7 Hz to 20.2 kHz; each band
            ' edge is the geometric mean of two neighbouring centres.
            For BandIdx = -17 To 13
                Spectrum3rdOctFreq(BandIdx + 17) = 2 ^ (BandIdx / 3) * 1000
                LowEdge = (2 ^ ((BandIdx - 1) / 3) * 1000 * Spectrum3rdOctFreq(BandIdx + 17)) ^ 0.5
                HighEdge = (Spectrum3rdOctFreq(BandIdx + 17) * (2 ^ ((BandIdx + 1) / 3) * 1000)) ^ 0.5
                ' Band edges are converted to bin indices, and the band level is the dB of the
                ' root of the summed bin powers.
                LowBin = LowEdge / DeltaF
                HighBin = HighEdge / DeltaF
                If HighBin >= MaxBin - 1 Then HighBin = MaxBin - 1
                BandPower = 0
                For i = LowBin To HighBin
                    BandPower = BandPower + SpectrumMag(i) ^ 2
                Next
                Spectrum3rdOctMag(BandIdx + 17) = 20 * Math.Log10(BandPower ^ 0.5)
                If HighBin = MaxBin Then
                    Exit For
                End If
            Next
            ' Entry 31 has no band and gets the marker -9999 as its frequency.
            Spectrum3rdOctFreq(31) = -9999
            MaxMag = -10000
            For i = 0 To 31
                If Spectrum3rdOctMag(i) > MaxMag Then MaxMag = Spectrum3rdOctMag(i)
            Next
            ' Levels are written relative to the loudest entry, one "frequency,level" line per
            ' entry, using file number 17.
            FileOpen(17, DataStoreRoot & "\check 3rd Oct.csv", OpenMode.Output)
            For i = 0 To 31
                Spectrum3rdOctMag(i) = Spectrum3rdOctMag(i) - MaxMag
                PrintLine(17, Spectrum3rdOctFreq(i).ToString & "," & Spectrum3rdOctMag(i).ToString)
            Next
            FileClose(17)
        Catch ex As Exception
            MsgBox("Error in CalcSpectrum " & ErrorToString())
            FileClose()
        End Try
    End Sub

End Class
