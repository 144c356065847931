' Builds a multitone test signal: each tone's bin gets a linear magnitude from its dB level and a
' phase, shaped by optional low-pass, high-pass and pink or brown weighting, then inverse-FFT'd
' into a time waveform. If a crest-factor target is entered, random tone phases are tried in
' rounds of up to 20, keeping the lowest crest found. The waveform is scaled to 16-bit, written to
' temp.wav and loaded into a DirectSound secondary buffer. Magnitudes are then turned into dB
' relative to the loudest bin, summed into third-octave bands, written to a CSV file and shown in
' the grid and plot.
Option Strict Off
Option Explicit On

Imports Exocortex.DSP
Imports Microsoft.DirectX.DirectSound

Partial Public Class frmSigMakerOld
    Inherits System.Windows.Forms.Form

    Private Sub GenerateMultiTone()
        Dim PeakV As Single, Crest As Single, HoldCrest As Single, fileNum As Integer, Data(MaxBin - 1) As Complex, sum As Single
        Dim i As Integer, SampStart As Integer, SampEnd As Integer
        Dim SampStartF As Single, SampEndF As Single
        Dim Npts As Integer
        Dim WData(MaxBin - 1) As Short, FData(MaxBin - 1) As Single
        Dim RMS As Single, n As Short, NewCrest As Single, slope As Short, freq As Single
        Dim TempPhase() As Single, MsgAns As Microsoft.VisualBasic.MsgBoxResult
        Dim band As Integer


        ' ReDim clears earlier results; slot 0 holds the per-bin spectrum, slot 1 a dB copy of it
        ' and slot 2 the third-octave bands.
        ReDim SFData(0, 2, MaxBin - 1)
        ReDim SYDataMag(0, 2, MaxBin - 1)
        ReDim SYDataPhas(0, 2, MaxBin - 1)

        ' Bin i sits at i * DeltaF, so with DeltaF = 5 bin 10 would be 50 Hz.
        For i = 0 To MaxBin - 1
            SFData(0, 0, i) = i * DeltaF
            SFData(0, 1, i) = i * DeltaF
            SFData(0, 2, i) = i * DeltaF
        Next

        ' Only the frequency axis has been filled at this point, so the grid is redrawn over an
        ' empty spectrum.
        If MTBins Is Nothing Then
            MsgBox("No frequencies to add")
            DrawGrid()
            Exit Sub
        End If

        For i = 0 To UBound(MTBins)
            ' dB level to linear amplitude: -6 dB gives 10^(-0.3), about 0.501.
            SYDataMag(0, 0, MTBins(i)) = 10 ^ (MTLevel(i) / 20)
            SYDataPhas(0, 0, MTBins(i)) = MTPhase(i)
        Next

        SFData(0, 0, 0) = 0.01 'to avoid division by zero

        If Val(txtLP3dBFreq.Text) > 0 And Val(cmbLPSlope.Text) > 0 Then
            ' slope is a Short, so the dB figure is divided and rounded; 12 gives 4.
            slope = Val(cmbLPSlope.Text) / 3
            freq = Val(txtLP3dBFreq.Text)
            For i = 0 To UBound(MTBins)
                ' Filter gain is multiplied into the linear magnitude at the tone bins only.
                SYDataMag(0, 0, MTBins(i)) = SYDataMag(0, 0, MTBins(i)) * LPFilter(freq, DeltaF * MTBins(i), slope)
            Next i
        End If

        '***HP Filter

        If Val(txtHP3dBFreq.Text) > 0 And Val(cmbHPSlope.Text) > 0 Then
            slope = Val(cmbHPSlope.Text) / 3
            freq = Val(txtHP3dBFreq.Text)
            For i = 0 To UBound(MTBins)
                SYDataMag(0, 0, MTBins(i)) = SYDataMag(0, 0, MTBins(i)) * HPFilter(freq, DeltaF * MTBins(i), slope)
            Next i
        End If

        ' Pink or brown weighting is applied at each tone frequency; with neither button checked
        ' the magnitudes are left flat.
        If RadioButton2.Checked Then
            For i = 0 To UBound(MTBins)
                SYDataMag(0, 0, MTBins(i)) = SYDataMag(0, 0, MTBins(i)) * Pink(MTBins(i) * DeltaF)
            Next i
        ElseIf RadioButton3.Checked Then
            For i = 0 To UBound(MTBins)
                SYDataMag(0, 0, MTBins(i)) = SYDataMag(0, 0, MTBins(i)) * Brown(MTBins(i) * DeltaF)
            Next i
        End If

        'Do Inverse FFT

        Text = "Calculating Inverse FFT ..."
        ' Polar to rectangular: magnitude m and phase p give m cos p + j m sin p. Bins without a
        ' tone stay zero from the ReDim above.
        For i = 0 To MaxBin - 1
            Data(i).Re = SYDataMag(0, 0, i) * Math.Cos(SYDataPhas(0, 0, i))
            Data(i).Im = SYDataMag(0, 0, i) * Math.Sin(SYDataPhas(0, 0, i))
        Next i

        ' The backward transform runs in place and only its real part is used as the time signal.
        Fourier.FFT(Data, MaxBin, FourierDirection.Backward)

        RMS = 0
        HoldCrest = -1000
        For i = 0 To MaxBin - 1
            FData(i) = Data(i).Re
            RMS = RMS + FData(i) ^ 2
            If HoldCrest < Math.Abs(FData(i)) Then HoldCrest = Math.Abs(FData(i))
        Next

        For i = 0 To MaxBin - 1
            WData(i) = (FData(i) / HoldCrest)
        Next

        ' Crest factor in dB is 20 log10(peak / RMS); a peak of 1 with an RMS of 0.5 gives about
        ' 6.02 dB.
        Crest = 20 * Math.Log10(HoldCrest / (RMS / MaxBin) ^ 0.5)

        If Not txtCF.Text = "" Then
            ' TempPhase holds the phase set of the lowest crest seen so far.
            ReDim TempPhase(MaxBin)
            NewCrest = Crest
            Do
                ' Retries while the relative error exceeds the tolerance percent; a target of 6
                ' against a crest of 6.3 is off by about 4.76%. n starts at 0 and caps a round at
                ' 20 tries.
                Do While Math.Abs(1 - Val(txtCF.Text) / Crest) * 100 > Val(txtCFTol.Text) And n < 20
                    RMS = 0
                    HoldCrest = -10000
                    ' Clearing Data zeroes every bin, so only the tone bins carry energy into the
                    ' transform.
                    ReDim Data(MaxBin - 1)
                    For i = 0 To UBound(MTBins)
                        ' A fresh uniform random phase between 0 and 2 pi for each tone.
                        SYDataPhas(0, 0, MTBins(i)) = Rnd() * 6.283185308
                        Data(MTBins(i)).Re = SYDataMag(0, 0, MTBins(i)) * Math.Cos(SYDataPhas(0, 0, MTBins(i)))
                        Data(MTBins(i)).Im = SYDataMag(0, 0, MTBins(i)) * Math.Sin(SYDataPhas(0, 0, MTBins(i)))
                    Next

                    Fourier.FFT(Data, MaxBin, FourierDirection.Backward)

                    For i = 0 To MaxBin - 1
                        FData(i) = Data(i).Re
                        RMS = RMS + FData(i) ^ 2
                        If HoldCrest < Math.Abs(FData(i)) Then HoldCrest = Math.Abs(FData(i))
                    Next

                    Crest = 20 * Math.Log10(HoldCrest / (RMS / MaxBin) ^ 0.5)

                    If Crest < NewCrest Then
                        NewCrest = Crest
                        For i = 0 To MaxBin - 1
                            TempPhase(i) = SYDataPhas(0, 0, i)
                        Next
                    End If

                    n = n + 1
                Loop

                ' The best phase set is rebuilt into the spectrum, so FData ends up holding the
                ' waveform with the lowest crest found.
                For i = 0 To MaxBin - 1
                    SYDataPhas(0, 0, i) = TempPhase(i)
                    Data(i).Re = SYDataMag(0, 0, i) * Math.Cos(SYDataPhas(0, 0, i))
                    Data(i).Im = SYDataMag(0, 0, i) * Math.Sin(SYDataPhas(0, 0, i))
                Next

                Fourier.FFT(Data, MaxBin, FourierDirection.Backward)

                RMS = 0
                HoldCrest = -10000
                For i = 0 To MaxBin - 1
                    FData(i) = Data(i).Re
                    RMS = RMS + FData(i) ^ 2
                    If HoldCrest < Math.Abs(FData(i)) Then HoldCrest = Math.Abs(FData(i))
                Next

                Crest = 20 * Math.Log10(HoldCrest / (RMS / MaxBin) ^ 0.5)


                lblActCF.Text = Format(Crest, "0.0")
                ' Answering Yes resets n for another 20 tries; NewCrest is not reset, so the best
                ' result carries across rounds.
                If n = 20 Then
                    MsgAns = MsgBox("Could not reach Crest Factor target in 20 tries.  Try again?", MsgBoxStyle.YesNo)
                    If MsgAns = MsgBoxResult.Yes Then
                        n = 0
                    Else
                        Exit Do
                    End If
                Else
                    Exit Do
                End If
            Loop
        End If

        RMS = 0
        HoldCrest = -10000
        For i = 0 To MaxBin - 1
            RMS = RMS + FData(i) ^ 2
            If HoldCrest < Math.Abs(FData(i)) Then HoldCrest = Math.Abs(FData(i))
        Next

        For i = 0 To MaxBin - 1
            ' The peak is scaled to 32766, which fills the 16-bit range without overflowing a
            ' Short.
            WData(i) = (FData(i) * 32766 / HoldCrest)
            Data(i).Re = FData(i)
        Next

        Fourier.FFT(Data, MaxBin, FourierDirection.Backward)

        ' The phases shown in the grid are read back from a transform of the final waveform.
        For i = 0 To UBound(MTBins)
            SYDataPhas(0, 0, MTBins(i)) = Data(MTBins(i)).GetArgument
        Next

        Crest = 20 * Math.Log10(HoldCrest / (RMS / MaxBin) ^ 0.5)
        lblActCF.Text = Format(Crest, "0.0")

        WriteMonoWaveFile(MaxBin, WData, DataStoreRoot & "\temp.wav")
        ' The previous buffer is disposed before the new one is created from the freshly written
        ' file.
        If Not _buffer Is Nothing Then _buffer.Dispose()
        _buffer = New SecondaryBuffer(DataStoreRoot & "\temp.wav", _dev)

        Dim maxdb As Single = -10000
        For i = 0 To MaxBin - 1
            ' The tiny offset keeps Log10 finite, so an empty bin becomes about -180 dB.
            SYDataMag(0, 0, i) = 20 * Math.Log10(SYDataMag(0, 0, i) + 0.000000001)
            If SYDataMag(0, 0, i) > maxdb Then maxdb = SYDataMag(0, 0, i)
        Next i

        For i = 0 To MaxBin - 1
            ' The loudest bin becomes 0 dB and every other bin sits below it.
            SYDataMag(0, 0, i) = SYDataMag(0, 0, i) - maxdb 'got to get below vnoise somehow
            SYDataMag(0, 1, i) = SYDataMag(0, 0, i)
        Next i

        Text = "Calculating Third Octave Response ..."

        ' There are 31 centres at 1000 * 2^(band/3), from about 19.7 Hz to about 20.2 kHz. Band
        ' edges are geometric means of neighbouring centres, so the 1000 Hz band spans about 891
        ' to 1122 Hz.
        For band = -17 To 13
            SFData(0, 2, band + 17) = ((2 ^ (band / 3)) * 1000)
            SampStartF = (((2 ^ ((band - 1) / 3)) * 1000) * SFData(0, 2, band + 17)) ^ 0.5
            SampEndF = ((SFData(0, 2, band + 17) * ((2 ^ ((band + 1) / 3)) * 1000)) ^ 0.5)

            ' Integer conversion rounds each edge to the nearest bin, and the upper edge is
            ' clipped to the last bin.
            SampStart = SampStartF / DeltaF
            SampEnd = SampEndF / DeltaF
            If SampEnd >= MaxBin - 1 Then SampEnd = MaxBin - 1
            sum = 0
            For i = SampStart To SampEnd
                ' Bin powers are summed on a linear scale and then converted back to dB for the
                ' band.
                sum = sum + (10 ^ (SYDataMag(0, 1, i) / 20)) ^ 2
            Next
            SYDataMag(0, 2, band + 17) = 20 * Math.Log10(sum ^ 0.5)
            If SampEnd = MaxBin Then Exit For
        Next band

        ' Index 31 follows the last band and is set to -9999 as an end marker.
        SFData(0, 2, 31) = -9999
        maxdb = -10000
        For i = 0 To 31
            If SYDataMag(0, 2, i) > maxdb Then maxdb = SYDataMag(0, 2, i)
        Next
        FileOpen(17, DataStoreRoot & "\check 3rd Oct.csv", OpenMode.Output)

        For i = 0 To 31
            SYDataMag(0, 2, i) = SYDataMag(0, 2, i) - maxdb 'got to get below vnoise somehow
            PrintLine(17, SFData(0, 2, i).ToString & "," & SYDataMag(0, 2, i).ToString)
        Next
        FileClose(17)
        ' ChangingGrid is held True while the cells are written in code.
        ChangingGrid = True
        For i = 0 To grdSpect.Rows.Count - 1
            ' Row i shows tone MTBins(i), so the grid must not have more rows than there are
            ' tones.
            grdSpect.Item(1, i).Value = Format(SYDataMag(0, 1, MTBins(i)), "0.00")
            grdSpect.Item(2, i).Value = Format(SYDataPhas(0, 0, MTBins(i)), "0.00")
        Next
        ChangingGrid = False
        Text = HeaderLabel & " Signal Maker"

        ' After the loop, i equals the grid row count, so index Rows.Count - 1 is set to -9999.
        SYDataMag(0, 0, i - 1) = -9999
        SFData(0, 0, i - 1) = -9999

        Label15.Visible = False
        Label16.Visible = False

        Me.PlotData(1, 0, 2, False)
    End Sub


End Class
