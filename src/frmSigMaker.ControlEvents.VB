Partial Public Class frmSigMaker
    Inherits System.Windows.Forms.Form


    Private Sub cmbSpec_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbSpec.SelectedIndexChanged
        grdSpect.Enabled = False
        cmbMTFFTOrder.Text = ""
        cmbMTFFTOrder.Enabled = True
        grdSpect.Rows.Clear()
        If cmbSpec.Text = "RS426B Noise" Then
            txtMTCF.Text = "6"
            txtMTCFTol.Text = "3"
            cmbMTFFTOrder.Text = "19"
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

    Private Sub cmbFFTOrder_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbNoiseFFTOrder.SelectedValueChanged

        If cmbNoiseFFTOrder.SelectedIndex >= 0 Then
            FFTOrder = Val(cmbNoiseFFTOrder.Text)
            DeltaF = 44100 / (2 ^ FFTOrder)
            lblFileLength.Text = (1 / DeltaF).ToString("0.00")
            MaxBin = (2 ^ FFTOrder)
            MaxGridBin = (2 ^ FFTOrder) / 2
            lblFreqRes.Text = FormatedString(DeltaF)
            txtRampTime.Text = lblFileLength.Text
        End If
    End Sub

    Private Sub btnListen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnListen.Click
        Dim b As MsgBoxResult
        Try
            If btnListen.Text = "Listen" Then
                b = MsgBox("This will play the last generated signal through the default Windows audio device.  Start with the volume turned DOWN!  Created test signals are at full scale!", MsgBoxStyle.OkCancel)
                If b = MsgBoxResult.Cancel Then
                    Exit Sub
                End If
                _buffer.Play(0, Microsoft.DirectX.DirectSound.BufferPlayFlags.Looping)
                btnListen.Text = "Stop"
            Else
                _buffer.Stop()
                btnListen.Text = "Listen"
            End If
        Catch
            MsgBox("Could not play wave." & "  Error: " & ErrorToString())
        Finally
        End Try
    End Sub

    Private Sub btnAddMTRange_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAddMTRange.Click
        '
        ' CREATE A LIST OF FREQUENCIES FROM LOW TO HIGH AND LOAD THEM IN AS MT IFFT FREQUENCIES AND LEVELS
        ' WITH AN AMPLITUDE OF 1.  THE PHASE OF EACH CREATED TONE IS SET TO ZERO.
        '
        Dim StartF As Single
        Dim StopF As Single
        Dim SpacingFactor As Single
        Dim IncrementFactor As Single
        Dim EveryNthBin As Integer
        Dim Increment As Single
        Dim MTFreqIndex As Integer
        Dim LowerFreq As Single
        Dim UpperFreq As Single
        Dim BinFreq As Single
        StartF = Val(txtMTStartFreq.Text)
        StopF = Val(txtMTStopFreq.Text)
        If Val(cmbMTFFTOrder.Text) = 0 Then
            MsgBox("First select the FFT Order")
        ElseIf Val(cmbMTFreqSpace.Text) = 0 And cmbMTFreqSpace.Text <> "Octave" And InStr(cmbMTFreqSpace.Text, "Every") = 0 And cmbMTFreqSpace.Text <> "All" Then
            MsgBox("First select the frequency spacing to create tones at.")
        ElseIf StartF < 10 Then
            MsgBox("Start Freq must be >= 10 Hz")
        ElseIf StopF > 21000 Then
            MsgBox("Stop Freq must be <= 21000 Hz")
        Else
            Select Case cmbMTFreqSpace.Text
                '
                ' DETERMINE FREQ SPACING FOR THE COMBO BOX SELECTION
                '
                Case "Octave"
                    SpacingFactor = 2
                    IncrementFactor = 1
                Case "1/2 Octave"
                    SpacingFactor = 1.414
                    IncrementFactor = 1
                Case "1/2 Octave + 1 Bin"
                    SpacingFactor = 2
                    IncrementFactor = 1
                    Increment = 1
                Case "1/3 Octave"
                    SpacingFactor = 2 ^ (1 / 3)
                    IncrementFactor = 1
                Case "1/3 Octave + 1 Bin"
                    SpacingFactor = 2 ^ (1 / 3)
                    IncrementFactor = 1
                    Increment = 1
                Case "1/6 Octave"
                    SpacingFactor = 2 ^ (1 / 6)
                    IncrementFactor = 1
                Case "1/12 Octave"
                    SpacingFactor = 2 ^ (1 / 12)
                    IncrementFactor = 1
                Case "1/24 Octave"
                    SpacingFactor = 2 ^ (1 / 24)
                    IncrementFactor = 1
                Case "All"
                    SpacingFactor = 1
                    IncrementFactor = 1
                Case "Every Other Bin"
                    SpacingFactor = 1
                    IncrementFactor = 2
                Case "Every Third Bin"
                    SpacingFactor = 1
                    IncrementFactor = 3
                Case "Every Fourth Bin"
                    SpacingFactor = 1
                    IncrementFactor = 4
                Case "Every Fifth Bin"
                    SpacingFactor = 1
                    IncrementFactor = 5
                Case "Every Sixth Bin"
                    SpacingFactor = 1
                    IncrementFactor = 6
                Case "Every Seventh Bin"
                    SpacingFactor = 1
                    IncrementFactor = 7
                Case "Every Eighth Bin"
                    SpacingFactor = 1
                    IncrementFactor = 8
                Case "Every Ninth Bin"
                    SpacingFactor = 1
                    IncrementFactor = 9
                Case "Every Tenth Bin"
                    SpacingFactor = 1
                    IncrementFactor = 10
            End Select
            If StopF = 0 Or StopF <= StartF Then
                IncrementFactor = 1 : Increment = 1 : StopF = StartF
            End If
            DeltaF = Axisinfo.SampRate / (2 ^ Val(cmbMTFFTOrder.Text))  'This is the bin width at the selected order
            '
            ' Step up through the bins until the start frequency is reached
            '
            BinFreq = DeltaF
            While BinFreq < StartF
                BinFreq = BinFreq + DeltaF
            End While
            '
            ' Now find the nearest bin freq 
            '
            UpperFreq = DeltaF * Math.Floor(StartF / DeltaF)
            LowerFreq = DeltaF * Math.Ceiling(StartF / DeltaF)
            If StartF - UpperFreq < LowerFreq - StartF Then
                BinFreq = UpperFreq
            Else
                BinFreq = LowerFreq
            End If
            '
            ' Load the MTBins array with tones starting at the Start Frequency Bin and moving up to the Stop
            ' Frequency Bin in spacing and increment 
            '
            MTFreqIndex = grdSpect.RowCount - 1
            Do While Val(BinFreq) <= StopF + DeltaF And BinFreq < 21000
                '
                ' Save the frequency bin into the new position in the MTBins array
                '
                MTFreqIndex = MTFreqIndex + 1
                ReDim Preserve MTBins(MTFreqIndex)
                ReDim Preserve MTLevel(MTFreqIndex)
                ReDim Preserve MTPhase(MTFreqIndex)
                MTPhase(MTFreqIndex) = 0
                MTBins(MTFreqIndex) = BinFreq / DeltaF
                '
                ' Increment the frequency.  For a bin spacing add that many bins to the frequency,
                ' otherwise multiply the frequency by the SpacingFactor
                '
                If IncrementFactor <> 1 Or cmbMTFreqSpace.Text = "All" Then
                    BinFreq = BinFreq + (DeltaF * IncrementFactor)
                Else
                    BinFreq = BinFreq * SpacingFactor
                End If
            Loop
            '
            ' Load the frequencies and levels into a the datagridview grid.
            ' MTBins and MTPhase are already set and MTLevel is set with each row, so
            ' CellValueChanged, which some runtimes raise for each cell of a row still being
            ' added, is held off.
            FromAddTones = True
            grdSpect.RowCount = 0
            FromAddTones = False
            ChangingGrid = True
            For MTFreqIndex = 0 To MTFreqIndex
                MTLevel(MTFreqIndex) = 1  'Set same level to each tone.
                grdSpect.Rows.Add(((MTBins(MTFreqIndex)) * DeltaF).ToString("0.00"), (20 * Math.Log10(MTLevel(MTFreqIndex))).ToString("0.00"), MTPhase(MTFreqIndex).ToString("0.00000"))
            Next
            ChangingGrid = False
            If grdSpect.RowCount > 1 Then
                cmbMTFFTOrder.Enabled = False
            End If
        End If
    End Sub

    Private Sub grdSpect_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)
    End Sub

    Private Sub grdSpect_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)

    End Sub


    Private Sub grdSpect_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdSpect.CellValueChanged
        '
        ' If they changed any of the cells then populate the MT structures to match
        Dim i As Integer
        Dim DoubleValue As Single

        ' Fired when the user changes a cell even if validating the cell contents
        If ChangingGrid = True Then Exit Sub
        DoubleValue = 1
        For i = 0 To grdSpect.Rows.Count - 1
            MTBins(i) = CSng(grdSpect(0, i).Value) / DeltaF
            If grdSpect(1, i).Value.GetType Is GetType(String) Then
                MTLevel(i) = Val(grdSpect(1, i).Value)
            Else
                MTLevel(i) = grdSpect(1, i).Value
            End If
            If grdSpect(2, i).Value.GetType Is GetType(String) Then
                MTPhase(i) = Val(grdSpect(2, i).Value)
            Else
                MTPhase(i) = CType(grdSpect(2, i).Value, Single)
            End If
        Next

    End Sub

   
    Private Sub grdSpect_RowsRemoved(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsRemovedEventArgs) Handles grdSpect.RowsRemoved
        '
        ' If they removed any rows then remove items from the MTLevel and MTBins and MTPhase arrays.
        Dim i As Integer
        If FromAddTones = True Then Exit Sub
        If grdSpect.Rows.Count = 0 Then
            '
            ' If there are no rows left then reset the arrays and exit
            MTBins = Nothing
            MTLevel = Nothing
            MTPhase = Nothing
            Exit Sub
        End If
        ReDim MTBins(grdSpect.Rows.Count - 1)
        ReDim MTLevel(grdSpect.Rows.Count - 1)
        ReDim MTPhase(grdSpect.Rows.Count - 1)
        For i = 0 To grdSpect.Rows.Count - 1
            MTBins(i) = CSng(grdSpect(0, i).Value) / DeltaF
            MTLevel(i) = grdSpect(1, i).Value
            MTPhase(i) = grdSpect(2, i).Value
        Next

        If grdSpect.RowCount = 1 Then
            cmbMTFFTOrder.Enabled = True
        End If
    End Sub

    Private Sub btnSaveWave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSaveWave.Click
        '
        ' Save the wave file to disk as a .WAV file.  The element sizes do not matter 
        ' when saving a .WAV file as they will reset for each sample rate.
        '
        Dim DstFile As String
        Dim MTType As String
        Dim InitialName As String
        Try


            If My.Computer.FileSystem.FileExists(DataStoreRoot & "\Temp.wav") = False Then
                MsgBox("The signal has not yet been created or the file has already been saved.  Click Generate and then Save Wave")
                Exit Sub
            End If
Again:
            InitialName = InputBox("Enter the name for the signal.")
            If InitialName.Length = 0 Then
                MsgBox("Invalid file name.")
                Exit Sub
            End If
            If InitialName.Contains("TB") Or InitialName.Contains("MT") Or InitialName.Contains("SR") Then
                MsgBox("Signal Names cannot include 'TB', 'MT', or 'SR'.  These are used as signal type identifiers and are added automatically to the file name.")
                GoTo Again
            End If
            If InitialName = "" Then MsgBox("First enter a name in the Signal Name box.")
            If cmbSpec.Text = "Tone(s)" Then
                DstFile = DataStoreRoot & "\PTest Signals\MT-" & InitialName & " CF(dB)" & lblMTActCF.Text & ".wav"
                MTType = "MT"
            ElseIf cmbSpec.Text = "MLS" Then
                DstFile = DataStoreRoot & "\PTest\MLS-" & InitialName & " CF(dB)" & lblMTActCF.Text & ".wav"
                MTType = "MLS"
            ElseIf cmbSpec.Text = "Tone Burst" Then
                DstFile = DataStoreRoot & "\PTest Signals\TB-" & InitialName & "-" & txtTBFreq.Text & "Hz -" & txtTBCycles.Text & "CF(dB)" & lblMTActCF.Text & ".wav"
                MTType = "TB"
            ElseIf cmbSpec.Text = "Sine Ramp" Then
                DstFile = DataStoreRoot & "\PTest Signals\SR-" & InitialName & ".wav"
                MTType = "SR"
            Else
                DstFile = DataStoreRoot & "\PTest Signals\" & InitialName & " CF(dB)" & txtNoiseActCF.Text & "VF.wav"
                MTType = ""
            End If
            If My.Computer.FileSystem.FileExists(DstFile) = True Then
                MsgBox("The signal file " & DstFile & " already exists and cannot be overwritten.  Delete the file manually if you want to change the signal.")
                Exit Sub
            End If

            My.Computer.FileSystem.CopyFile(DataStoreRoot & "\Temp.wav", DstFile)
            MsgBox("The signal has been saved as " & DstFile)
            My.Computer.FileSystem.DeleteFile(DataStoreRoot & "\Temp.wav")
            PTBlock.cmbTestSignal.Items.Add(DstFile.Substring(DstFile.LastIndexOf("\") + 1))
            PTBlock.cmbTestSignal.Update()
            PTBlock.cmbTestSignal.Refresh()
        Catch
            MsgBox("Error in btnSaveWave " & ErrorToString())
            Exit Sub
        Finally
        End Try

    End Sub


    Private Sub btnClear_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClear.Click
        grdSpect.SelectAll()
        grdSpect.Rows.Clear()
        cmbMTFFTOrder.Enabled = True
    End Sub

    Private Sub RadioButton4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButton4.Click
        txtNoiseCF.Text = "6"
        txtNoiseCFTol.Text = "3"
        cmbNoiseFFTOrder.Text = "19"
        cmbSpec.Text = "Gaussian Noise"
    End Sub

    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        If TabControl1.SelectedIndex = 2 Then
            cmbSpec.SelectedIndex = 3
        ElseIf TabControl1.SelectedIndex = 3 Then
            cmbSpec.SelectedIndex = 2
        ElseIf TabControl1.SelectedIndex = 0 Then
            cmbSpec.SelectedIndex = 0
        ElseIf TabControl1.SelectedIndex = 1 Then
            cmbSpec.SelectedIndex = 1
        End If
        cmbSpec.Refresh()
        Debug.Print(TabControl1.SelectedIndex.ToString & "," & cmbSpec.SelectedIndex.ToString)
    End Sub

    Private Sub TabControl1_TabIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub GroupBox2_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub TabPage5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub TabPage2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub XAxisMin_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles XAxisMin.TextChanged

        GSU.XMin(0) = Val(XAxisMin.Text)
    End Sub

    Private Sub XAxisMax_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles XAxisMax.TextChanged

        GSU.XMax(0) = Val(XAxisMax.Text)
    End Sub

    Private Sub Y0AxisMin_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Y0AxisMin.TextChanged

        GSU.YMin(0) = Val(Y0AxisMin.Text)
    End Sub

    Private Sub Y0AxisMax_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Y0AxisMax.TextChanged

        GSU.YMax(0) = Val(Y0AxisMax.Text)
    End Sub

    Private Sub _Command1_2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _Command1_2.Click
        '
        ' REFRESH THE PLOT AND RE READ ALL OF THE SCALING VALUES
        '
        WriteGraphSettings()
        Call PlotData(0, 0, 99, True)
    End Sub


    Private Sub chkXLog_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkXLog.CheckedChanged
        GSU.XLog(0) = chkXLog.Checked
        Call PlotData(0, 0, 99, True)
    End Sub

    Private Sub DataGridView2_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)

    End Sub


    Private Sub btnAddBQ_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        grdBQ.Rows.Add(grdBQ.RowCount.ToString, "", "", "")
        MsgBox("Set the Gain, Q, and center frequency for the new filter")
    End Sub

    Private Sub grdBQ_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)

    End Sub


    Private Function GetCascadedBQMag(ByVal f As Single) As Single
        Dim Q1 As Single
        Dim Alph As Single
        Dim o As Single
        Dim Beta As Single
        Dim s1 As Single
        Dim V As Single
        Dim num As Single
        Dim den As Single
        Dim Gain As Single
        Dim t1 As Single
        Dim t2 As Single
        '
        ' given a bilinear quartic filter ... calc the mag of 1+(AJ)/((F^2-W^2) + JW*Alph)
        ' Where alph = SQRT(SQRT(F^4 + W^4))
        '
        s1 = 1
        t2 = 0
        o = 6.28318 * f
        For i As Int16 = 0 To 100
            If BQReady(i) = True Then
                Q1 = 6.28318 * BQuadF(i)
                Alph = Q1 / BQuadQ(i)
                Beta = Q1 ^ 2 - o ^ 2
                V = 10 ^ (BQuadG(i) / 20) - 1
                den = Beta ^ 2 + (o * Alph) ^ 2
                num = ((V * (o * Alph) ^ 2) / den)
                Gain = (V * Alph * o) / den
                s1 = s1 + num
                t2 = t2 + Gain
            End If
        Next
        GetCascadedBQMag = (s1 ^ 2 + t2 ^ 2) ^ 0.5

    End Function

    Private Sub grdBQ_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdBQ.CellEndEdit

    End Sub


    Private Sub grdBQ_RowsRemoved(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsRemovedEventArgs) Handles grdBQ.RowsRemoved
        Dim i As Int16
        For i = 0 To grdBQ.RowCount - 1
            If grdBQ(1, i).Value <> "" And grdBQ(2, i).Value > 0 And grdBQ(1, i).Value > 0 Then
                BQuadG(i) = grdBQ(1, i).Value
                BQuadF(i) = grdBQ(2, i).Value
                BQuadQ(i) = grdBQ(3, i).Value
                BQReady(i) = True
            Else
                BQReady(i) = False
            End If
        Next
    End Sub
End Class
