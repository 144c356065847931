' Builds three test signals from the form's controls: band-limited maximum length sequence noise,
' a cosine sweep with an optional heating tone, and a raised-cosine tone burst. Each signal is
' turned into 16-bit samples, written to Temp.wav under DataStoreRoot, and run through the
' Exocortex FFT so its peak-normalized dB spectrum can be plotted. The generators resize the
' shared SFData (frequency axes) and SYDataMag (dB levels) arrays before filling them. They depend
' on FFTOrder, MaxBin, DeltaF and AxisInfo.SampRate agreeing with each other. The sweep and burst
' also dispose the old DirectSound secondary buffer and load a new one from the file just written.
Option Strict Off
Option Explicit On

Imports Microsoft.DirectX.DirectSound
Imports System.Math
Imports Exocortex.DSP
Partial Public Class frmSigMakerOld
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Clocks a shift register for 2^FFTOrder steps and FFTs the bits. It weights each bin from DC
    ''' to Nyquist by the chosen tilt and the high-pass and low-pass magnitudes, then mirrors the
    ''' upper half and inverse transforms. The result is optionally crest-factor clipped, scaled to
    ''' ±32766 and written out, and then the spectra and a third-octave CSV are produced.
    ''' </summary>
    Public Sub GenerateMLS()
        'Generates band limited maximum length sequence noise.
        Dim FSData() As Single
        Dim Rate As Single
        Dim MaxLevel As Single = 0
        Dim cf As Single = Val(txtCF.Text)
        ' In the middle dimension, row 0 holds the target curve, row 1 the measured spectrum and
        ' row 2 the third-octave results.
        ReDim SFData(0, 2, CInt((2 ^ FFTOrder)))
        ReDim SYDataMag(0, 2, CInt((2 ^ FFTOrder)))
        ReDim SYDataPhas(0, 0, CInt((2 ^ FFTOrder)))
        Dim jj As Short
        Dim MaxFullLevel As Single = -10000
        ReDim TimeArrayImag(MaxBin)
        ReDim TimeArrayRealLeft(MaxBin)
        ReDim FreqArrayImag(MaxBin)
        ReDim FreqArrayReal(MaxBin)

        Dim ShiftedData(MaxBin) As Short
        Dim xf(MaxBin) As Single
        Dim MLSData(MaxBin - 1) As Complex
        Dim cnt As Long
        ' These are Object arrays, so the arithmetic in the feedback loop is late bound; an unset
        ' Taps entry is Nothing and counts as zero there.
        Dim Register(FFTOrder) As Object
        Dim Taps(FFTOrder) As Object
        ' Each case marks the stages that feed the output bit back. For an FFTOrder outside 11 to
        ' 20 no tap is set, so only zeros shift in and the output is all zeros after FFTOrder
        ' clocks.
        Select Case FFTOrder
            Case 11
                Taps(11) = 1
                Taps(10) = 1
                Taps(8) = 1
                Taps(1) = 1
            Case 12
                Taps(12) = 1
                Taps(11) = 1
                Taps(5) = 1
                Taps(1) = 1
            Case 13
                Taps(13) = 1
                Taps(12) = 1
                Taps(9) = 1
                Taps(1) = 1
            Case 14
                Taps(14) = 1
                Taps(13) = 1
                Taps(3) = 1
                Taps(1) = 1
            Case 15
                Taps(15) = 1
                Taps(1) = 1
            Case 16
                Taps(16) = 1
                Taps(14) = 1
                Taps(5) = 1
                Taps(1) = 1
            Case 17
                Taps(15) = 1
                Taps(1) = 1
            Case 18
                Taps(12) = 1
                Taps(1) = 1
            Case 19
                Taps(19) = 1
                Taps(18) = 1
                Taps(15) = 1
                Taps(1) = 1
            Case 20
                Taps(18) = 1
                Taps(1) = 1
        End Select

        Dim Power As Short = FFTOrder
        ' Every stage starts at one so the register is never all zero. Register(0) stays 0, so
        ' stage 1 receives only the feedback term.
        For cnt = 1 To FFTOrder
            Register(cnt) = 1
        Next cnt
        Register(0) = 0

        'Loop through and generate MLS signal
        Dim RegBit As Short
        For cnt = 0 To (2 ^ Power) - 1
            RegBit = Register(FFTOrder)
            MLSData(cnt).Re = RegBit
            ShiftedData(cnt) = RegBit * 64000 - 32000
            'Do feedback
            For jj = Power To 1 Step -1
                ' Stages are updated from the top down so each one reads its lower neighbour's
                ' previous value before that value is overwritten; Mod 2 makes the sum an XOR.
                ' Example for order 11 with RegBit = 1: stage 11 becomes (1 + old stage 10) Mod 2,
                ' and stage 9 simply takes old stage 8.
                Register(jj) = (RegBit * Taps(jj) + Register(jj - 1)) Mod 2
            Next jj
        Next cnt

        'Bandpass filter code starts here
        Exocortex.DSP.Fourier.FFT(MLSData, MaxBin, FourierDirection.Forward)
        Dim HP3dBFreq, LP3dBFreq As Single
        Dim HPOrder, LPOrder As Short
        If (Val(txtHP3dBFreq.Text) > 0) And (Val(cmbHPSlope.Text) > 0) Then
            ' The entered slope in dB/octave is divided by 3 to give the exponent. For example, 12
            ' gives order 4, and the curve then falls about 12 dB per octave past the corner.
            ' Without valid input the corner is 1e-7 Hz, which leaves the response flat.
            HPOrder = Val(cmbHPSlope.Text) / 3
            HP3dBFreq = Val(txtHP3dBFreq.Text)
        Else
            HPOrder = 1
            HP3dBFreq = 0.0000001
        End If

        If (Val(txtLP3dBFreq.Text) > 0) And (Val(cmbLPSlope.Text) > 0) Then
            LPOrder = Val(cmbLPSlope.Text) / 3
            LP3dBFreq = 1 / (Val(txtLP3dBFreq.Text))
        Else
            LPOrder = 1
            LP3dBFreq = 0
        End If
        ' g is half the sequence length, which is the Nyquist bin.
        Dim g As Long = 2 ^ (Power - 1)
        Dim f, A, B, BPCurve, HPCurve As Single
        ' The upper bound is inclusive, so the loop covers DC through Nyquist. The pink (1/sqrt f)
        ' and 1/f tilts force the DC bin to zero because f is 0 there.
        For cnt = 0 To g
            f = DeltaF * cnt
            If RadioButton2.Checked = True Then
                If cnt = 0 Then A = 0 Else A = (1 / f ^ 0.5)
            ElseIf RadioButton3.Checked = True Then
                If cnt = 0 Then A = 0 Else A = 1 / (f)
            Else
                A = 1
            End If
            B = 1 / (1 + (LP3dBFreq * f) ^ LPOrder) ^ 0.5
            ' Adding 0.1 to f keeps the high-pass term finite at DC.
            BPCurve = 1 / (1 + ((HP3dBFreq / (f + 0.1))) ^ HPOrder) ^ 0.5
            MLSData(cnt).Re = MLSData(cnt).Re * A * B * BPCurve
            MLSData(cnt).Im = MLSData(cnt).Im * A * B * BPCurve
            SYDataMag(0, 0, cnt) = 20 * Log10(A * B * BPCurve)
        Next cnt
        'End of Band Pass Filter to get noise in 20Hz to 20kHz band.
        'Begin Reconstruction of Time sequence
        For cnt = 1 To g - 1
            ' Bin g+k is set to the complex conjugate of bin g-k, so the inverse FFT comes out
            ' real and only .Re is used afterwards.
            MLSData(g + cnt).Re = MLSData(g - cnt).Re
            MLSData(g + cnt).Im = -MLSData(g - cnt).Im
        Next cnt
        Fourier.FFT(MLSData, MaxBin, FourierDirection.Backward)

        'Clip signal.
        For cnt = 0 To (2 ^ Power) - 1
            ' Finds the peak absolute sample of the filtered noise.
            xf(cnt) = MLSData(cnt).Re
            If Math.Abs(xf(cnt)) > MaxLevel Then MaxLevel = Math.Abs(xf(cnt))
        Next cnt
        Dim iCF As Single
        Dim g0, d1, d2 As Single
        ' When a crest factor is entered, the noise is first normalized to a peak of 1 for
        ' ClipSignal. ClipSignal's return value is shown as the actual crest factor. The peak is
        ' then measured again from xf before the final scaling.
        If Val(txtCF.Text) > 0 Then
            g0 = 1 / MaxLevel
            For cnt = 0 To MaxBin - 1
                xf(cnt) = xf(cnt) * g0
            Next cnt
            iCF = ClipSignal(xf)
            lblActCF.Text = iCF.ToString
            g0 = -1000

            For cnt = 0 To (2 ^ Power) - 1
                If Math.Abs(xf(cnt)) > g0 Then g0 = Math.Abs(xf(cnt))
            Next cnt

            For cnt = 0 To (2 ^ Power) - 1
                If Math.Abs(xf(cnt)) > g0 Then g0 = Math.Abs(xf(cnt))
            Next cnt
            ' This scales the peak to 32766, just under the Short limit. For example, a peak of
            ' 0.5 gives a gain of 65532.
            g0 = 32766 / g0
        Else
            g0 = 32766 / MaxLevel
        End If
        For cnt = 0 To MaxBin - 1
            ShiftedData(cnt) = CShort(xf(cnt) * g0)
        Next cnt
        'Do an fft to check bandlimited spectrum shape.
        Fourier.FFT(MLSData, MaxBin, FourierDirection.Forward)
        ' MLSData still holds the unclipped inverse-FFT output rather than the scaled xf, so this
        ' spectrum describes the filtered sequence before any clipping. All three frequency rows
        ' get the bin frequencies, and the first 32 entries of row 2 are replaced later.
        For cnt = 1 To MaxGridBin - 1
            SFData(0, 0, cnt) = cnt * DeltaF
            SFData(0, 1, cnt) = cnt * DeltaF
            SFData(0, 2, cnt) = cnt * DeltaF
            SYDataMag(0, 1, cnt) = 20 * Log10(MLSData(cnt).GetModulus())
        Next cnt
        'Write to disk.
        WriteWaveFile(MaxBin, 1, ShiftedData, DataStoreRoot & "\Temp.wav")

        'Create 1/3rd octave data, 1kHz reference.
        Dim MaxCurveLevel As Single = -10000
        MaxFullLevel = -10000
        MaxCurveLevel = -10000
        ' The peaks are found over the first half only, and then each curve is shifted so that its
        ' maximum sits at 0 dB.
        For cnt = 1 To MaxBin / 2
            If SYDataMag(0, 1, cnt) > MaxFullLevel Then MaxFullLevel = SYDataMag(0, 1, cnt)
            If SYDataMag(0, 0, cnt) > MaxCurveLevel Then MaxCurveLevel = SYDataMag(0, 0, cnt)
        Next cnt
        For cnt = 0 To MaxBin - 1
            SYDataMag(0, 1, cnt) = SYDataMag(0, 1, cnt) - MaxFullLevel
            SYDataMag(0, 0, cnt) = SYDataMag(0, 0, cnt) - MaxCurveLevel
        Next cnt
        Dim f2, f1, MagTotal As Single
        Dim f1bin, i2 As Integer
        Text = "Calculating Third Octave Response ..."
        ' i2 from -17 to 13 gives 31 bands centred at 1000·2^(i2/3), from about 19.7 Hz to about
        ' 20.2 kHz. Each band edge is the geometric mean of adjacent centres, which is the centre
        ' times 2^(±1/6).
        For i2 = -17 To 13
            SFData(0, 2, i2 + 17) = 2 ^ (i2 / 3) * 1000
            f1 = (2 ^ ((i2 - 1) / 3) * 1000 * SFData(0, 2, i2 + 17)) ^ 0.5
            f2 = (SFData(0, 2, i2 + 17) * (2 ^ ((i2 + 1) / 3) * 1000)) ^ 0.5
            f1bin = f1 / DeltaF
            Dim f2bin As Integer = f2 / DeltaF
            ' Clamps the upper bin so the summation stays inside SYDataMag.
            If f2bin >= MaxBin - 1 Then f2bin = MaxBin - 1
            MagTotal = 0
            For cnt = f1bin To f2bin
                MagTotal = MagTotal + (10 ^ (SYDataMag(0, 1, cnt) / 20)) ^ 2
            Next cnt
            'Assign the result to the third octave response.
            SYDataMag(0, 2, i2 + 17) = 20 * Log10((MagTotal ^ (1 / 2)))
            If f2bin = MaxBin Then Exit For
        Next i2
        SFData(0, 2, 31) = -9999

        'Shift it so max level = 0
        MaxFullLevel = -10000
        ' Finds the loudest band so that the values written to the CSV are relative to 0 dB.
        For cnt = 0 To 31
            If SYDataMag(0, 2, cnt) > MaxFullLevel Then MaxFullLevel = SYDataMag(0, 2, cnt)
        Next cnt
        'Write result to an ASCII file

        FileOpen(17, DataStoreRoot & "\check 3rd Oct.csv", OpenMode.Output)
        For cnt = 0 To 31
            SYDataMag(0, 2, cnt) = SYDataMag(0, 2, cnt) - MaxFullLevel
            PrintLine(17, SFData(0, 2, cnt).ToString & "," & SYDataMag(0, 2, cnt).ToString)
        Next cnt

        Text = HeaderLabel & " Signal Maker"

        'Close the file.
        FileClose(17)
        PlotData(1, 0, 2, False)
    End Sub

    ''' <summary>
    ''' Returns 1/sqrt(1+(xf/freq)^order). The result is near 1 for xf well below freq, 1/sqrt(2) at
    ''' xf = freq, and falls by about 3·order dB per octave above it.
    ''' </summary>
    Public Function HPFilter(ByVal xf As Single, ByVal freq As Single, ByVal order As Short) As Single
        HPFilter = 1 / (1 + (xf / freq) ^ order) ^ 0.5
    End Function
    ''' <summary>
    ''' Returns 1/sqrt(1+(freq/xf)^order). The result is near 1 for xf well above freq and 1/sqrt(2)
    ''' at xf = freq.
    ''' </summary>
    Public Function LPFilter(ByVal xf As Single, ByVal freq As Single, ByVal order As Short) As Single
        LPFilter = 1 / (1 + (freq / xf) ^ order) ^ 0.5
    End Function
    ''' <summary>
    ''' Level falls 3 dB per octave and equals 10000 at 1 Hz.
    ''' </summary>
    Public Function Pink(ByVal freq As Single) As Single
        Return 10000 / (freq) ^ (1 / 2)
    End Function
    ''' <summary>
    ''' Level falls 6 dB per octave.
    ''' </summary>
    Public Function Brown(ByVal freq As Single) As Single
        Return 10000 / (freq)
    End Function
    ''' <summary>
    ''' Builds a MaxBin-sample cosine sweep whose exponent of lFreq grows with the sample index,
    ''' optionally adding a fixed heating tone. The block is written to disk, loaded into the
    ''' playback buffer, and its spectrum is plotted.
    ''' </summary>
    Public Sub GenerateSineRamp()

        Dim TrueFreq As Single
        ReDim SYDataMag(0, 2, CInt((2 ^ FFTOrder))) 'x 3 for left, right, & average
        ReDim SYDataPhas(0, 0, CInt((2 ^ FFTOrder)))
        Dim jj As Short
        Dim MaxYL As Single = -10000
        ReDim TimeArrayImag(MaxBin)
        ReDim TimeArrayRealLeft(MaxBin)
        ReDim FreqArrayImag(MaxBin)
        ReDim FreqArrayReal(MaxBin)

        Dim vS, freq As Single
        Dim sinus(MaxBin) As Short
        Dim lfftData(MaxBin) As Single
        Dim Data(MaxBin - 1) As Complex
        Dim ToneLevel, HeatFreq As Single
        Dim HeatLevel As Short = 30000 'start below the limit so the search loop runs
        Try
            ' DeltaF is recomputed here, so other code sees the bin spacing for this block.
            DeltaF = CSng(AxisInfo.SampRate / MaxBin)
            Dim vBin, vRes As Single
            vRes = DeltaF
            ' The sweep amplitude vBin and the tone amplitude ToneLevel keep the requested dB
            ' ratio while their sum is 32767. Example: at -20 dB, ToneLevel is first 100, vBin
            ' becomes 32767/1100·1000 ≈ 29788, and ToneLevel becomes ≈ 2979.
            If chkUseHeatingTone.Checked = True Then
                vBin = 1000 'Reference level for dBV
                ToneLevel = vBin * 10 ^ (Val(txtToneLevel.Text) / 20)
                vBin = (32767 / (ToneLevel + vBin)) * vBin
                ToneLevel = vBin * 10 ^ (Val(txtToneLevel.Text) / 20)
                ' Rounding to a multiple of the bin spacing makes the tone complete a whole number
                ' of cycles in the block.
                HeatFreq = CInt(Val(txtToneFreq.Text) / vRes) * vRes
            Else
                vBin = 32767
                ToneLevel = 0
                HeatFreq = 1
            End If
            'Bin the boundaries
            Dim lFreq, vFreq, slope As Single
            lFreq = CInt(Val(txtSRLowFreq.Text) / vRes) * vRes
            vFreq = CInt(Val(txtSRHighFreq.Text) / vRes) * vRes
            ' The slope is chosen so that lFreq^(1+slope) equals vFreq.
            slope = Log10(vFreq) / Log10(lFreq) - 1

            'calculate the lowest part of the sine sweep to find max amplitude
            'try to autotune the slope of the exponent
            Text = HeaderLabel & "- Searching For End Frequency..."
            Dim i As Integer
            Dim halfvBin As Single = MaxBin / 2
            Dim maxa As Single = 0
            Dim TruevFreq As Single

            ' The search raises vFreq by steps of 0.001·(32765/(1+HeatLevel))^3, which shrink as
            ' the test sample nears full scale. From the initial 30000 the step is about 0.0013
            ' Hz. It keeps the vFreq that gives the largest sample at index halfvBin-1, and stops
            ' near 32730 or once vFreq passes 1.2 times the requested high frequency.
            While (HeatLevel < 32730)
                vFreq = vFreq + (0.001 * (32765 / (1 + HeatLevel)) ^ 3)
                slope = Log10(vFreq) / Log10(lFreq) - 1

                HeatLevel = Abs(vBin * System.Math.Cos(6.283185308 * (halfvBin - 1) / AxisInfo.SampRate * lFreq ^ (1 + slope * (halfvBin - 1) / halfvBin / 2)) + ToneLevel * System.Math.Cos(6.283185308 * (halfvBin - 1) * HeatFreq / AxisInfo.SampRate))
                If (HeatLevel > maxa) Then
                    maxa = HeatLevel
                    TruevFreq = vFreq
                End If
                If vFreq > Val(txtSRHighFreq.Text) * 1.2 Then Exit While
            End While
            slope = Log10(TruevFreq) / Log10(lFreq) - 1
            Text = HeaderLabel & " Signal Maker"
            'calculate the first part of the sine sweep so the heating tone is at the
            'beginning
            For i = 0 To halfvBin - 1
                ' Computes samples 0 to halfvBin-1. The heating tone starts at full phase at
                ' sample 0.
                sinus(i) = vBin * Cos(6.283185308 * i / AxisInfo.SampRate * lFreq ^ (1 + slope * i / halfvBin / 2)) + ToneLevel * Cos(6.283185308 * i * HeatFreq / AxisInfo.SampRate)
            Next i

            ' Sample MaxBin-i reuses the sweep phase of index i, so the second half mirrors the
            ' first half's sweep. The tone, however, uses the true index, so it runs on without a
            ' break.
            For i = halfvBin To 1 Step -1
                sinus(MaxBin - i) = vBin * Cos(6.283185308 * i / AxisInfo.SampRate * lFreq ^ (1 + slope * i / halfvBin / 2)) + ToneLevel * Cos(6.283185308 * (MaxBin - i) * HeatFreq / AxisInfo.SampRate)
            Next i

            'write the data out (16 bit pcm)
            WriteWaveFile(MaxBin, 1, sinus, DataStoreRoot & "\Temp.wav")

            ' The previous buffer is disposed before a new one is built from the file just
            ' written.
            If Not _buffer Is Nothing Then
                _buffer.Dispose()
            End If
            _buffer = New SecondaryBuffer(DataStoreRoot & "\temp.wav", _dev)
            ReDim SFData(0, 2, CInt(MaxBin / 2))
            ReDim SYDataMag(0, 2, CInt(MaxBin / 2))

            'NOW AN FFT 
            ReDim Data(MaxBin - 1)
            ' The whole block is transformed as real data.
            For i = 0 To MaxBin - 1
                Data(i).Re = sinus(i)
                Data(i).Im = 0
            Next i
            Exocortex.DSP.Fourier.FFT(Data, MaxBin, FourierDirection.Forward)
            MaxYL = -10000
            For i = 0 To (MaxBin / 2 - 1)
                SYDataMag(0, 0, i) = 20 * Math.Log10(Data(i).GetModulus)
                SFData(0, 0, i) = DeltaF * i
                SFData(0, 1, i) = DeltaF * i

                If SYDataMag(0, 0, i) > MaxYL Then MaxYL = SYDataMag(0, 0, i)

            Next i
            'Shift so max level = 0
            For i = 0 To (MaxBin / 2 - 1)
                ' Rows 0 and 1 both receive the peak-normalized levels.
                SYDataMag(0, 1, i) = SYDataMag(0, 0, i) - MaxYL
                SYDataMag(0, 0, i) = SYDataMag(0, 0, i) - MaxYL

            Next i
            Label15.Visible = False
            Label16.Visible = False
            Label17.Visible = True
            Label17.ForeColor = Color.Red
            PlotData(1, 0, 0, False)
        Catch
            MsgBox(ErrorToString())

        End Try

    End Sub
    ''' <summary>
    ''' Sets FFTOrder to 19 and DeltaF to match; both are shared values, so they stay changed after
    ''' this call. After validating the inputs, it fills nRepeat seconds of samples: a windowed
    ''' burst of nCyc cycles, followed by the heating tone alone.
    ''' </summary>
    Private Sub GenerateToneBurst()
        Dim BandWidth, f2, f1 As Single
        Dim i1, i2 As Integer
        Dim nCyc As Single = Val(txtTBCycles.Text)
        Dim BurstFreq As Single = Val(txtTBFreq.Text)
        Dim nRepeat As Single = Val(txtTBRepeat.Text)
        FFTOrder = 19
        DeltaF = CSng(AxisInfo.SampRate / (2 ^ FFTOrder))
        Dim vRes As Single
        vRes = DeltaF
        Try
            If Val(txtTBToneLevel.Text) > 0 Then
                MsgBox("Invalid dBV Value.  less than or = 0.")
                Exit Sub
            ElseIf nCyc < 0.5 Then
                MsgBox("Invalid number of cycles.  Must be at least 0.5")
                Exit Sub
            ElseIf BurstFreq < 20 Or BurstFreq > 20000 Then
                MsgBox("Invalid burst frequency.  Must be between 20Hz and 20kHz.")
                Exit Sub
            ElseIf nRepeat < 0.25 Or nRepeat > 20 Then
                MsgBox("Invalid repeat period.  Must be between 0.25 and 20 seconds.")
                Exit Sub
            End If

            ' The burst length is in samples. For example, 10 cycles at 1000 Hz with a 48000 Hz
            ' rate gives 480 samples. The 131071 limit keeps the burst inside the 2^19-point
            ' analysis array.
            BandWidth = (nCyc / BurstFreq) * AxisInfo.SampRate
            'Band width is the size of the burst in samples
            If BandWidth > 131071 Then
                MsgBox("Invalid burst length.  Reduce # of cycles or increase frequency.")
                Exit Sub
            End If
            ' f1 is reused here to hold the burst duration in seconds.
            f1 = BandWidth / AxisInfo.SampRate
            If (f1 > nRepeat) Then
                MsgBox("Too many cycles in burst to fit in repeat time.")
                Exit Sub
            End If
            Dim SinAmp, Rat, TrueAmp As Single
            Dim SinTone() As Short
            Dim SinToneF, Envelope As Single
            Dim TwoPi, Phase As Single

            ' The dB level (at most 0) becomes a ratio that splits 32766 between the tone and the
            ' burst. Example: -20 dB gives a ratio of 0.1, so SinAmp is 3276.6 and TrueAmp is
            ' 29489.4.
            If chkUseTBHeatingTone.Checked = True Then
                Dim vBin As Single = (10 ^ (Val(txtTBToneLevel.Text) / 20))
                TrueAmp = 32767 / (1 + vBin)
                SinAmp = 32766 * vBin
                TrueAmp = 32766 - SinAmp
                f2 = CInt(Val(txtTBToneFreq.Text) / vRes) * vRes
            Else
                TrueAmp = 32766
                SinAmp = 0
                f2 = 1
            End If
            Phase = 0
            ' Shifting the phase by about -pi turns the window into 0.5·(1-cos(2π·i/BandWidth)).
            ' It rises from 0 to 1 at mid-burst and returns to 0.
            TwoPi = -3.14159
            Envelope = 32766
            ReDim SinTone(CInt(nRepeat * AxisInfo.SampRate))
            'GENERATE SIGNAL
            For i2 = 1 To nRepeat * AxisInfo.SampRate
                If i2 <= BandWidth Then
                    ' The sine argument 2π·i2·nCyc/BandWidth completes exactly nCyc cycles over
                    ' the burst.
                    SinToneF = 0.5 * (1 + Math.Cos(TwoPi + (i2 / BandWidth) * (6.283185308)))
                    SinTone(i2 - 1) = SinToneF * TrueAmp * Math.Sin(i2 * 6.283185308 * nCyc / BandWidth) + SinAmp * System.Math.Cos(i2 * 6.283185308 * f2 / AxisInfo.SampRate + 6.283185308 / 7)
                    SinTone(i2 - 1) = SinTone(i2 - 1) + 1
                Else
                    SinTone(i2 - 1) = SinAmp * System.Math.Cos(i2 * 6.283185308 * f2 / AxisInfo.SampRate + 6.283185308 / 7)
                End If

            Next i2
            'Write to disk.
            WriteWaveFile(i2, 1, SinTone, DataStoreRoot & "\Temp.wav")
            If Not _buffer Is Nothing Then
                _buffer.Dispose()
            End If
            _buffer = New SecondaryBuffer(DataStoreRoot & "\temp.wav", _dev)
            ReDim SFData(0, 2, CInt((2 ^ FFTOrder)))
            ReDim SYDataMag(0, 2, CInt((2 ^ FFTOrder)))
            ' Only samples 0 to BandWidth are copied and the rest stay zero, so the spectrum is
            ' that of the burst zero-padded to 2^19 points.
            Dim AppliedCurve(CInt(2 ^ FFTOrder - 1)) As Complex

            For i1 = 0 To BandWidth
                AppliedCurve(i1).Re = SinTone(i1)
                AppliedCurve(i1).Im = 0
            Next i1
            'Plot on Screen
            Exocortex.DSP.Fourier.FFT(AppliedCurve, CInt(2 ^ FFTOrder), FourierDirection.Forward)
            Dim MaxYL As Single = -10000
            MaxYL = -10000
            ' Takes the positive-frequency half in dB and then shifts it so the peak is 0 dB.
            For i1 = 0 To (2 ^ FFTOrder) / 2 - 1
                SYDataMag(0, 0, i1) = 20 * Math.Log10(AppliedCurve(i1).GetModulus)
                SFData(0, 0, i1) = DeltaF * i1
                If SYDataMag(0, 0, i1) > MaxYL Then MaxYL = SYDataMag(0, 0, i1)
            Next i1
            'Shift so max level = 0
            For i1 = 0 To (2 ^ FFTOrder) / 2 - 1
                SYDataMag(0, 0, i1) = SYDataMag(0, 0, i1) - MaxYL
            Next i1
            Label15.Visible = False
            PlotData(1, 0, 0, False)
            Label16.Visible = False
            Label17.Visible = True
            Label17.ForeColor = Color.Red
        Catch
            Text = HeaderLabel & " Signal Maker"
            ' Restores the caption and logs the error. FileClose with no arguments closes every
            ' file opened with FileOpen.
            LogError("Error in GenerateToneBurst " & ErrorToString(), True, 0, 0)
            FileClose()
        End Try

    End Sub
End Class
