' Reads and writes 16-bit PCM wave files with a canonical 44-byte header. It measures a mono test
' signal's peak and RMS to get its crest factor in dB and, when the peak is below full scale, can
' scale the signal so the peak reaches it. The result is named with a ' CF(dB)x.xx' suffix and the
' test-signal list in PTBlock is updated. CheckSignalAndSetPeakToFS streams samples with
' BinaryReader and BinaryWriter, while CheckSignalAndSetPeakToFSOld loads the whole file through
' LoadArrayFromWaveFile and writes a new one with WriteWaveFile. WritePTCalValsAndDevices saves
' calibration values and device names to PTSetup.bin in a fixed field order, then copies it to a
' backup file.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.FileIO.FileSystem

Imports System.IO.Ports

Imports System.Runtime.Serialization.Formatters.Binary
Imports System.IO
Imports System.Management

Imports Microsoft.VisualBasic.Compatibility.VB6

Partial Module GlobalsMod

    ''' <summary>
    ''' Reads the header fields one after another in the canonical 44-byte layout, so the file is
    ''' expected to have no extra chunks before 'data'. TotSamples and the returned array count
    ''' 16-bit values across all channels, not per channel. Errors are logged and swallowed, leaving
    ''' the ByRef arguments with whatever was assigned before the failure.
    ''' </summary>
    Public Sub LoadArrayFromWaveFile(ByRef TotSamples As Integer, ByRef nChannels As Short, ByRef SampleArray() As Short, ByVal WaveName As String)
        Dim small As Short, ByteRate As Integer, BlockAlign As Short
        Dim chunkname As FixedLengthString
        Dim waveNamed As FixedLengthString
        Dim fmt As FixedLengthString
        Dim datachunkname As FixedLengthString
        Dim ChunkSize As Integer, Subchunk1size As Integer, AudioFormat As Short, SampleRate As Integer
        Dim BitsPerSample As Short

        Try
            ' First estimate from the file size minus the 44-byte header, two bytes per sample; it
            ' is replaced below by the size read from the data chunk.
            TotSamples = (My.Computer.FileSystem.GetFileInfo(WaveName).Length - 44) / 2
            chunkname = New FixedLengthString(4)
            waveNamed = New FixedLengthString(4)
            fmt = New FixedLengthString(4)
            datachunkname = New FixedLengthString(4)

            FileOpen(8, WaveName, OpenMode.Binary)
            ' Position 1 is the first byte in VB file I/O; the reads that follow, given no
            ' position, continue from where the previous one ended.
            FileGet(8, chunkname.Value, 1, False)
            FileGet(8, ChunkSize)
            FileGet(8, waveNamed.Value, , False)
            FileGet(8, fmt.Value, , False)

            FileGet(8, Subchunk1size)
            FileGet(8, AudioFormat)
            FileGet(8, nChannels)
            FileGet(8, SampleRate)
            FileGet(8, ByteRate)
            FileGet(8, BlockAlign)
            FileGet(8, BitsPerSample)
            FileGet(8, datachunkname.Value, , False)

            ' This second read of ChunkSize is the data chunk's byte count and overwrites the RIFF
            ' size read earlier.
            FileGet(8, ChunkSize)
            ' Bytes to 16-bit values: a data size of 88200 bytes gives 44100.
            TotSamples = ChunkSize / 2
            ' Sized so the next FileGet fills the array with exactly the data chunk.
            ReDim SampleArray(TotSamples - 1)
            'if there is a class item that contains a value that is a fixedlengthstring then it can confuse fileget.
            FileGet(8, SampleArray)
            FileClose(8)
        Catch
            ' Closing file number 8 here lets later opens of the same number succeed after a
            ' failed read.
            FileClose(8)
            LogError("Error reading Load Array From Wave File Error = " & ErrorToString, True, 0, 0)
        End Try
    End Sub


    ''' <summary>
    ''' Writes a 16-bit PCM header followed by SampleArray. The sample rate comes from
    ''' AxisInfo.SampRate, not from any source file. There is no Catch, so exceptions reach the
    ''' caller after the Finally closes file 8.
    ''' </summary>
    Public Sub WriteWaveFile(ByVal SamplesEachChannel As Integer, ByVal nChannels As Short, ByRef SampleArray() As Short, ByVal WaveName As String)
        Dim ByteRate As Integer, BlockAlign As Short
        Dim chunkname As New FixedLengthString(4)
        Dim waveNamed As New FixedLengthString(4)
        Dim fmt As New FixedLengthString(4)
        Dim datachunkname As New FixedLengthString(4)
        Dim ChunkSize As Integer, Subchunk1size As Integer, AudioFormat As Short, SampleRate As Integer
        Dim BitsPerSample As Short
        chunkname.Value = "RIFF"
        waveNamed.Value = "WAVE"
        ' The four-character fixed string pads 'fmt' with a space to fill the four-byte chunk ID.
        fmt.Value = "fmt"
        Subchunk1size = 16
        Dim AudioFormat2 As Short
        AudioFormat2 = 1
        AudioFormat = 1
        SampleRate = AxisInfo.SampRate
        BitsPerSample = 16
        ' Bytes per sample frame: stereo gives 2 * 16 / 8 = 4.
        BlockAlign = (nChannels * BitsPerSample) / 8
        ' Bytes per second: 44100 Hz stereo gives 44100 * 2 * 2 = 176400.
        ByteRate = AxisInfo.SampRate * nChannels * 2
        datachunkname.Value = "data"

        Try
            ' An existing file is deleted first because opening in Binary mode does not truncate
            ' it, so a longer old file would leave stale bytes after the new data.
            If System.IO.File.Exists(WaveName) Then System.IO.File.Delete(WaveName)
            FileOpen(8, WaveName, OpenMode.Binary)
            ' The data bytes plus 36. The data size written below is this value minus 36, so
            ' 44100 mono samples give 88236 and 88200.
            ChunkSize = nChannels * SamplesEachChannel * 2 + 36
            FilePut(8, chunkname.Value, 1, False)
            FilePut(8, ChunkSize)
            FilePut(8, waveNamed.Value, , False)
            FilePut(8, fmt.Value, , False)

            FilePut(8, Subchunk1size)
            ' A format value of 1 marks uncompressed PCM.
            FilePut(8, AudioFormat2)
            FilePut(8, nChannels)
            FilePut(8, SampleRate)
            FilePut(8, ByteRate)
            FilePut(8, BlockAlign)
            FilePut(8, BitsPerSample)
            FilePut(8, datachunkname.Value, , False)
            ' The data chunk size is the sample byte count alone.
            FilePut(8, ChunkSize - 36)
            FilePut(8, SampleArray)
        Finally
            FileClose(8)
        End Try
    End Sub

    ''' <summary>
    ''' Returns the crest factor in dB, or 0 when none could be taken. A name containing 'CF(dB)' is
    ''' trusted without opening the file: 'Sig CF(dB)12.34.wav' gives Val("12.34.wav") = 12.34.
    ''' Tone-burst files under a '\TB-' path must carry the value in their name. Other files are
    ''' scanned: a peak already near full scale only renames the file, otherwise the user may let a
    ''' scaled copy replace it.
    ''' </summary>
    Public Function CheckSignalAndSetPeakToFS(ByVal WaveNameWithPath As String) As Single
        Dim reader As System.IO.BinaryReader, writer As System.IO.BinaryWriter
        Dim Cf As Single, TB As String
        Dim TotSamples As Integer
        Dim nChannels As Short
        Dim MaximumValue As Int64, factor As Single
        Dim Choice As Short
        Dim Sum As Double, DestFile As String, DestFileOld As String, sampleval As Short
        Dim TotalSamples As Integer, NewFileSize As Integer, i As Long
        Dim s2 As String, Result As MsgBoxResult, SignalArchiveFile As String

        If WaveNameWithPath.Contains("CF(dB)") Then
            TB = WaveNameWithPath.Substring(WaveNameWithPath.IndexOf("CF(dB)") + 6)
            Cf = Val(TB)
        ElseIf InStr(WaveNameWithPath, "\TB-") <> 0 Then 'tone burst to crest factor is xxx in file name
            ' Reads the number that starts six characters after 'CF' in the path.
            Cf = Val(WaveNameWithPath.Substring(WaveNameWithPath.IndexOf("CF") + 6))
            If Cf = 0 Then
                MsgBox("Invalid Tone Burst Signal (name must include burst Crest Factor - remake signal from scratch) " & WaveNameWithPath & ".  Cannot continue.")
                ' Flags the failure for the caller; Cf stays 0 and is returned at the end.
                PT.ReadError = True
            Else
            End If
        Else  'dd is in 0.dB dd is 0 to 31 bits on the left side.  - 10e10 on the right side with 2e10 being minus value, 0-32767 being the s/c max +1
            'but 65536 was the old value.
            MaximumValue = 0
            Try
                ' Assumes the samples start right after a 44-byte header, two bytes per 16-bit
                ' sample.
                TotalSamples = (My.Computer.FileSystem.GetFileInfo(WaveNameWithPath).Length - 44) / 2
                NewFileSize = TotalSamples * 4 + 44

                If TotalSamples < 4000 Then
                    Result = (MsgBox("The wave file appears to be very short (" & TotalSamples.ToString & " samples).  Check the wave file formatting if this is not correct.  See the user's manual and make sure the wave file header follows stardard RIFF formatting for 16 bit/44.1kHz/mono wave files.  Click OK to continue processing or Cancel to select new file", MsgBoxStyle.OkCancel))
                    ' Cancel returns Cf, which is still 0 at this point.
                    If Result = MsgBoxResult.Cancel Then Return Cf
                End If
                'Calculate max of wavefile
                PTMainForm.Text = HeaderLabel & " Checking Signal Level and Getting Crest Factor"
                PTBlock.Text = HeaderLabel & " Checking Signal Level and Getting Crest Factor"
                'Make a backup copy of the original test signal

                SignalArchiveFile = DataStoreRoot & "\PTest Signals\PT Signal Archives" & WaveNameWithPath.Substring(WaveNameWithPath.LastIndexOf("\"))
                If Not (My.Computer.FileSystem.DirectoryExists(DataStoreRoot & "\PTest Signals\PT Signal Archives")) Then My.Computer.FileSystem.CreateDirectory(DataStoreRoot & "\PTest Signals\PT Signal Archives")
                ' The archive copy is made before any rename, scaling or delete, and overwrites an
                ' earlier archive of the same name.
                My.Computer.FileSystem.CopyFile(WaveNameWithPath, SignalArchiveFile, True)

                reader = New System.IO.BinaryReader(System.IO.File.Open(WaveNameWithPath, IO.FileMode.Open))

                ' Byte 22 holds the channel count in the 44-byte header layout.
                reader.BaseStream.Position = 22 'start of nChan variable on the WAV file
                nChannels = reader.ReadInt16
                If nChannels <> 1 Then
                    MsgBox(WaveNameWithPath & " is not a mono wave file.  Cannot check CF and set peaks to 0 dBFS.")
                    PT.ReadError = True
                    reader.Close()
                    Return Cf
                End If

                If TotalSamples > 1000000 Then MsgBox("The selected signal file is very long.  It may take a while to prepare for use (this happens on the first time only.) First the crest factor and signal level will be checked. Click OK to continue.")
                reader.BaseStream.Position = 44
                For i = 0 To TotalSamples - 1
                    sampleval = reader.ReadInt16
                    ' -32768 and -32767 are both raised by one, so Math.Abs never meets -32768,
                    ' whose absolute value does not fit in a Short.
                    If sampleval <= -32767 Then sampleval += 1
                    sampleval = Math.Abs(sampleval)
                    If sampleval > MaximumValue Then MaximumValue = sampleval
                    ' sampleval ^ 2 is a Double, so squares add up in Double without Short
                    ' overflow.
                    Sum = Sum + sampleval ^ 2
                Next
                'Use proper rms calculation method.  It must include the zeros.
                Sum = (Sum / TotalSamples) ^ 0.5
                ' Example: a full-scale sine has peak 32767 and rms about 23170, giving 20 *
                ' log10(1.414) = 3.01 dB. The ratio does not change with gain, so this value also
                ' holds for the scaled copy written below.
                Cf = 20 * Math.Log10(MaximumValue / Sum)
                ' A peak above 32765 is treated as already full scale. The file is only renamed
                ' with its crest factor in the same folder, no samples are changed, and the list
                ' takes the new name.
                If MaximumValue > 32765 Then
                    reader.Close()
                    DestFileOld = WaveNameWithPath.Substring(WaveNameWithPath.LastIndexOf("\") + 1)  'original signal shortname
                    DestFileOld = DestFileOld.Substring(0, DestFileOld.IndexOf(".wav"))
                    DestFileOld = DestFileOld & " CF(dB)" & Cf.ToString("0.00") & ".wav" 'new file with short name
                    ' The renamed file goes to DataStoreRoot\PTest Signals\ and replaces any file
                    ' there with the same name.
                    If My.Computer.FileSystem.FileExists(DataStoreRoot & "\PTest Signals\" & DestFileOld) Then
                        My.Computer.FileSystem.DeleteFile(DataStoreRoot & "\PTest Signals\" & DestFileOld)
                    End If
                    My.Computer.FileSystem.MoveFile(WaveNameWithPath, DataStoreRoot & "\PTest Signals\" & DestFileOld)
                    ' The selected combo entry is replaced by the new short name rather than a new
                    ' entry being added.
                    PTBlock.cmbTestSignal.Items(PTBlock.cmbTestSignal.SelectedIndex) = DestFileOld
                    PTBlock.cmbTestSignal.Text = DestFileOld
                    Return Cf
                End If

                Choice = MsgBox("Peak value in the wave file is not at 0dBFS.  Click ok to scale the file.  The selected file will be archived to \PT Signal Archives and a new file with 'CF(dB)' added to the name will be used as the source (same as the original but scaled to 0dBFS).  It may take a while for the scaling of long files to complete.", MsgBoxStyle.OkCancel)

                ' 2 is MsgBoxResult.Cancel.
                If Choice = 2 Then
                    MsgBox("Cannot use this signal without first setting peak value to max digital level in file")
                    Cf = 0
                    reader.Close()
                    Return Cf
                End If
                reader.Close()
                ' The scaled copy sits beside the source, so '...\Sig.wav' with Cf 12.3 becomes
                ' '...\Sig CF(dB)12.30.wav'. IndexOf is case-sensitive: a name without lowercase
                ' '.wav' gives -1, Substring throws and the Catch logs it.
                DestFile = WaveNameWithPath.Substring(0, WaveNameWithPath.IndexOf(".wav")) & " CF(dB)" & Cf.ToString("0.00") & ".wav"
                If My.Computer.FileSystem.FileExists(DestFile) Then My.Computer.FileSystem.DeleteFile(DestFile)

                ' Copying first keeps the 44-byte header, which stays correct because length and
                ' format do not change; only the samples after byte 44 are overwritten.
                My.Computer.FileSystem.CopyFile(WaveNameWithPath, DestFile)
                reader = New System.IO.BinaryReader(System.IO.File.Open(WaveNameWithPath, IO.FileMode.Open))
                writer = New System.IO.BinaryWriter(System.IO.File.Open(DestFile, IO.FileMode.Open))

                writer.BaseStream.Position = 44
                reader.BaseStream.Position = 44

                ' Every sample reaching this point has a magnitude no larger than the peak, which
                ' is 32765 or less: larger peaks took the rename branch, and -32768 and -32767
                ' count as 32767 and 32766. So no product exceeds 32767 and CShort cannot
                ' overflow. A peak of 16384 gives a factor of about 1.99994, turning 16384 into
                ' 32767.
                factor = 32767 / MaximumValue
                For i = 0 To TotalSamples - 1
                    writer.Write(CShort(reader.ReadInt16 * factor))
                Next
                writer.Close()
                reader.Close()

                ' The original is deleted only after the scaled copy is complete; the archive copy
                ' made above still holds it.
                If My.Computer.FileSystem.FileExists(WaveNameWithPath) Then My.Computer.FileSystem.DeleteFile(WaveNameWithPath)

                s2 = DestFile.Substring(DestFile.LastIndexOf("\") + 1)
                PTBlock.cmbTestSignal.Items(PTBlock.cmbTestSignal.SelectedIndex) = s2
                PTBlock.cmbTestSignal.Text = s2
            Catch
                LogError("Error reading CheckSignalAndSetPeakToFS Error = " & ErrorToString, True, 0, 0)
            End Try

            ' The title reset and stream closing run after both normal completion and a logged
            ' error, but not after the Returns inside the Try, which close the reader themselves.
            PTBlock.Text = "LifeTest - Block Setup"
            PTMainForm.Text = "LifeTest"
            If writer IsNot Nothing Then writer.Close()
            If reader IsNot Nothing Then reader.Close()
        End If
        Return Cf
    End Function

    ''' <summary>
    ''' In-memory path: the whole file is loaded through LoadArrayFromWaveFile, scaled in the array
    ''' and written out with WriteWaveFile, so the new header takes its sample rate from
    ''' AxisInfo.SampRate. The original is moved into the archive folder rather than copied. The new
    ''' name is added to the signal list, and its crest factor is stored for the selected block.
    ''' </summary>
    Public Function CheckSignalAndSetPeakToFSOld(ByVal WaveNameWithPath As String) As Single
        Dim Choice As Short
        Dim Maximumvalue As UInteger
        Dim TB As String, TotSamples As Integer
        Dim nChannels As Short, ScaleFactor As Single, rms As Double
        Dim ShortName As String
        Dim Cf As Single

        Application.DoEvents()

        Dim ReadFile As String, DestinationFile As Object
        Dim dummy1 As Short, SampleLen As Integer

        Try
            If InStr(WaveNameWithPath, "\TB-") <> 0 Then 'tone burst to crest factor is xxx in file name
                ' Tone-burst files return the value from the name without the file being opened.
                Cf = Val(WaveNameWithPath.Substring(WaveNameWithPath.IndexOf("CF") + 6))
                If Cf = 0 Then
                    MsgBox("Invalid Tone Burst Signal (name must include burst Crest Factor - remake signal from scratch) " & WaveNameWithPath & ".  Cannot continue.")
                    PT.ReadError = True
                    Return Cf
                Else
                    Return Cf
                End If
            Else  'dd is in 0.dB dd is 0 to 31 bits on the left side.  - 10e10 on the right side with 2e10 being minus value, 0-32767 being the s/c max +1
                'but 65536 was the old value.
                Maximumvalue = 0
                If WaveNameWithPath.Contains("CF(dB)") Then
                    TB = WaveNameWithPath.Substring(WaveNameWithPath.IndexOf("CF(dB)") + 6)
                    Cf = Val(TB)
                    Return Cf
                End If
                ReadFile = WaveNameWithPath

                If Not My.Computer.FileSystem.FileExists(ReadFile) Then
                    MsgBox("Could not find Test Signal " & ReadFile & ".  Cannot continue.")
                    PT.ReadError = True
                    Return Cf
                End If

                Dim TempArray(1) As Short
                ' TempArray is resized inside the call, and SampleLen receives the data chunk byte
                ' count divided by 2.
                LoadArrayFromWaveFile(SampleLen, nChannels, TempArray, ReadFile)

                If SampleLen < 4000 Then MsgBox("The wave file appears to be very short (" & SampleLen.ToString & " samples).  Check the wave file formatting if this is not correct.  See the user's manual and make sure the wave file header follows stardard RIFF formatting for 16 bit/44.1kHz/mono wave files.")

                If nChannels <> 1 Then
                    MsgBox(ReadFile & " is not a mono wave file.  Cannot check CF and set peaks to 0 dBFS.")
                    PT.ReadError = True
                    Return Cf
                End If

                rms = 0
                Try
                    'Calculate max and rms of mono wavefile
                    PTBlock.Text = "Checking File Levels.  Please wait..."
                    For i As Integer = 0 To SampleLen - 1
                        ' Replacing -32768 in the array itself keeps Math.Abs within Short range
                        ' and keeps the scaled values below within -32767 to 32767.
                        If TempArray(i) = -32768 Then TempArray(i) = -32767
                        dummy1 = TempArray(i)
                        rms = rms + dummy1 ^ 2
                        If Math.Abs(dummy1) > Maximumvalue Then Maximumvalue = Math.Abs(dummy1)
                    Next i
                Catch
                    MsgBox("Err in CheckSignalAndSetPeakToFS = " & ErrorToString)
                End Try

                rms = (rms / SampleLen) ^ (0.5)

                ' Silence (rms 0) is rejected before any division by zero.
                If rms > 0 And Maximumvalue > 0 Then
                    ' The natural log of the ratio divided by ln 10 equals log10 of the ratio.
                    Cf = 20 * Math.Log(Maximumvalue / rms) / Math.Log(10)
                Else
                    frmMyOKBox.Label1.Text = "Rms level = 0.  Check signal file."
                    frmMyOKBox.Show()
                    Cf = 0
                    Return Cf
                End If
                ' A peak of 32760 or more counts as full scale, and the file is used unchanged.
                If Maximumvalue >= 32760 Then Return Cf
                Choice = MsgBox("Peak value in the wave file is not at 0dBFS.  Click ok to scale the file.  The selected file will be archived to \PT Signal Archives and a new file with 'CF(dB)' added to the name will be used as the source (same as the original but scaled to 0dBFS).  It may take a while for the scaling of long files to complete.", MsgBoxStyle.OkCancel)
                If Choice = 2 Then
                    MsgBox("Cannot use this signal without first setting peak value to max digital level in file")
                    Cf = 0
                    Return Cf
                End If
                ScaleFactor = 32767 / Maximumvalue
                PTBlock.Text = "Scaling Signal File to 0dBFS.  Please wait..."
                For i As Integer = 0 To SampleLen - 1
                    ' Under Option Strict Off the Single product is rounded into the Short;
                    ' magnitudes stay at or below 32767 because no sample exceeds the peak.
                    TempArray(i) = TempArray(i) * ScaleFactor
                Next i
                DestinationFile = DataStoreRoot & "\PTest Signals\PT Signal Archives" & ReadFile.Substring(ReadFile.LastIndexOf("\"))

                If Not My.Computer.FileSystem.DirectoryExists(DataStoreRoot & "\PTest Signals\PT Signal Archives") Then My.Computer.FileSystem.CreateDirectory(DataStoreRoot & "\PTest Signals\PT Signal Archives")
                ' A failed move is ignored and the new file is still written.
                Try
                    My.Computer.FileSystem.MoveFile(ReadFile, DestinationFile)
                Catch ex As Exception
                    ' Could not move the file.
                End Try
                'new file has " CF(dB)" added to it and values have been rescaled to 0dBFS
                PTBlock.Text = "Saving File " + DestinationFile + " and archiving " + ReadFile
                PTBlock.Text = HeaderLabel & ""
                ShortName = ReadFile.Substring(0, ReadFile.IndexOf(".wav")) & " CF(dB)" & Cf.ToString("0.00") & ".wav" 'short.wav file name
                ' nChannels is 1 here, so SampleLen is also the per-channel count that
                ' WriteWaveFile expects.
                WriteWaveFile(SampleLen, nChannels, TempArray, ShortName)

                ' A new list entry is added here, whereas CheckSignalAndSetPeakToFS replaces the
                ' selected one.
                PTBlock.cmbTestSignal.Items.Add(ShortName.Substring(ShortName.LastIndexOf("\") + 1))
                PTBlock.cmbTestSignal.Text = ShortName.Substring(ShortName.LastIndexOf("\") + 1)
                ' Stored as two-decimal text for the block selected in cmbBlockName.
                PT.BlkCrestFactorDB(PTBlock.cmbBlockName.SelectedIndex) = Cf.ToString("0.00")
                PTMainForm.Text = HeaderLabel & ""
                PTBlock.Text = "LifeTest - Block Setup"

            End If
        Catch
            ' Closes file number 8 in case an error left it open.
            FileClose(8)
            LogError("Error reading CheckSignalAndSetPeakToFS Error = " & ErrorToString, True, 0, 0)
        End Try

        Return Cf
    End Function

    ''' <summary>
    ''' Saves to PTSetup.bin with VB binary FilePut, so the file layout is exactly this write order.
    ''' It holds the channel count, each channel's current scale and 1 V level, then each even
    ''' channel's play device name with its impedance, current and voltage limits. After those come
    ''' the capture device names, the two meter labels, each channel's corner frequency and, only
    ''' when VandI is set, each channel's voltage scale. Nothing is written while an IO setup is
    ''' loading or PTDBug is set.
    ''' </summary>
    Public Sub WritePTCalValsAndDevices()
        Dim ch As Short

        If IOSetup.LoadingIOSetup Or PTDBug Then Exit Sub

        ' Fixed 200-character strings give every device name the same width in the file, so the
        ' later fields sit at fixed offsets.
        Dim hn As New FixedLengthString(200), dn As New FixedLengthString(200)

        If Not My.Computer.FileSystem.DirectoryExists(DataStoreRoot & "\PTSetup\") Then My.Computer.FileSystem.CreateDirectory(DataStoreRoot & "\PTSetup")
        Try
            FileOpen(16, DataStoreRoot & "\PTSetup\PTSetup.bin", OpenMode.Binary)
            FilePut(16, maxchannels)

            For ch = 0 To maxchannels - 1 'write PT cal values stored in current scale, PTChannelIScale() is a long list of channels 0 to maxchannels-1
                FilePut(16, PTChannelIScale(ch))
            Next
            For ch = 0 To maxchannels - 1 'write PT cal values stored in current scale, PTChannelIScale() is a long list of channels 0 to maxchannels-1
                FilePut(16, PTAmp1VLeveldB(ch))
            Next
            Debug.Print("Read PT Amp1VLevel(11)" & PTAmp1VLeveldB(11).ToString & " Amp1VLevel(15) " & PTAmp1VLeveldB(15).ToString)

            For ch = 0 To (maxchannels / 2) - 1 'write PT cal values stored in current scale, PTChannelIScale() is a long list of channels 0 to maxchannels-1
                ' Only even channels are stored, one per pair; when no name is found, dn keeps
                ' whatever it held from the previous pair.
                If Not Play_Rec.ADev.PlayDeviceNameForChannel(ch * 2) Is Nothing Then dn.Value = Play_Rec.ADev.PlayDeviceNameForChannel(ch * 2)

                FilePut(16, dn.Value)
                FilePut(16, MinImpedance(2 * ch))
                FilePut(16, MaxCurr(2 * ch))
                FilePut(16, MaxVoltage(2 * ch))
            Next
            For ch = 0 To (maxchannels / 2) - 1 'write PT cal values stored in current scale, PTChannelIScale() is a long list of channels 0 to maxchannels-1

                If Not Play_Rec.ADev.CapDeviceNameForChannel(ch * 2) Is Nothing Then hn.Value = Play_Rec.ADev.CapDeviceNameForChannel(ch * 2)
                FilePut(16, hn.Value)
            Next
            FilePut(16, PT.MeterMinLabel)
            FilePut(16, PT.MeterMaxLabel)
            For ch = 0 To maxchannels - 1 'write PT cal values stored in current scale, PTChannelIScale() is a long list of channels 0 to maxchannels-1
                FilePut(16, CSXFmrCornerFreq(ch))
            Next
            If VandI Then
                For ch = 0 To maxchannels - 1 'write PT cal values stored in current scale, PTChannelIScale() is a long list of channels 0 to maxchannels-1
                    FilePut(16, PTChannelVScale(ch))
                Next
            End If
            ' The file is closed before the copy so that the backup holds the complete save.
            FileClose(16)
            If My.Computer.FileSystem.FileExists(DataStoreRoot & "\PTSetup\PTSetupBackUp.bin") Then My.Computer.FileSystem.DeleteFile(DataStoreRoot & "\PTSetup\PTSetupBackUp.bin")
            My.Computer.FileSystem.CopyFile(DataStoreRoot & "\PTSetup\PTSetup.bin", DataStoreRoot & "\PTSetup\PTSetupBackUp.bin")

        Catch
            ' Errors are swallowed after closing the file; an error during writing skips the
            ' backup step, leaving the previous PTSetupBackUp.bin in place.
            FileClose(16)
        End Try

        ' Prints the text of the last error, if there was one.
        Debug.Print(ErrorToString)
    End Sub

End Module
