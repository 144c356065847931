' Builds signal-design output files for the Signal Maker form: an EQ file of frequency and
' magnitude pairs, and 16-bit PCM WAVE files at 44100 Hz. It also computes the combined magnitude
' of a chain of first-order poles and zeros, keeps the P/Z column of the pole-zero grid in
' uppercase, and turns the chosen FFT order into a bin spacing. The two FFT-order combo boxes both
' write the shared FFTOrder and DeltaF, so whichever changed last decides the frequencies the EQ
' writer stamps on each bin. The WAVE writers lay out the standard 44-byte RIFF header field by
' field and then append the sample array unchanged.
Imports System.Math
Imports System.Runtime.InteropServices
Partial Public Class frmSigMaker
    Inherits System.Windows.Forms.Form
    '
    'Signal Maker Form
    '

    <StructLayout(LayoutKind.Sequential)> Structure CurveInf
        Dim HighLight As Boolean(,)
        Dim CurveColor As Boolean(,)
        Dim Visible As Boolean(,)
    End Structure

    ''' <summary>
    ''' Every member is an array declared without a size, so each one is Nothing until it is ReDim'd
    ''' before use.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential)> Structure AxInfo2
        Dim XUnits() As String
        Dim YUnits() As String
        Dim XLabel() As String
        Dim YLabel() As String
        Dim YAutoScale() As Boolean
        Dim XAutoScale() As Boolean
        Dim XUM() As Single
        Dim XMax() As Single
        Dim XMin() As Single
        Dim XMaxTime() As Single
        Dim XMinTime() As Single
        Dim XLastMaxFreq() As Single
        Dim XLastMinFreq() As Single
        Dim XLastMaxTime() As Single
        Dim XLastMinTime() As Single
        Dim YMax() As Single
        Dim YMin() As Single
        Dim NMeas() As Short
        Dim XLog() As Boolean
        Dim YVisible() As Boolean
        Dim X1Visible As Boolean
        Dim ShowUpperLimits() As Boolean
        Dim ShowLowerLimits() As Boolean
    End Structure

    <StructLayout(LayoutKind.Sequential)> Structure AxIno
        Dim SampRate As Integer
    End Structure

    '
    '**********************************************************************************
    '
    ' Contain information about the pole zero filters

    Private Sub btnMakeEQFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Lays out the EQ file as MaxGridBin, then one frequency and magnitude pair for each bin
        ' from 1 to MaxGridBin. Bin 0 is not written. With DeltaF = 44100/2^15 ≈ 1.346 Hz, bin 10
        ' is written at about 13.46 Hz.
        Dim i As Integer
        Try
            ' Makes sure the EQ Files folder exists under DataStoreRoot, so the dialog can open
            ' there.
            If Not My.Computer.FileSystem.FileExists(DataStoreRoot & "\EQ Files") Then
                My.Computer.FileSystem.CreateDirectory(DataStoreRoot & "\EQ Files")
            End If
            SaveFileDialog1.InitialDirectory = DataStoreRoot & "\EQ Files"
            SaveFileDialog1.Filter = "EQ Files (*.EQ)|*.EQ"
            If SaveFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
                FileOpen(33, SaveFileDialog1.FileName, OpenMode.Binary)
                FilePut(33, MaxGridBin)
                For i = 1 To MaxGridBin
                    FilePut(33, i * DeltaF)
                    ' Only the slice with the first two indices at 0 is saved.
                    FilePut(33, SYDataMag(0, 0, i))
                Next i
                ' The flag is raised only after every bin has been written without error.
                UpdateEQFile = True
            Else
                MsgBox("Invalid File Name or Directory")
            End If
        Catch
            MsgBox("Error in btnSaveWave " & ErrorToString())
        End Try
        ' Runs after the success, cancel and error paths alike, so file number 33 is not left
        ' open.
        FileClose(33)
    End Sub
    ''' <summary>
    ''' Multiplies the magnitudes of first-order sections at frequency f. A pole gives
    ''' 1/sqrt(1+(f/S)^2) and a zero gives sqrt(1+(f/S)^2). For example, a pole at 1000 Hz evaluated
    ''' at f = 1000 gives about 0.707, and adding a zero at 1000 Hz brings the product back to 1.
    ''' With no ready slots, the result stays at 1.0.
    ''' </summary>
    Private Function GetCascadedPZMag(ByVal f As Single) As Single
        Dim PZMag As Single 'Result
        Dim S As Single ' Frequ of current PZ
        Dim i As Short
        PZMag = 1.0
        For i = 0 To 100
            ' The jump lands on Next, so a slot that is not ready is skipped and the scan still
            ' continues through slot 100.
            If PZReady(i) = False Then GoTo 110
            S = PZF(i)
            If PZType(i) = "P" Then
                PZMag = PZMag * 1.0 / (1.0 + (f / S) ^ 2) ^ 0.5
            ElseIf PZType(i) = "Z" Then
                PZMag = PZMag * (1.0 + (f / S) ^ 2) ^ 0.5
            End If
110:    Next i

        Return PZMag
    End Function

    Private Sub gridPoleZero_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles gridPoleZero.CellDoubleClick
        ' Double-clicking the type column flips P to Z; any other value, including an empty cell,
        ' becomes P.
        If gridPoleZero.CurrentCellAddress.X = 0 Then
            If gridPoleZero.CurrentCell.Value = "P" Then
                gridPoleZero.CurrentCell.Value = "Z"
            Else
                gridPoleZero.CurrentCell.Value = "P"
            End If
        End If
    End Sub


    Private Sub gridPoleZero_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles gridPoleZero.CellEndEdit
        ' Translate lower case to upper case
        If gridPoleZero.CurrentCellAddress.X = 0 Then
            ' Normalizes typed lowercase letters to the same uppercase P and Z that the
            ' double-click toggle writes.
            If gridPoleZero.CurrentCell.Value = "p" Then gridPoleZero.CurrentCell.Value = "P"
            If gridPoleZero.CurrentCell.Value = "z" Then gridPoleZero.CurrentCell.Value = "Z"
        End If
    End Sub


    Private Sub cmbSRFFTOrder_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbSRFFTOrder.SelectedIndexChanged
        '
        ' FFT size and length changed
        If cmbSRFFTOrder.SelectedIndex < 0 Then Exit Sub
        ' The guard above skips the event when no item is selected. DeltaF is the bin spacing
        ' 44100/2^order. For order 16 that is about 0.673 Hz, so the ramp time shown, 1/DeltaF, is
        ' 2^16/44100 ≈ 1.49 s.
        FFTOrder = Val(cmbSRFFTOrder.Text)
        DeltaF = 44100 / 2 ^ FFTOrder
        txtRampTime.Text = (1 / DeltaF).ToString("0.00")
    End Sub


    Private Sub txtRampTime_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub


    Private Sub SaveSettingsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveSettingsToolStripMenuItem.Click
        SaveSettingsFile()
    End Sub

    Private Sub RecallSettingsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RecallSettingsToolStripMenuItem.Click
        OpenSettingsFile()
    End Sub

    Private Sub ExitToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem1.Click
        Me.Close()
    End Sub

    Private Sub cmbNoiseFFTOrder_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbNoiseFFTOrder.SelectedIndexChanged
        ' Update noise order stuff
        If cmbNoiseFFTOrder.SelectedIndex < 0 Then Exit Sub

        FFTOrder = Val(cmbNoiseFFTOrder.Text)
        DeltaF = 44100 / 2 ^ FFTOrder
        lblNoiseFileRes.Text = DeltaF.ToString("0.00")
        ' For order 19, resolution is 44100/524288 ≈ 0.08 Hz and the length is 524288/44100 ≈ 11.9
        ' s.
        lblNoiseFileLength.Text = (2 ^ FFTOrder / 44100).ToString("0.0")


    End Sub
#Region "Write Wave File"
    ' **********************WAVE File Format***********************
    '0 - 3 byte string  "RIFF"  need to verify these first 4 bytes
    '4 - 4 byte long int = length of file minus 8
    '8 - 4 byte string  "WAVE"  need to verify
    '12 - 4 byte string  "fmt\0x20"  need to verify these 4 bytes are  fmt<space>
    '16 - 4 byte long int = 16  need to verify
    '20 - 2 byte short int = 1
    '22 - 2 byte short int = number of audio channels  NumOfCH
    '24 - 4 byte long int = Sample rate  (44100)  need to verify
    '28 - 4 byte long int = Bytes per second (usually sampling rate * NumofCh * 2)
    '32 - 2 byte short int = Bytes/Sample (NumOfCh * 2)
    '34 - 2 byte short int = bits/sample per channel = 16
    '36 - 4 byte string = "data"
    '40 - 4 byte long int = length of data = FileLength - 44
    '44 - usually length of data = (NumOfCh * SamplesPerChannel * 2)
    '
    '  This subroutine will be called once for each channel
    '  It will write the appropriate channel sub-file and update the main data file
    '
    '
    Public Sub WriteMonoWaveFile(ByVal TotSamples As Integer, ByRef SampleArray() As Short, ByVal WaveName As String)
        ' Writes a one-channel version of the layout above. Any error is caught, reported as a
        ' failure to open the file, and file number 8 is closed.
        Try
            Dim RIFF As New FixedLengthString(4)
            Dim WAVEfmt As New FixedLengthString(4)
            Dim DATAchunkID As New FixedLengthString(4)
            Dim DataOUT As New FixedLengthString(4)
            Dim FileLength As Integer
            '
            Dim FMTLength As Integer
            Dim AudioFormat As Short
            Dim NumOfCh As Short
            Dim SampleRate As Integer
            Dim ByteRate As Integer
            Dim BytesPerSample As Short
            Dim BitsPerSample As Short
            '
            '
            RIFF.Value = "RIFF"
            WAVEfmt.Value = "WAVE"
            ' The fixed-length string pads "fmt" with a space to four characters, which gives the
            ' chunk ID "fmt ".
            DATAchunkID.Value = "fmt"
            FMTLength = 16
            AudioFormat = 1
            NumOfCh = 1
            SampleRate = 44100
            BitsPerSample = 16
            ' Block align is 1*16/8 = 2 bytes, and the byte rate is 44100*2 = 88200.
            BytesPerSample = NumOfCh * BitsPerSample / 8
            ByteRate = NumOfCh * SampleRate * 2
            DataOUT.Value = "data"
            FileOpen(8, WaveName, OpenMode.Binary)
            ' For 44100 samples this gives 88200 data bytes plus 44 header bytes, so 88244.
            FileLength = NumOfCh * TotSamples * 2 + 44
            ' Record position 1 starts writing at the first byte; each following FilePut continues
            ' from where the previous one ended.
            FilePut(8, RIFF.Value, 1)
            FilePut(8, FileLength)
            FilePut(8, WAVEfmt.Value)
            FilePut(8, DATAchunkID.Value)
            FilePut(8, FMTLength)
            FilePut(8, AudioFormat)
            FilePut(8, NumOfCh)
            FilePut(8, SampleRate)
            FilePut(8, ByteRate)
            FilePut(8, BytesPerSample)
            FilePut(8, BitsPerSample)
            FilePut(8, DataOUT.Value)
            ' The data chunk size is the sample byte count, FileLength minus the 44 header bytes.
            FilePut(8, FileLength - 44)
            ' The whole array is written as little-endian 16-bit values. It should hold exactly
            ' TotSamples elements so the bytes match the sizes in the header.
            FilePut(8, SampleArray)
            FileClose(8)
        Catch
            MsgBox("Could not open wave file " & WaveName & " for saving wave.  Make sure the file is not open in another application.")
            FileClose(8)
        End Try
    End Sub
    ''' <summary>
    ''' Same layout as WriteMonoWaveFile with a caller-chosen channel count, but without error
    ''' trapping, so exceptions reach the caller. SampleArray is written unchanged and must already
    ''' be interleaved frame by frame, with SamplesEachChannel*nChannels elements.
    ''' </summary>
    Public Sub WriteWaveFile(ByVal SamplesEachChannel As Integer, ByVal nChannels As Short, ByRef SampleArray() As Short, ByVal WaveNameWithPathAndExtension As String)
        Dim RIFF As New FixedLengthString(4)
        Dim WAVEfmt As New FixedLengthString(4)
        Dim DATAchunkID As New FixedLengthString(4)
        Dim DataOUT As New FixedLengthString(4)
        Dim FileLength As Integer

        Dim FMTLength As Integer
        Dim AudioFormat As Short
        Dim NumOfCh As Short
        Dim SampleRate As Integer
        Dim ByteRate As Integer
        Dim BytesPerSample As Short
        Dim BitsPerSample As Short

        RIFF.Value = "RIFF"
        WAVEfmt.Value = "WAVE"
        DATAchunkID.Value = "fmt"
        FMTLength = 16

        AudioFormat = 1
        NumOfCh = nChannels
        SampleRate = 44100
        BitsPerSample = 16
        ' With 2 channels, block align is 4 bytes and the byte rate is 176400.
        BytesPerSample = NumOfCh * BitsPerSample / 8
        ByteRate = NumOfCh * SampleRate * 2

        DataOUT.Value = "data"

        FileOpen(8, WaveNameWithPathAndExtension, OpenMode.Binary)
        FileLength = NumOfCh * SamplesEachChannel * 2 + 44
        FilePut(8, RIFF.Value, 1)
        FilePut(8, FileLength)
        FilePut(8, WAVEfmt.Value)
        FilePut(8, DATAchunkID.Value)
        FilePut(8, FMTLength)
        FilePut(8, AudioFormat)
        FilePut(8, NumOfCh)
        FilePut(8, SampleRate)
        FilePut(8, ByteRate)
        FilePut(8, BytesPerSample)
        FilePut(8, BitsPerSample)
        FilePut(8, DataOUT.Value)
        FilePut(8, FileLength - 44)
        FilePut(8, SampleArray)
        FileClose(8)

    End Sub


#End Region


    Private Sub HelpToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HelpToolStripMenuItem.Click
        ' The manual name must be set before Show, because the manual form reads it when it loads.
        UserManualToLoad = "Signal Maker"
        frmUsersManual.Show()
        ' The manual form reports a failed load through its title; in that case it is disposed.
        If frmUsersManual.Text = "Unable to open User Manual" Then frmUsersManual.Dispose()
        frmUsersManual.BringToFront()
    End Sub

    Private Sub RadioButton4_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub RadioButton5_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton5.CheckedChanged
        txtNoiseCF.Text = ""
        txtNoiseCFTol.Text = ""
        ' If "19" is one of the list items, setting the text changes the selection and runs
        ' cmbNoiseFFTOrder_SelectedIndexChanged, which recomputes DeltaF for 2^19 points.
        cmbNoiseFFTOrder.Text = "19"
        cmbSpec.Text = "Gaussian Noise"
    End Sub

    Private Sub Y0AxisMax_TextChanged1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Y0AxisMax.TextChanged

    End Sub


    Private Sub grdBQ_CellContentClick_1(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdBQ.CellContentClick

    End Sub

    Private Sub gridPoleZero_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles gridPoleZero.CellContentClick

    End Sub
End Class
