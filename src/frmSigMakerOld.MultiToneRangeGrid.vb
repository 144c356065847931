' Handlers for the signal maker form's multitone grid, signal saving and tab switching. The
' add-range button turns a start/stop frequency pair and a spacing choice into FFT bin numbers,
' appends them to the shared MTBins, MTLevel and MTPhase arrays and adds one grid row per bin.
' Grid edits and row removals rebuild those arrays from the grid, with edits skipped while
' ChangingGrid is True. The FFT order combo is locked once tones exist and unlocked when the grid
' is cleared or back to one row. Saving copies Temp.wav to a name built from the signal type and
' settings, then appends one row to Signal Log.csv.
Option Strict On

Imports System.IO
Imports System.DateTime
Imports System.Math

Partial Public Class frmSigMakerOld
    Inherits System.Windows.Forms.Form

    Private Sub btnAddMTRange_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddMTRange.Click
        ' StopFreqSpacing reads the start box and StartFreqSpacing reads the stop box; below,
        ' StopFreqSpacing acts as the lower limit and StartFreqSpacing as the upper. Val gives 0
        ' for text that is not a number.
        Dim StopFreqSpacing As Single = CSng(Val(txtStartFreq.Text))
        Dim StartFreqSpacing As Single = CSng(Val(txtStopFreq.Text))
        Dim OctaveSpecificer As Single
        Dim i As Integer
        Dim MultForMT As Single
        Dim AddForMT As Single
        Dim NextFreqSpacing As Single
        Dim j As Integer
        Dim TrueBin2 As Single
        Dim TrueBin3 As Single
        Dim FirstNew As Integer

        If Val(cmbFFTOrder.Text) = 0 Then
            MsgBox("First select the FFT Order")
            Exit Sub
        End If

        ' Fractional choices such as "1/3 Octave" pass because Val reads their leading 1; "Octave"
        ' and the "Every ... Bin" choices are let through by name.
        If Val(cmbFreqSpace.Text) = 0 And Not cmbFreqSpace.Text = "Octave" And InStr(cmbFreqSpace.Text, "Every") = 0 Then
            MsgBox("First select the frequency spacing to create tones at.")
            Exit Sub
        End If

        If StopFreqSpacing < 10 Then
            MsgBox("Start Freq must be >= 10 Hz")
            Exit Sub
        End If

        If StartFreqSpacing > 21000 Then
            MsgBox("Stop Freq must be <= 21000 Hz")
            Exit Sub
        End If

        ' Each choice sets three values: MultForMT, the ratio between successive tones;
        ' OctaveSpecificer, the bin stride for linear stepping; and AddForMT, extra bins added
        ' after each multiply (0 unless the choice says "+ 1 Bin").
        Select Case cmbFreqSpace.Text
            Case "Octave"
                MultForMT = 2
                OctaveSpecificer = 1
            Case "1/2 Octave"
                MultForMT = 1.414
                OctaveSpecificer = 1
            Case "1/2 Octave + 1 Bin"
                MultForMT = 1.414
                OctaveSpecificer = 1
                AddForMT = 1
            Case "1/3 Octave"
                MultForMT = 2 ^ (1 / 3.0#)
                OctaveSpecificer = 1
            Case "1/3 Octave + 1 Bin"
                MultForMT = 2 ^ (1 / 3.0#)
                OctaveSpecificer = 1
                AddForMT = 1
            Case "1/6 Octave"
                MultForMT = 2 ^ (1 / 6.0#)
                OctaveSpecificer = 1
            Case "1/12 Octave"
                MultForMT = 2 ^ (1 / 12.0#)
                OctaveSpecificer = 1
            Case "1/24 Octave"
                MultForMT = 2 ^ (1 / 24.0#)
                OctaveSpecificer = 1
            Case "All"
                MultForMT = 1
                OctaveSpecificer = 1
            Case "Every Other Bin"
                MultForMT = 1
                OctaveSpecificer = 2
            Case "Every Third Bin"
                MultForMT = 1
                OctaveSpecificer = 3
            Case "Every Fourth Bin"
                MultForMT = 1
                OctaveSpecificer = 4
            Case "Every Fifth Bin"
                MultForMT = 1
                OctaveSpecificer = 5
            Case "Every Sixth Bin"
                MultForMT = 1
                OctaveSpecificer = 6
            Case "Every Seventh Bin"
                MultForMT = 1
                OctaveSpecificer = 7
            Case "Every Eighth Bin"
                MultForMT = 1
                OctaveSpecificer = 8
            Case "Every Ninth Bin"
                MultForMT = 1
                OctaveSpecificer = 9
            Case "Every Tenth Bin"
                MultForMT = 1
                OctaveSpecificer = 10

        End Select

        ' An empty or non-increasing upper limit collapses the range onto the lower limit. The
        ' loop below then stops after one or two tones, depending on whether the first step stays
        ' within one bin of that frequency.
        If StartFreqSpacing = 0 Or StartFreqSpacing <= StopFreqSpacing Then
            OctaveSpecificer = 1
            AddForMT = 1
            StartFreqSpacing = StopFreqSpacing
        End If

        'Get to the upper frequency limit
        NextFreqSpacing = DeltaF
        Do While NextFreqSpacing < StopFreqSpacing
            NextFreqSpacing = NextFreqSpacing + DeltaF
        Loop

        'round down if closest
        TrueBin2 = CSng(DeltaF * Math.Floor(StopFreqSpacing / DeltaF))
        'round up if closest
        TrueBin3 = CSng(DeltaF * Math.Ceiling(StopFreqSpacing / DeltaF))

        ' Snaps the lower limit to the nearest bin, with ties going up. With DeltaF = 10 and a
        ' lower limit of 1004, floor gives 1000 and ceiling gives 1010; 4 < 6, so the first tone
        ' is at 1000.
        If (StopFreqSpacing - TrueBin2) < (TrueBin3 - StopFreqSpacing) Then
            NextFreqSpacing = TrueBin2
        Else
            NextFreqSpacing = TrueBin3
        End If

        ' New tones are appended after any rows already in the grid. When the grid shows its blank
        ' new-row placeholder, new rows go in at that index, so FirstNew is taken from it.
        FirstNew = grdSpect.Rows.Count
        If grdSpect.NewRowIndex >= 0 Then FirstNew = grdSpect.NewRowIndex
        j = FirstNew - 1
        ' Tones are generated up to one bin past the upper limit and always stay below 21000 Hz.
        While Val(NextFreqSpacing) <= StartFreqSpacing + DeltaF And NextFreqSpacing < 21000
            j = j + 1

            'This is a kluge but easier than playing with the arrays
            ReDim Preserve MTBins(j)
            ' The arrays grow by one element per tone, and Preserve keeps the bins already stored
            ' from earlier ranges. Every tone starts at phase 0.
            ReDim Preserve MTLevel(j)
            ReDim Preserve MTPhase(j)
            MTPhase(j) = 0.0#
            ' CInt rounds to the nearest bin, with halves going to the even bin.
            MTBins(j) = CInt(NextFreqSpacing / DeltaF)

            ' "All" and the "Every ... Bin" choices step linearly by that many bins. Every octave
            ' choice multiplies by its ratio instead, then adds its extra bins.
            If OctaveSpecificer <> 1 Or cmbFreqSpace.Text = "All" Then
                NextFreqSpacing = NextFreqSpacing + (DeltaF * OctaveSpecificer)
            Else
                ' The unrounded frequency carries forward, so rounding does not build up across
                ' steps. For "1/3 Octave + 1 Bin" from 1000 Hz with DeltaF = 10, the next value is
                ' 1000 * 1.2599 + 10 = 1269.92, which is stored as bin 127 (1270 Hz).
                NextFreqSpacing = NextFreqSpacing * MultForMT + (DeltaF * AddForMT)
            End If

        End While

        'Put the MT arrays in the datagrid
        For i = FirstNew To j
            ' A level of 1.0 is shown as 0.000 dB. The frequency column shows the snapped bin
            ' frequency, not the unrounded one.
            MTLevel(i) = 1.0#
            grdSpect.Rows.Add(Format(MTBins(i) * DeltaF, "0.0"), Format(20 * Log10(MTLevel(i)), "0.000"), Format(MTPhase(i), "0.0000"))
        Next

        ' RowCount includes the placeholder new row when one is shown. The FFT order is locked
        ' because the stored bin numbers were worked out from the current DeltaF.
        If grdSpect.RowCount > 1 Then cmbFFTOrder.Enabled = False

    End Sub

    Private Sub grdSpect_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdSpect.CellContentClick

    End Sub

    Private Sub grdSpect_CellEndEdit(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdSpect.CellEndEdit


    End Sub

    ''' <summary>
    ''' Rebuilds all three arrays from every grid row on each cell change. The arrays are only ever
    ''' grown here, never shrunk; shrinking is left to the row-removal handler.
    ''' </summary>
    Private Sub grdSpect_CellValueChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdSpect.CellValueChanged
        Dim k As Integer
        Dim TrueBin As Single

        ' ChangingGrid suppresses this rebuild while the grid is being filled in code.
        If ChangingGrid = True Then Exit Sub

        'Put new contents of the data grid into MT data arrays

        TrueBin = 1.0#
        If MTBins Is Nothing OrElse MTBins.Length < grdSpect.Rows.Count Then
            ReDim Preserve MTBins(grdSpect.Rows.Count - 1)
            ReDim Preserve MTLevel(grdSpect.Rows.Count - 1)
            ReDim Preserve MTPhase(grdSpect.Rows.Count - 1)
        End If
        For k = 0 To grdSpect.Rows.Count - 1
            ' Column 0 holds a frequency and is turned back into a bin by dividing by DeltaF.
            ' Level and phase text goes through Val, so non-numeric text becomes 0; other cell
            ' values are converted with CSng.
            MTBins(k) = CInt(CSng(grdSpect(0, k).Value) / DeltaF)
            If TypeOf grdSpect(1, k).Value Is String Then
                MTLevel(k) = CSng(Val(grdSpect(1, k).Value))
            Else
                MTLevel(k) = CSng(grdSpect(1, k).Value)
            End If
            If TypeOf grdSpect(2, k).Value Is String Then
                MTPhase(k) = CSng(Val(grdSpect(2, k).Value))
            Else
                MTPhase(k) = CSng(grdSpect(2, k).Value)
            End If
        Next

    End Sub

    ''' <summary>
    ''' Reallocates the arrays without Preserve to exactly the remaining row count, then refills
    ''' them from the grid. An empty grid sets the arrays to Nothing, which the rebuild above checks
    ''' for.
    ''' </summary>
    Private Sub grdSpect_RowsRemoved(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewRowsRemovedEventArgs) Handles grdSpect.RowsRemoved
        Dim k As Integer

        If grdSpect.Rows.Count = 0 Then
            MTBins = Nothing : MTLevel = Nothing : MTPhase = Nothing
        Else
            ReDim MTBins(grdSpect.Rows.Count - 1)
            ReDim MTLevel(grdSpect.Rows.Count - 1)
            ReDim MTPhase(grdSpect.Rows.Count - 1)

            'Put data grid contents into MT data arrays
            For k = 0 To grdSpect.Rows.Count - 1
                MTBins(k) = CInt(CSng(grdSpect(0, k).Value) / DeltaF)
                MTLevel(k) = CSng(grdSpect(1, k).Value)
                MTPhase(k) = CSng(grdSpect(2, k).Value)
            Next
            ' One remaining row is only the placeholder, so the FFT order can be changed again.
            If grdSpect.RowCount = 1 Then cmbFFTOrder.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' Only an existing Temp.wav can be saved. The file name encodes the signal type prefix plus
    ''' settings such as crest factor, tone burst frequency and cycles, or filter loss.
    ''' </summary>
    Private Sub btnSaveWave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveWave.Click
        Dim FileName As String
        Dim FilePath As String
        Dim ColorText As String
        Dim SRHeatToneFlag, TBHeatToneFlag As String
        Dim Resp As MsgBoxResult

        Try

            If txtSigName.Text = "" Then
                MsgBox("First enter a name in the Signal Name box.")
                Exit Sub
            End If
            If cmbSpec.Text = "Tone(s)" Then
                FilePath = DataStoreRoot & "\PTest Signals\MT-" & txtSigName.Text & " CF(dB)" & lblActCF.Text & lblFilterVoltageLoss.Text & ".wav"
                FileName = "MT-" & txtSigName.Text & " CF(dB)" & lblActCF.Text & lblFilterVoltageLoss.Text & ".wav"
            ElseIf cmbSpec.Text = "MLS" Then
                FilePath = DataStoreRoot & "\PTest Signals\MLS-" & txtSigName.Text & " CF(dB)" & lblActCF.Text & lblFilterVoltageLoss.Text & ".wav"
                FileName = "MLS-" & txtSigName.Text & " CF(dB)" & lblActCF.Text & lblFilterVoltageLoss.Text & ".wav"
            ElseIf cmbSpec.Text = "Tone Burst" Then
                FilePath = DataStoreRoot & "\PTest Signals\TB-" & txtSigName.Text & "-" & txtTBFreq.Text & "-" & txtTBCycles.Text & lblFilterVoltageLoss.Text & ".wav"
                FileName = "TB-" & txtSigName.Text & "-" & txtTBFreq.Text & "-" & txtTBCycles.Text & lblFilterVoltageLoss.Text & ".wav"
            ElseIf cmbSpec.Text = "Sine Ramp" Then
                FilePath = DataStoreRoot & "\PTest Signals\SR-" & txtSigName.Text & ".wav"
                FileName = "SR-" & txtSigName.Text & ".wav"
            Else
                FilePath = DataStoreRoot & "\PTest Signals\" & txtSigName.Text & " CFdB(dB)" & lblActCF.Text & "VF" & lblFilterVoltageLoss.Text & ".wav"
                FileName = txtSigName.Text & " CFdB(dB)" & lblActCF.Text & "VF" & lblFilterVoltageLoss.Text & ".wav"

            End If

            If Not My.Computer.FileSystem.FileExists(DataStoreRoot + "\Temp.wav") Then
                MsgBox("No generated signal to save.")
                Exit Sub
            End If
            ' The existing file is deleted before copying because CopyFile without the overwrite
            ' option fails when the target exists. Answering No leaves both files untouched.
            If My.Computer.FileSystem.FileExists(FilePath) Then
                Resp = MsgBox("A signal with name " & FilePath & " in the Test Signals directory already exists.  Do you want to overwrite?", MsgBoxStyle.YesNo)
                If Resp = MsgBoxResult.Yes Then
                    Kill(FilePath)
                Else
                    Exit Sub
                End If
            End If

            ' If no color button is checked, ColorText is left unset for the log row.
            If RadioButton1.Checked = True Then
                ColorText = "White"
            ElseIf RadioButton2.Checked = True Then
                ColorText = "Pink"
            ElseIf RadioButton3.Checked = True Then
                ColorText = "Brown"
            ElseIf RadioButton4.Checked = True Then
                ColorText = "RS426B"
            End If

            If chkUseHeatingTone.Checked = True Then
                SRHeatToneFlag = "Y"
            Else
                SRHeatToneFlag = "N"
            End If

            If chkUseTBHeatingTone.Checked = True Then
                TBHeatToneFlag = "Y"
            Else
                TBHeatToneFlag = "N"
            End If


            'Save the generated wave form to the signal file name.
            My.Computer.FileSystem.CopyFile(DataStoreRoot + "\Temp.wav", FilePath)
            MsgBox("File saved - " & FilePath)

            'Add the file inforamtion to the log file - Signal Log.csv.  If the log file doesn't exist then create it
            If Not My.Computer.FileSystem.FileExists(DataStoreRoot & "\PTest Signals\Signal Log.csv") Then
                FileOpen(11, DataStoreRoot & "\PTest Signals\Signal Log.csv", OpenMode.Output)
                WriteLine(11, "File Name", "Signal Type", "FFTOrder", "Crest Factor", "HP Slope", "HP Cutoff Freq", "LP Slope", "LP Cutoff Freq",
                          "Color", "MT Freq Spacing", "MT Start Freq", "MT Stop Freq", "SR Low Freq", "SR High Freq", "SR Sweep Time", "SR Heat Tone (Y/N)", "SR Tone Freq", "SR Tone Lev",
                          "TB Freq", "TB Cycles", "TB Repeat", "TB Heat Tone (Y/N)", "TB Tone Freq", "TB Tone Lev")
                FileClose(11)
            End If

            FileOpen(11, DataStoreRoot & "\PTest Signals\Signal Log.csv", OpenMode.Append)
            WriteLine(11, FileName, cmbSpec.Text, cmbFFTOrder.Text, lblActCF.Text, cmbHPSlope.Text, txtHP3dBFreq.Text, cmbLPSlope.Text, txtLP3dBFreq.Text,
                      ColorText, cmbFreqSpace.Text, txtStartFreq.Text, txtStopFreq.Text, txtSRLowFreq.Text, txtSRHighFreq.Text, txtRampTime.Text, SRHeatToneFlag, txtToneFreq.Text, txtToneLevel.Text,
                      txtTBFreq.Text, txtTBCycles.Text, txtTBRepeat.Text, TBHeatToneFlag, txtTBToneFreq.Text, txtTBToneLevel.Text)
            FileClose(11)

        Catch ex As Exception
            ' File number 11 is closed here as well, so a failure while logging does not leave the
            ' log open. The wave file may already have been copied by the time a logging error is
            ' caught.
            LogError("Error in btnSaveWave " & ErrorToString(), True, 0, 0)
            FileClose(11)
        End Try

    End Sub

    ''' <summary>
    ''' Clearing every row also frees the FFT order for the next set of tones.
    ''' </summary>
    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click

        grdSpect.SelectAll()
        grdSpect.Rows.Clear()
        cmbFFTOrder.Enabled = True

    End Sub

    ''' <summary>
    ''' Choosing the RS426B color preset sets crest factor 6, tolerance 3 and FFT order 19.
    ''' </summary>
    Private Sub RadioButton4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton4.Click
        'Set CF and Tol for P Tests
        txtCF.Text = "6"
        txtCFTol.Text = "3"
        cmbFFTOrder.Text = "19"

    End Sub


    ''' <summary>
    ''' Keeps the signal type combo in step with the tab: tab 1 selects item 1, tab 2 selects item
    ''' 3, and tab 3 selects item 2. Any other tab leaves the selection as it is.
    ''' </summary>
    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        If TabControl1.SelectedIndex = 2 Then
            cmbSpec.SelectedIndex = 3
        ElseIf TabControl1.SelectedIndex = 3 Then
            cmbSpec.SelectedIndex = 2
        ElseIf TabControl1.SelectedIndex = 1 Then
            cmbSpec.SelectedIndex = 1
        End If
        cmbSpec.Refresh()
        Debug.Print(TabControl1.SelectedIndex.ToString + "," + cmbSpec.SelectedIndex.ToString)

    End Sub

    Private Sub TabControl1_TabIndexChanged(sender As Object, e As EventArgs) Handles TabControl1.TabIndexChanged

    End Sub
End Class
