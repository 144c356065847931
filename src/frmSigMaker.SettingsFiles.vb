' Saves and restores the signal maker's form settings in a binary .sms file, and builds a
' sine-ramp test signal. SaveSettingsFile writes option states, text fields, spectrum grid rows,
' and the biquad and pole-zero lists to file number 33 in one fixed sequence. OpenSettingsFile
' reads them back in exactly that sequence, so the two must change together. After a load, the
' user may regenerate the signal at once. GenerateSineRamp builds a buffer whose frequency sweeps
' up and back down, writes it to Temp.wav for playback, and plots its FFT spectrum normalised to 0
' dB.
Imports System.Math
Imports Exocortex.DSP
Imports System.Drawing
Imports LifeTest.GlobalsMod

Partial Public Class frmSigMaker
    Inherits System.Windows.Forms.Form


    Private Sub SaveSettingsFile()
        Dim NumEntries As Short
        Dim PkMag As Single
        Dim CF As Single
        Dim Warn As Single
        Dim TT As String
        Dim L1 As Short
        Dim CntBQ As Short
        Dim Filename As String
        Dim Ssf As Short
        Dim CntPZ As Short
        Dim CNTFreqAmp As Short
        Dim CntBQReady As Short
        Dim FoundBQ As Short
        Dim CntPZReady As Short
        Dim FoundPZ As Short
        Dim CntPZType As Short
        Dim CntBQType As Short

        ' The setup folder is created on demand so the dialog opens in a directory that exists;
        ' CreateDirectory does not fail on a folder that is already there.
        If (Not My.Computer.FileSystem.FileExists(DataStoreRoot & "\Sig Maker Seteup")) Then
            My.Computer.FileSystem.CreateDirectory(DataStoreRoot & "\Sig Maker Seteup")
        End If
        SaveFileDialog1.InitialDirectory = DataStoreRoot & "\Sig Maker Seteup"
        SaveFileDialog1.Filter = "Signal Maker Setup (*.sms)|*.sms"
        ' Cancelling the dialog also reaches the message and ends the save with nothing written.
        If (SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK) Then
            Filename = SaveFileDialog1.FileName
        Else
            MsgBox("Invalid File Name or Directory")
            Exit Sub
        End If
        ' No record numbers are passed to FilePut, so each value follows the previous one in file
        ' order; OpenSettingsFile depends on this exact order and these exact types.
        FileOpen(33, Filename, OpenMode.Random)
        Try
        FilePut(33, RadioButton1.Checked)
        FilePut(33, RadioButton2.Checked)
        FilePut(33, RadioButton3.Checked)
        FilePut(33, RadioButton4.Checked)
        FilePut(33, chkXLog.Checked)

        TT = cmbHPSlope.Text
        ' Passing False for StringIsFixedLength stores each string with its length, so texts of
        ' any length read back whole.
        FilePut(33, TT, , False)
        TT = cmbLPSlope.Text
        FilePut(33, TT, , False)
        TT = txtHP3dBFreq.Text
        FilePut(33, TT, , False)
        TT = txtLP3dBFreq.Text
        FilePut(33, TT, , False)
        TT = cmbSpec.Text
        FilePut(33, TT, , False)
        TT = cmbNoiseFFTOrder.Text
        FilePut(33, TT, , False)
        TT = txtNoiseCF.Text
        FilePut(33, TT, , False)
        TT = txtNoiseCFTol.Text
        FilePut(33, TT, , False)
        TT = cmbMTFFTOrder.Text
        FilePut(33, TT, , False)
        TT = cmbMTFreqSpace.Text
        FilePut(33, TT, , False)
        TT = txtMTStartFreq.Text
        FilePut(33, TT, , False)
        TT = txtMTStopFreq.Text
        FilePut(33, TT, , False)
        TT = txtMTCF.Text
        FilePut(33, TT, , False)
        TT = txtMTCFTol.Text
        FilePut(33, TT, , False)
        TT = cmbSRFFTOrder.Text
        FilePut(33, TT, , False)
        TT = txtRampTime.Text
        FilePut(33, TT, , False)
        TT = txtSRHighFreq.Text
        FilePut(33, TT, , False)
        TT = txtSRLowFreq.Text
        FilePut(33, TT, , False)
        FilePut(33, chkUseHeatingTone.Checked)
        TT = txtToneFreq.Text
        FilePut(33, TT, , False)
        TT = txtToneLevel.Text
        FilePut(33, TT, , False)
        TT = txtTBFreq.Text
        FilePut(33, TT, , False)
        TT = txtTBCycles.Text
        FilePut(33, TT, , False)
        TT = txtTBRepeat.Text
        FilePut(33, TT, , False)
        TT = txtTBToneFreq.Text
        FilePut(33, TT, , False)
        TT = txtTBToneLevel.Text
        FilePut(33, TT, , False)
        FilePut(33, chkUseTBHeatingTone.Checked)
        TT = Y0AxisMax.Text
        FilePut(33, TT, , False)
        TT = Y0AxisMin.Text
        FilePut(33, TT, , False)
        TT = XAxisMin.Text
        FilePut(33, TT, , False)
        TT = XAxisMax.Text
        FilePut(33, TT, , False)
        ' The grid has no new-row, so every row is saved.
        NumEntries = grdSpect.RowCount
        ' The row count goes before the rows so the loader knows how many triples of Single values
        ' follow.
        FilePut(33, NumEntries)
        For L1 = 0 To NumEntries - 1
            PkMag = grdSpect.Item(0, L1).Value
            FilePut(33, PkMag)
            CF = grdSpect.Item(1, L1).Value
            FilePut(33, CF)
            Warn = grdSpect.Item(2, L1).Value
            FilePut(33, Warn)
        Next L1
        ' Starts at -1, so the stored value is the last index to write, not a count. Three ready
        ' flags give 2, and indices 0 to 2 are written; no flags give -1, and the loop writes
        ' nothing. The leading entries are written, wherever the true flags sit.
        CntBQReady = -1
        For CntBQ = 0 To UBound(BQReady)
            If BQReady(CntBQ) = True Then
                CntBQReady = CntBQReady + 1
            End If
        Next CntBQ
        ' The loader loops from 0 to this value inclusive, so it must stay a last index.
        FilePut(33, CntBQReady)
        For CntBQ = 0 To CntBQReady
            FilePut(33, BQuadF(CntBQ))
            FilePut(33, BQuadG(CntBQ))
            FilePut(33, BQuadQ(CntBQ))
        Next CntBQ

        ' Uses the same last-index scheme as the biquads; each pole-zero entry is saved as its
        ' type text followed by its frequency.
        CntPZReady = -1
        For CntPZ = 0 To UBound(PZReady)
            If PZReady(CntPZ) = True Then
                CntPZReady = CntPZReady + 1
            End If
        Next CntPZ
        FilePut(33, CntPZReady)
        For CntPZType = 0 To CntPZReady
            TT = PZType(CntPZType)
            FilePut(33, TT, , False)
            FilePut(33, PZF(CntPZType))
        Next CntPZType
        Finally
            ' Finally releases file number 33 even when a write fails, so the number is free for
            ' the next open.
            FileClose(33)
        End Try
        ' Reached only when every write succeeded; a write error leaves through the Finally and
        ' skips this flag.
        UpdateEQFile = True
    End Sub
    Private Sub OpenSettingsFile()
        Dim Ssf As Short
        Dim Filename As String
        Dim CF As Single
        Dim Temp As String
        Dim NumEntries, L1, M1, M2 As Short
        Dim PkMag As Single
        Dim Pk As Single
        Dim Warn As Single
        Dim ANS As MsgBoxResult
        Dim Rangefreq As Single
        Dim NumBQ As Short
        Dim NumPz As Short
        Dim CntBQType As Short
        Dim CntPZType As Short

        ' Any failure in the dialog, the reads or the signal generation lands in the single Catch;
        ' the file is closed after the Try either way.
        Try
            If (Not My.Computer.FileSystem.FileExists(DataStoreRoot & "\Sig Maker Seteup")) Then
                My.Computer.FileSystem.CreateDirectory(DataStoreRoot & "\Sig Maker Seteup")
            End If
            OpenFileDialog1.InitialDirectory = DataStoreRoot & "\Sig Maker Seteup"
            OpenFileDialog1.Filter = "Signal Maker Setup (*.sms)|*.sms"
            If (OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK) Then
                Filename = OpenFileDialog1.FileName
            Else
                MsgBox("Invalid File Name or Directory")
                Exit Sub
            End If
            FileOpen(33, Filename, OpenMode.Random)
            Temp = Space(300)
            ' An empty file skips all reads and leaves the form unchanged, but the generate prompt
            ' still follows.
            If Not EOF(33) Then
                ' Reads mirror SaveSettingsFile field for field; one type or order mismatch shifts
                ' every later value.
                FileGet(33, RadioButton1.Checked)
                FileGet(33, RadioButton2.Checked)
                FileGet(33, RadioButton3.Checked)
                FileGet(33, RadioButton4.Checked)
                FileGet(33, chkXLog.Checked)

                ' Each string is read with its stored length, matching the False passed when
                ' saving.
                FileGet(33, Temp, , False)
                cmbHPSlope.Text = Temp
                FileGet(33, Temp, , False)
                cmbLPSlope.Text = Temp
                FileGet(33, Temp, , False)
                txtHP3dBFreq.Text = Temp
                FileGet(33, Temp, , False)
                txtLP3dBFreq.Text = Temp
                FileGet(33, Temp, , False)
                cmbSpec.Text = Temp
                FileGet(33, Temp, , False)
                cmbNoiseFFTOrder.Text = Temp
                FileGet(33, Temp, , False)
                txtNoiseCF.Text = Temp
                FileGet(33, Temp, , False)
                txtNoiseCFTol.Text = Temp
                FileGet(33, Temp, , False)
                cmbMTFFTOrder.Text = Temp
                FileGet(33, Temp, , False)
                cmbMTFreqSpace.Text = Temp
                FileGet(33, Temp, , False)
                txtMTStartFreq.Text = Temp
                FileGet(33, Temp, , False)
                txtMTStopFreq.Text = Temp
                FileGet(33, Temp, , False)
                txtMTCF.Text = Temp
                FileGet(33, Temp, , False)
                txtMTCFTol.Text = Temp
                FileGet(33, Temp, , False)
                cmbSRFFTOrder.Text = Temp
                FileGet(33, Temp, , False)
                txtRampTime.Text = Temp
                FileGet(33, Temp, , False)
                txtSRHighFreq.Text = Temp
                FileGet(33, Temp, , False)
                txtSRLowFreq.Text = Temp
                FileGet(33, chkUseHeatingTone.Checked)
                FileGet(33, Temp, , False)
                txtToneFreq.Text = Temp
                FileGet(33, Temp, , False)
                txtToneLevel.Text = Temp
                FileGet(33, Temp, , False)
                txtTBFreq.Text = Temp
                FileGet(33, Temp, , False)
                txtTBCycles.Text = Temp
                FileGet(33, Temp, , False)
                txtTBRepeat.Text = Temp
                FileGet(33, Temp, , False)
                txtTBToneFreq.Text = Temp
                FileGet(33, Temp, , False)
                txtTBToneLevel.Text = Temp
                FileGet(33, chkUseTBHeatingTone.Checked)
                FileGet(33, Temp, , False)
                Y0AxisMax.Text = Temp
                FileGet(33, Temp, , False)
                Y0AxisMin.Text = Temp
                FileGet(33, Temp, , False)
                XAxisMin.Text = Temp
                FileGet(33, Temp, , False)
                XAxisMax.Text = Temp
                FileGet(33, NumEntries)
                ' Empties the grid before re-adding, so loading twice does not duplicate entries.
                grdSpect.Rows.Clear()
                ' As in btnAddMTRange, CellValueChanged is held off while rows are added.
                ChangingGrid = True
                For L1 = 0 To NumEntries - 1
                    FileGet(33, PkMag)
                    FileGet(33, CF)
                    FileGet(33, Warn)
                    grdSpect.Rows.Add(PkMag, CF, Warn)
                Next L1
                ChangingGrid = False
                ' NumBQ is the last index stored by the save, not a count, so the loop runs from 0
                ' to NumBQ inclusive; -1 reads no entries.
                FileGet(33, NumBQ)
                ' Cuts the grid back to one row before the loaded entries are appended after it.
                grdBQ.RowCount = 1
                For L1 = 0 To NumBQ
                    FileGet(33, BQuadF(L1))
                    FileGet(33, BQuadG(L1))
                    FileGet(33, BQuadQ(L1))
                    ' Rows are numbered from one, and the grid's column order is gain, frequency,
                    ' Q, unlike the file's frequency, gain, Q.
                    grdBQ.Rows.Add(L1 + 1, BQuadG(L1), BQuadF(L1), BQuadQ(L1))
                Next L1

                ' Uses the same last-index convention; each entry restores the type text and
                ' frequency into the shared arrays and the grid.
                FileGet(33, NumPz)
                gridPoleZero.RowCount = 1
                For L1 = 0 To NumPz
                    FileGet(33, Temp, , False)
                    PZType(L1) = Temp
                    FileGet(33, PZF(L1))
                    gridPoleZero.Rows.Add(Temp, PZF(L1))
                Next L1


            End If
            ANS = MsgBox("Do you want to generate the signal now?", vbYesNo)
            If ANS = vbYes Then
                ' For a tone spectrum, the grid is rebuilt from the just-loaded multitone settings
                ' through the form's own buttons before the wave is processed.
                If cmbSpec.Text.Contains("Tone") Then
                    btnClear.PerformClick()
                    btnAddMTRange.PerformClick()
                End If
                ProcessWave()
            End If
        Catch
            MsgBox("Error in Open Settings File " + ErrorToString)
        End Try
        FileClose(33)
    End Sub
    Private Sub cmbHPSlope_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub RadioButton1_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub
    Private Sub txtHP3dBFreq_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
    End Sub
    Private Sub grdBQ_CellEndEdit1(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)

    End Sub

    Public Sub GenerateSineRamp()
        FFTOrder = Val(cmbSRFFTOrder.Text)
        ' Example: order 12 gives MaxBin 4096, MaxGridBin 2048 and DeltaF 44100/4096 ≈ 10.77 Hz;
        ' DeltaF is recomputed below from Axisinfo.SampRate.
        DeltaF = 44100 / (2 ^ FFTOrder)
        MaxBin = 2 ^ FFTOrder
        MaxGridBin = 2 ^ FFTOrder / 2
        ReDim SYDataMag(0, 2, 2 ^ FFTOrder)
        ReDim SYDataPhas(0, 0, 2 ^ FFTOrder)
        Dim A As Single
        Dim E As Single
        Dim ExpPar As Single
        Dim FactorF2 As Single
        Dim tFreq As Single
        Dim tFreq1 As Single
        Dim tFreq2 As Single
        Dim tMagOfData As Single
        Dim x As Integer
        Dim HalfX As Single
        Dim tF As Single
        Dim tTemp1 As Single
        Dim StartPhase As Single
        Dim tMaxOfData As Single = -10000.0#
        Dim tAvgOfData As Single
        Dim tSum33 As Single
        Dim SineRampData(MaxBin) As Short
        Dim tNewData(MaxBin) As Single
        Dim tspect(MaxBin - 1) As Exocortex.DSP.Complex
        Dim Pn As Single
        Dim ip As Short
        Dim MaxAmp As Short = 30000
        Try
            ' This bin width is used to snap every frequency onto an FFT bin.
            DeltaF = Axisinfo.SampRate / MaxBin
            tF = DeltaF
            ' A is the ramp amplitude and E the tone amplitude, with E = A·10^(level/20), scaled
            ' so A + E = 32767 and the sum stays in 16-bit range. Example: level 0 dB first gives
            ' E = 1000, then A = 32767/2000·1000 = 16383.5 and E = 16383.5.
            If chkUseHeatingTone.Checked = True Then
                A = 1000
                E = A * 10 ^ (Val(txtToneLevel.Text) / 20)
                A = 32767 / (E + A) * A
                E = A * 10 ^ (Val(txtToneLevel.Text) / 20)
                ' CInt rounds to the nearest bin: with a 10 Hz bin width, 1004 Hz becomes 1000 Hz.
                tFreq2 = CInt(Val(txtToneFreq.Text) / tF) * tF
            Else
                ' Without the tone, the ramp takes full scale, and E = 0 removes the tone term, so
                ' this tFreq2 has no effect.
                A = 32767
                E = 0
                tFreq2 = 1
            End If
            tFreq1 = CInt(Val(txtSRLowFreq.Text) / tF) * tF
            tFreq = CInt(Val(txtSRHighFreq.Text) / tF) * tF
            ' ExpPar makes tFreq1^(1 + ExpPar) equal the high frequency; each sample raises tFreq1
            ' to 1 + ExpPar·x/HalfX/2 inside its phase.
            ExpPar = Log10(tFreq) / Log10(tFreq1) - 1
            ' The title shows progress during the search and is restored after it.
            Me.Text = "- Searching For End Frequency..."
            HalfX = MaxBin / 2
            Pn = 0
            ' Nudges the high frequency upward until the sample at HalfX - 1, the last of the
            ' rising half, is within 37 counts of full scale, so the sweep turns round at a crest.
            ' Steps grow as that sample falls: at 30000 the step is 0.001·(32765/30001)^3 ≈ 0.0013
            ' Hz.
            Do While MaxAmp < 32730
                tFreq = tFreq + 0.001 * (32765 / (1 + MaxAmp)) ^ 3
                ExpPar = Log10(tFreq) / Log10(tFreq1) - 1
                MaxAmp = CShort(Abs(A * Cos(TwoPi * (HalfX - 1) / 44100 * tFreq1 ^ (1 + ExpPar * (HalfX - 1) / HalfX / 2)) + E * Cos(TwoPi * (HalfX - 1) * tFreq2 / 44100)))
                ' The largest sample so far and its frequency are kept, so if the search stops
                ' above 1.2 times the requested high frequency, the best crest found is still
                ' used.
                If MaxAmp > Pn Then
                    Pn = MaxAmp
                    FactorF2 = tFreq
                End If
                If tFreq > Val(txtSRHighFreq.Text) * 1.2 Then Exit Do
            Loop

            ' The exponent is rebuilt from the chosen end frequency; the phase formulas here and
            ' below use a fixed 44100 as the sample rate.
            ExpPar = Log10(FactorF2) / Log10(tFreq1) - 1
            Me.Text = "Contoso Signal Maker"

            ' First half: the ramp term plus the heating tone, both in 16-bit sample counts.
            For x = 0 To HalfX - 1
                SineRampData(x) = CShort(A * Cos(TwoPi * x / 44100 * tFreq1 ^ (1 + ExpPar * x / HalfX / 2)) + E * Cos(TwoPi * x * tFreq2 / 44100))
            Next
            ' The second half mirrors the ramp, so sample MaxBin - x repeats the ramp value of
            ' sample x and the sweep runs back down. The tone term keeps its true time index and
            ' stays continuous. With MaxBin 8 and HalfX 4, samples 4 to 7 take the ramp values of
            ' 4, 3, 2 and 1.
            For x = HalfX To 1 Step -1
                SineRampData(MaxBin - x) = CShort(A * Cos(TwoPi * x / 44100 * tFreq1 ^ (1 + ExpPar * x / HalfX / 2)) + E * Cos(TwoPi * (MaxBin - x) * tFreq2 / 44100))
            Next
            ' Only the MaxBin samples filled above are written, as a mono wave.
            WriteMonoWaveFile(MaxBin, SineRampData, DataStoreRoot & "\Temp.wav")
            ' The new Temp.wav is loaded for Listen; the buffer of the last signal is released first.
            If Not _buffer Is Nothing Then _buffer.Dispose()
            _buffer = New Microsoft.DirectX.DirectSound.SecondaryBuffer(DataStoreRoot & "\Temp.wav", New Microsoft.DirectX.DirectSound.BufferDescription(), _dev)


            ' Each row holds MaxBin/2 + 1 points; rows 0 and 1 are filled below.
            ReDim SFData(0, 2, (MaxBin / 2))
            ReDim SYDataMag(0, 2, (MaxBin / 2))
            ReDim tspect(MaxBin - 1)
            ' The samples go in as the real part, with a zero imaginary part, for a complex FFT of
            ' the whole buffer.
            For x = 0 To MaxBin - 1
                tspect(x).Re = SineRampData(x)
                tspect(x).Im = 0.0!
            Next x
            Fourier.FFT(tspect, MaxBin, FourierDirection.Forward)
            tMaxOfData = -10000
            ' Only the lower half of the bins is kept, in dB, with both frequency rows set to
            ' DeltaF·x; tMaxOfData tracks the loudest bin.
            For x = 0 To (MaxBin / 2) - 1
                SYDataMag(0, 0, x) = 20 * Log10(tspect(x).GetModulus())
                SFData(0, 0, x) = DeltaF * x
                SFData(0, 1, x) = DeltaF * x
                If SYDataMag(0, 0, x) > tMaxOfData Then tMaxOfData = SYDataMag(0, 0, x)
            Next x

            For x = 0 To (MaxBin / 2) - 1
                ' Normalises so the loudest bin reads 0 dB: with a 90 dB peak, an 84 dB bin
                ' becomes -6 dB. Row 1 gets the same values as row 0.
                SYDataMag(0, 1, x) = SYDataMag(0, 0, x) - tMaxOfData
                SYDataMag(0, 0, x) = SYDataMag(0, 0, x) - tMaxOfData
            Next x
            ' The label for the actual spectrum is shown in red and the target labels are hidden
            ' before the result is plotted.
            lblTargSpect.Visible = False
            lbl3rdOctInt.Visible = False
            lblActSpectrum.Visible = True
            lblActSpectrum.ForeColor = Color.Red
            lblMTActCF.Text = ""
            PlotData(0, 0, 0, False)
        Catch
            ' Any error in the search, the file write, the buffer load or the FFT is shown as a
            ' message, and the method returns.
            MsgBox(ErrorToString)
        End Try

    End Sub

End Class
