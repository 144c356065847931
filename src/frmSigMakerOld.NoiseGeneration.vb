' Builds test signals and loads them for playback. The generate button checks the form and hands
' tones, MLS, sine ramps and tone bursts to their own generators. For every other spectrum it
' builds a random-phase noise spectrum, applies the chosen weighting and optional high-pass and
' low-pass magnitude curves, and inverse-FFTs it. ClipSignal can then bring the crest factor down
' to a target. The result is written as a wave file and loaded into the DirectSound buffer that
' btnListen plays. Bin spectra and third-octave bands are then computed for the plot and a CSV.
' cmbFFTOrder_SelectedIndexChanged must run before generation, because it sets FFTOrder, DeltaF,
' MaxBin and MaxGridBin, which every array and loop here uses.
Option Explicit On
Imports Microsoft.DirectX.DirectSound
Imports Exocortex.DSP
Partial Public Class frmSigMakerOld
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The checks run in order, and each one that fails shows a message and exits. Val of an empty
    ''' or non-numeric box gives 0, so a filter that is not bypassed needs a nonzero cutoff.
    ''' </summary>
    Private Sub btnGenSig_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGenSig.Click
        Try
            If cmbSpec.Text = "" Then
                MsgBox("First Select A Spectrum")
                Exit Sub
            End If

            ' Tone Burst is the only spectrum allowed to go on without an FFT order.
            If cmbFFTOrder.Text = "" And Not cmbSpec.Text = "Tone Burst" Then
                MsgBox("First Set the File Length (FFT Order)")
                Exit Sub
            End If

            If Not cmbHPSlope.Text = "Bypass" And Val(txtHP3dBFreq.Text) = 0 Then
                MsgBox("Enter the cut off frequency for the High Pass Filter or set the Bypass")
                Exit Sub
            End If

            If Not cmbLPSlope.Text = "Bypass" And Val(txtLP3dBFreq.Text) = 0 Then
                MsgBox("Enter the cut off frequency for the Low Pass Filter or set the Bypass")
                Exit Sub
            End If

            ' These four generators exit here and never reach the noise path below.
            If cmbSpec.Text = "Tone(s)" Then
                GenerateMultiTone()
                Exit Sub
            End If

            If cmbSpec.Text = "MLS" Then
                GenerateMLS()
                Exit Sub
            End If

            If cmbSpec.Text = "Sine Ramp" Then
                GenerateSineRamp()
                Exit Sub
            End If

            If cmbSpec.Text = "Tone Burst" Then
                GenerateToneBurst()
                Exit Sub
            End If

            lblActCF.Text = ""
            Dim i As Integer
            Dim CF, PSD_Value, DoubleFiltA2Check, DoubleFiltE2Check As Single
            Dim FilterOrder As Short
            Dim Result As Single
            Dim CurrentF, CurrentF1, CurrentF2 As Single

            Dim FreqDataComp() As Complex
            Dim MaxTime, CrestFactor As Single
            Dim TargetCrestFactor As Single
            Dim CF2 As Single
            Dim TempMax As Single
            Dim MaxR, BaseR As Single
            Dim Count As Short
            Dim StartSample, EndSample As Integer

            grdSpect.Rows.Clear()

            CF = Val(txtCF.Text)

            ' In SFData and SYDataMag the middle index chooses a row. Row 0 holds the target
            ' magnitude, row 1 the working or measured magnitude, and row 2 the third-octave
            ' bands. SYDataPhas uses only row 0, for phase.
            ReDim SFData(0, 2, 2 ^ FFTOrder)
            ReDim SYDataMag(0, 2, 2 ^ FFTOrder)
            ReDim SYDataPhas(0, 0, 2 ^ FFTOrder)


            MaxR = -10000

            ' MaxBin equals 2^FFTOrder, so these arrays have one spare element. FreqDataComp holds
            ' exactly MaxBin points for the FFT.
            ReDim TimeArrayImag(MaxBin)
            ReDim TimeArrayRealLeft(MaxBin)
            ReDim FreqArrayImag(MaxBin)
            ReDim FreqArrayReal(MaxBin)
            Dim TimeDataShort(MaxBin) As Short
            Dim FreqValue(MaxBin) As Single

            ReDim FreqDataComp(MaxBin - 1)

            Text = "Creating Base Noise ..."

            ' Only bins 1 to MaxGridBin-1 are filled, which are the positive frequencies below
            ' Nyquist. Each gets frequency i*DeltaF and a random phase in [0, 2π). Example: with
            ' order 16, DeltaF ≈ 0.673 Hz and MaxGridBin = 32768.
            For i = 1 To MaxGridBin - 1
                SFData(0, 0, i) = i * DeltaF
                SFData(0, 1, i) = i * DeltaF
                SFData(0, 2, i) = i * DeltaF
                SYDataMag(0, 0, i) = GetAmp(SFData(0, 0, i))
                SYDataPhas(0, 0, i) = 6.283185308 * Rnd()
            Next

            ' Both energy sums start at 0.01, not 0. When no filter runs they stay equal, so
            ' FilterLoss is 1 (0 dB) and nothing is divided by zero.
            DoubleFiltA2Check = 0.01
            DoubleFiltE2Check = 0.01

            For i = 1 To MaxGridBin - 1

                ' The selected radio button multiplies each bin by its weighting. Row 1 is kept
                ' equal to row 0 because the filter loops read row 1.
                If RadioButton2.Checked = True Then
                    SYDataMag(0, 0, i) = SYDataMag(0, 0, i) * Pink(SFData(0, 0, i))
                    SYDataMag(0, 1, i) = SYDataMag(0, 0, i)
                ElseIf RadioButton3.Checked Then
                    SYDataMag(0, 0, i) = SYDataMag(0, 0, i) * Brown(SFData(0, 0, i))
                    SYDataMag(0, 1, i) = SYDataMag(0, 0, i)
                ElseIf RadioButton4.Checked Then
                    SYDataMag(0, 0, i) = SYDataMag(0, 0, i) * Pink(SFData(0, 0, i))
                    SYDataMag(0, 0, i) = SYDataMag(0, 0, i) * RS426BClipCompensation(SFData(0, 0, i))
                    SYDataMag(0, 1, i) = SYDataMag(0, 0, i)
                Else
                    SYDataMag(0, 1, i) = SYDataMag(0, 0, i)
                End If
            Next


            Text = "Filtering Noise ..."
            ' The magnitude curve is 1/sqrt(1+(fc/f)^n), with n = slope/3. Example: 24 dB/oct at
            ' 100 Hz gives n = 8. At 100 Hz this is 1/√2 (−3 dB), and at 50 Hz it is 1/√257 ≈
            ' −24.1 dB.
            If Val(txtHP3dBFreq.Text) > 0 And Val(cmbHPSlope.Text) > 0 Then
                FilterOrder = Val(cmbHPSlope.Text) / 3
                CurrentF = Val(txtHP3dBFreq.Text)

                For i = 1 To MaxGridBin - 1
                    ' The pre-filter energy is read from row 1 before this bin is changed.
                    DoubleFiltA2Check = DoubleFiltA2Check + SYDataMag(0, 1, i) ^ 2
                    Result = 1 / ((1 + (CurrentF / SFData(0, 1, i)) ^ FilterOrder) ^ 0.5)
                    SYDataMag(0, 0, i) = SYDataMag(0, 0, i) * Result
                    SYDataMag(0, 1, i) = SYDataMag(0, 0, i)
                    DoubleFiltE2Check = DoubleFiltE2Check + SYDataMag(0, 1, i) ^ 2
                Next
            End If
            If Val(txtLP3dBFreq.Text) > 0 And Val(cmbLPSlope.Text) > 0 Then
                FilterOrder = Val(cmbLPSlope.Text) / 3
                ' The cutoff is stored as its reciprocal, so the curve becomes 1/sqrt(1+(f/fc)^n).
                CurrentF = 1 / Val(txtLP3dBFreq.Text)
                ' When the high-pass also ran, A2 already holds the unfiltered energy. Only E2 is
                ' reset, so the loss covers both filters together.
                Dim HPApplied As Boolean = Val(txtHP3dBFreq.Text) > 0 And Val(cmbHPSlope.Text) > 0
                If HPApplied Then DoubleFiltE2Check = 0.01
                For i = 1 To MaxGridBin - 1
                    If Not HPApplied Then DoubleFiltA2Check = DoubleFiltA2Check + SYDataMag(0, 1, i) ^ 2
                    Result = 1 / ((1 + (CurrentF * SFData(0, 1, i)) ^ FilterOrder) ^ 0.5)
                    SYDataMag(0, 0, i) = SYDataMag(0, 0, i) * Result
                    SYDataMag(0, 1, i) = SYDataMag(0, 0, i)
                    DoubleFiltE2Check = DoubleFiltE2Check + SYDataMag(0, 1, i) ^ 2
                Next
            End If

            Dim FilterLoss As Single
            ' FilterLoss is the square root of the energy ratio, a voltage ratio. Example: E2/A2 =
            ' 0.25 gives 0.5, shown as −6.02 dB.
            FilterLoss = (DoubleFiltE2Check / DoubleFiltA2Check) ^ 0.5
            lblFilterLoss.Text = Format(20 * Math.Log10(FilterLoss), "0.00")
            lblFilterLoss.TextAlign = ContentAlignment.MiddleCenter

            lblFilterVoltageLoss.Text = Format(FilterLoss, "0.00")
            lblFilterVoltageLoss.TextAlign = ContentAlignment.MiddleCenter


            ' The DC bin is cleared before mirroring. The mirror copies bin 0 into bin MaxBin-1,
            ' so that bin also ends up 0.
            SYDataMag(0, 0, 0) = 0
            SYDataMag(0, 1, 0) = 0

            ' The upper half copies from index MaxBin-i-1. Example: with MaxBin 8, bin 4 takes bin
            ' 3 and bin 7 takes bin 0. Only the real part of the inverse transform is used below.
            For i = MaxGridBin To MaxBin - 1
                SFData(0, 0, i) = SFData(0, 0, MaxBin - i - 1)
                SFData(0, 1, i) = SFData(0, 0, MaxBin - i - 1)
                SFData(0, 2, i) = SFData(0, 0, MaxBin - i - 1)
                SYDataMag(0, 0, i) = SYDataMag(0, 0, MaxBin - i - 1)
                SYDataMag(0, 1, i) = SYDataMag(0, 1, MaxBin - i - 1)
                SYDataPhas(0, 0, i) = SYDataPhas(0, 0, MaxBin - i - 1)
            Next

            Text = "Calculating Inverse FFT ..."

            ' Polar to rectangular: magnitude from row 1 times cos and sin of the stored phase.
            For i = 0 To MaxBin - 1
                FreqDataComp(i).Re = SYDataMag(0, 1, i) * Math.Cos(SYDataPhas(0, 0, i))
                FreqDataComp(i).Im = SYDataMag(0, 1, i) * Math.Sin(SYDataPhas(0, 0, i))
            Next

            ' Exocortex transforms the array in place. TempMax then collects the peak absolute
            ' real sample, which is used for scaling.
            Fourier.FFT(FreqDataComp, MaxBin, FourierDirection.Backward)
            TempMax = 0
            For i = 0 To MaxBin - 1
                FreqValue(i) = FreqDataComp(i).Re
                If Math.Abs(FreqValue(i)) > TempMax Then TempMax = Math.Abs(FreqValue(i))
            Next

            ' With a crest target the signal is scaled to a peak of 1, the range ClipSignal's
            ' limiter expects. Without one it is scaled straight to a peak of 32766.
            If Val(txtCF.Text) > 0 Then TargetCrestFactor = 1 Else TargetCrestFactor = 32766
            For i = 0 To MaxBin - 1
                TimeDataShort(i) = FreqValue(i) * 32766 / TempMax
                FreqValue(i) = FreqValue(i) * TargetCrestFactor / TempMax
            Next

            Count = 0
            If Val(txtCF.Text) > 0 Then
                ' ClipSignal takes FreqValue ByRef and rewrites it in place, scaled to a 32767
                ' peak.
                CF2 = ClipSignal(FreqValue)
            End If

            Text = "Writing Wave File..."
            Text = "Preparing Plot..."

            MaxTime = 0
            TempMax = -1000

            ' Assigning to a Short rounds each sample. The sum of squares and the peak are
            ' collected for the crest factor.
            For i = 0 To MaxBin - 1
                FreqDataComp(i).Re = FreqValue(i)

                TimeDataShort(i) = FreqValue(i)
                MaxTime = MaxTime + FreqValue(i) ^ 2
                If TempMax < Math.Abs(FreqValue(i)) Then TempMax = Math.Abs(FreqValue(i))
            Next

            ' Crest factor in dB is 20·log10(peak/RMS). Example: a sine with peak 1 and RMS 0.707
            ' gives 3.01 dB.
            CrestFactor = 20 * (Math.Log10(TempMax / ((MaxTime / MaxBin) ^ 0.5)))

            ' The label turns red when the deviation in percent exceeds the tolerance. Example:
            ' target 6 and actual 6.4 is 6.7%, which is over 5.
            If Val(txtCF.Text) > 0 AndAlso Math.Abs(1 - (CrestFactor / Val(txtCF.Text))) * 100 > Val(txtCFTol.Text) Then
                lblActCF.ForeColor = Color.Red
            Else
                lblActCF.ForeColor = Color.Black
            End If

            lblActCF.Text = Format(CrestFactor, "0.00")

            ' A forward FFT of the final signal gives the spectrum that was actually generated,
            ' for the plot.
            Fourier.FFT(FreqDataComp, MaxBin, FourierDirection.Forward)

            WriteWaveFile(MaxBin, 1, TimeDataShort, DataStoreRoot & "\Temp.wav")

            ' The old buffer is released before a new one is built from the file just written.
            ' btnListen plays whichever buffer was loaded last.
            If Not _buffer Is Nothing Then
                _buffer.Dispose()
            End If

            _buffer = New SecondaryBuffer(DataStoreRoot & "\temp.wav", _dev)

            BaseR = -10000

            MaxR = -10000

            BaseR = -10000

            ' Row 0 becomes the target in dB and row 1 the measured modulus in dB. Math.Log10(0)
            ' gives −Infinity, for example at the cleared DC bin. The maxima found here set each
            ' curve to peak at 0 dB.
            For i = 0 To MaxBin - 1
                SYDataMag(0, 0, i) = 20 * Math.Log10(SYDataMag(0, 0, i))
                SYDataMag(0, 1, i) = FreqDataComp(i).GetModulus
                SYDataMag(0, 1, i) = 20 * Math.Log10(SYDataMag(0, 1, i))
                If SYDataMag(0, 1, i) > MaxR Then MaxR = SYDataMag(0, 1, i)
                If SYDataMag(0, 0, i) > BaseR Then
                    BaseR = SYDataMag(0, 0, i)
                    If BaseR = 0 Then
                        BaseR = SYDataMag(0, 0, i)
                    End If
                End If
            Next

            For i = 0 To MaxBin - 1
                SYDataMag(0, 1, i) = SYDataMag(0, 1, i) - MaxR
                SYDataMag(0, 0, i) = SYDataMag(0, 0, i) - BaseR
            Next

            Text = "Calculating Third Octave Response ..."


            ' There are 31 bands, with centres at 1000·2^(Count/3), from about 19.7 Hz to about
            ' 20.2 kHz, stored at index Count+17. Each edge is the geometric mean of neighbouring
            ' centres, which is the centre times 2^(±1/6). Edges are turned into bin indices by
            ' dividing by DeltaF, with Integer rounding.
            For Count = -17 To 13

                SFData(0, 2, Count + 17) = 2 ^ (Count / 3) * 1000
                CurrentF1 = (2 ^ ((Count - 1) / 3) * 1000 * SFData(0, 2, (Count + 17))) ^ 0.5
                CurrentF2 = (SFData(0, 2, (Count + 17)) * (2 ^ ((Count + 1) / 3) * 1000)) ^ 0.5

                StartSample = CurrentF1 / DeltaF
                EndSample = CurrentF2 / DeltaF

                ' The upper edge is clamped so the sum never reads past the last bin.
                If EndSample >= MaxBin - 1 Then EndSample = MaxBin - 1

                PSD_Value = 0

                For i = StartSample To EndSample
                    PSD_Value = PSD_Value + (10 ^ (SYDataMag(0, 1, i) / 20)) ^ 2
                Next

                SYDataMag(0, 2, (Count + 17)) = 20 * Math.Log10(PSD_Value ^ 0.5)
                If EndSample = MaxBin Then
                    Exit For
                End If
            Next

            ' Slot 31 holds a −9999 frequency after the 31 real bands and is written to the CSV
            ' along with them.
            SFData(0, 2, 31) = -9999

            MaxR = -10000
            For i = 0 To 31
                If SYDataMag(0, 2, i) > MaxR Then MaxR = SYDataMag(0, 2, i)
            Next

            ' The 32 band rows are normalised to the loudest one and written as frequency,dB lines
            ' on file number 17.
            FileOpen(17, DataStoreRoot & "\check 3rd Oct.csv", OpenMode.Output)

            For i = 0 To 31
                SYDataMag(0, 2, i) = SYDataMag(0, 2, i) - MaxR
                PrintLine(17, SFData(0, 2, i).ToString & "," & SYDataMag(0, 2, i).ToString)
            Next

            Me.Text = HeaderLabel & " " & "Signal Maker"
            FileClose(17)

            With Me
                .PlotData(1, 0, 2, False)
            End With

            Label15.Visible = True
            Label16.Visible = True
            Label17.Visible = True
            Label17.ForeColor = Color.Blue
            Label16.ForeColor = Color.Green
            Label15.ForeColor = Color.Red

        Catch
            Me.Text = HeaderLabel & " " & "Signal Maker"
            LogError("Error in btnGenSing " & ErrorToString(), True, 0, 0)
            FileClose()
        End Try
    End Sub
    ''' <summary>
    ''' A soft limiter, 32767·sign(x)·(x⁴/(1+x⁴))^¼, pushes large samples toward the ceiling, which
    ''' lowers peak/RMS. Example: x = 1 gives about 0.841 of full scale and x = 2 about 0.985. While
    ''' the crest factor is above target and outside tolerance, the gain grows by 0.2, 0.1 or 0.02
    ''' depending on how far off it is, and the untouched copy is limited again. If the start is
    ''' already at or below target, the loop is skipped and the signal is only rescaled. The return
    ''' value is the final crest factor in dB.
    ''' </summary>
    Function ClipSignal(ByRef TimeDataSng() As Single) As Single
        Dim FinalValue, OldTargetAmp As Single
        Dim TempMax As Double
        Dim i As Integer
        Dim CopyData() As Single
        Dim RMSValue As Double

        ReDim CopyData(MaxBin)
        RMSValue = 0

        TempMax = -20000

        Text = "Adjusting Crest Factor..."
        For i = 0 To MaxBin - 1
            CopyData(i) = TimeDataSng(i)
        Next
        For i = 0 To MaxBin - 1

            RMSValue = RMSValue + TimeDataSng(i) ^ 2
            If Math.Abs(TimeDataSng(i)) > TempMax Then TempMax = Math.Abs(TimeDataSng(i))

        Next
        FinalValue = 20 * Math.Log10(TempMax / ((RMSValue / MaxBin) ^ 0.5))

        ' An empty tolerance box is set to 5 percent, and that value is written back to the form.
        If txtCFTol.Text = "" Then txtCFTol.Text = "5"
        OldTargetAmp = 1.1

        While (Math.Abs(1 - (FinalValue / Val(txtCF.Text))) * 100 > (Val(txtCFTol.Text))) And FinalValue > Val(txtCF.Text)
            If Math.Abs(1 - (FinalValue / Val(txtCF.Text))) * 100 > 50 Then
                OldTargetAmp = OldTargetAmp + 0.2
            ElseIf Math.Abs(1 - (FinalValue / Val(txtCF.Text))) * 100 > 25 Then
                OldTargetAmp = OldTargetAmp + 0.1
            Else
                OldTargetAmp = OldTargetAmp + 0.02
            End If
            RMSValue = 0
            TempMax = -20000

            For i = 0 To MaxBin - 1
                TimeDataSng(i) = OldTargetAmp * CopyData(i)
            Next

            For i = 0 To MaxBin - 1
                Dim x As Single
                x = TimeDataSng(i)

                TimeDataSng(i) = 32767 * Math.Sign(x) * ((x ^ 4 / (1 + x ^ 4)) ^ 0.25)

                If Math.Abs(TimeDataSng(i)) > TempMax Then TempMax = Math.Abs(TimeDataSng(i))
                RMSValue = RMSValue + TimeDataSng(i) ^ 2
            Next
            FinalValue = 20 * Math.Log10(TempMax / ((RMSValue / MaxBin) ^ 0.5))

        End While
        ClipSignal = 20 * Math.Log10(TempMax / ((RMSValue / MaxBin) ^ 0.5))

        ' The result is normalised so its largest sample is exactly ±32767.
        For i = 0 To MaxBin - 1
            TimeDataSng(i) = TimeDataSng(i) * 32767 / TempMax
        Next
    End Function

    ''' <summary>
    ''' A right click brings an open setup window to the front. Otherwise it sets GNN to 1 and shows
    ''' the window.
    ''' </summary>
    Private Sub graph_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles graph.MouseUp
        If e.Button = MouseButtons.Right Then
            If PTGraphSetup.IsHandleCreated Then
                PTGraphSetup.BringToFront()
            Else
                GNN = 1
                PTGraphSetup.Text = HeaderLabel & " " & "Graph Setup - Signal Maker"
                PTGraphSetup.Show()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Choosing a spectrum clears the FFT order, so one must be picked again. RS426B Noise also
    ''' presets a 6 dB crest factor, 3% tolerance, order 19, bypassed filters and the first
    ''' weighting.
    ''' </summary>
    Private Sub cmbSpec_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbSpec.SelectedIndexChanged
        grdSpect.Enabled = False
        cmbFFTOrder.Text = ""
        If cmbSpec.Text = "RS426B Noise" Then
            txtCF.Text = "6"
            txtCFTol.Text = "3"
            cmbFFTOrder.Text = "19"
            cmbHPSlope.Text = "Bypass"
            cmbLPSlope.Text = "Bypass"
            TabControl1.SelectTab(0)
            RadioButton1.Checked = True
            grdSpect.Enabled = False

        ElseIf cmbSpec.Text = "Tone(s)" Then
            grdSpect.Enabled = True
            TabControl1.SelectTab(1)
        ElseIf cmbSpec.Text = "Gaussian Noise" Then
            grdSpect.Enabled = True
            TabControl1.SelectTab(0)
        ElseIf cmbSpec.Text = "Tone Burst" Then
            grdSpect.Enabled = False
            TabControl1.SelectTab(3)

        ElseIf cmbSpec.Text = "Sine Ramp" Then
            grdSpect.Enabled = False
            TabControl1.SelectTab(2)

        Else
            TabControl1.SelectTab(0)
        End If

    End Sub

    ''' <summary>
    ''' The handler runs only for a picked list item. Example: order 16 gives DeltaF = 44100/65536 ≈
    ''' 0.673 Hz and a file length of 1.49 s, which is also copied as the ramp time.
    ''' </summary>
    Private Sub cmbFFTOrder_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbFFTOrder.SelectedIndexChanged
        If cmbFFTOrder.SelectedIndex >= 0 Then
            FFTOrder = Val(cmbFFTOrder.Text)
            DeltaF = 44100 / 2 ^ FFTOrder
            lblFileLength.Text = Format(1 / DeltaF, "0.00")
            MaxBin = 2 ^ FFTOrder
            MaxGridBin = 2 ^ FFTOrder / 2
            lblFreqRes.Text = FormatedString(DeltaF)

            txtRampTime.Text = lblFileLength.Text

        End If

    End Sub

    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        Me.Dispose()
        Me.Close()
    End Sub

    ''' <summary>
    ''' The button toggles looping playback of the last loaded buffer. If nothing has been
    ''' generated, _buffer is Nothing and the message box reports the error.
    ''' </summary>
    Private Sub btnListen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnListen.Click
        Try
            If btnListen.Text = "Listen" Then

                Dim rvalue As MsgBoxResult
                rvalue = MsgBox("This will play the last generated signal through the default Windows audio device.  Start with the volume turned DOWN!  Created test signals are at full scale!", MsgBoxStyle.OkCancel)
                If rvalue = MsgBoxResult.Cancel Then
                    Exit Sub
                End If

                _buffer.Play(0, BufferPlayFlags.Looping)
                btnListen.Text = "Stop"
            Else
                _buffer.Stop()
                btnListen.Text = "Listen"
            End If
        Catch
            MsgBox("Could not play wave.  Error: " & ErrorToString())
        End Try

    End Sub

End Class
