' Builds a stereo 16-bit, 44100 Hz wave file for a channel pair from the pair's source signal
' files, plus optional pilot-tone files for each channel of the pair. Sample counts are read from
' the source file sizes, and the header is written first with the longer count. That count may
' then be rounded to a power of two and patched back into the header. Samples are then interleaved
' left/right, with a shorter source looping to fill the longer one. Results go to the shared play
' list, the playback device's file table and PilotWaveFile, and the form titles show progress and
' errors.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.IO

Partial Module GlobalsMod

    ''' <summary>
    ''' chn may be either channel of a pair. ListIndex picks the entry from SignalListArray when a
    ''' block uses a signal list, and values below 100 are also added to the output file name.
    ''' </summary>
    Public Sub MakeSignals(ByVal chn As Short, ByVal ListIndex As Short)

        Dim fin, fin2 As BinaryReader  'the binary file.
        Dim fout As BinaryWriter
        Dim fWriteBin, fWriteBin2 As Boolean
        Dim StereoSameSignal As Boolean
        Dim LeftChannel As Boolean

        Dim PFExists, PF2Exists As Boolean
        Dim NumberBytesWave As Integer
        Dim SignalLength As Integer

        Dim s16PF, s16Sample As Short

        Dim fileName As String
        Dim chn2 As Short
        Dim pilttw As Single 'Pilot tone bandwidth
        Dim pilttamp As Single
        Dim PTone() As Short
        Dim PToneFile As String
        Dim PT1BWHz As Single

        Dim riffval As Object
        Dim chunkSizeval As Object
        Dim waveval As Object
        Dim formatval As Object
        Dim formatChunkval As Object
        Dim DataChunkval As Object
        Dim subchunk1size As Integer
        Dim subchunk2size As Integer
        Dim AudioFormat As Short
        Dim NumChannels As Short 'mono = 1, Stereo =2.
        Dim NumChannels1 As Short
        Dim SampleRate As Integer
        Dim SampleRate1 As Integer
        Dim ByteRate As Integer
        Dim ByteRate1 As Integer
        Dim BlockAlign As Short
        Dim BlockAlign1 As Short
        Dim BytesPerSample As Short
        Dim BytesPerSample1 As Short
        Dim bitsPerSample As Short
        Dim bitsPerSample1 As Short

        Dim i As Integer
        Dim chnL As Short
        Dim WaveFile As String

        If chn Mod 2 = 1 Then
            ' The pair's output path and sample data depend only on chnL and chn2, which are the
            ' same for both channels of a pair. So an odd channel whose block and signal name
            ' match its even partner returns here.
            If PT.SignalName(PT.Block(chn)) = PT.SignalName(PT.Block(chn - 1)) And PT.Block(chn) = PT.Block(chn - 1) Then Exit Sub
        End If

        ' These tags are kept in Object variables. With Option Strict Off, fout.Write binds at run
        ' time to the Byte() overload and writes exactly the four raw bytes.
        Dim RIFF(3) As Byte
        RIFF(0) = CByte(Asc("R"))
        RIFF(1) = CByte(Asc("I"))
        RIFF(2) = CByte(Asc("F"))
        RIFF(3) = CByte(Asc("F"))
        riffval = RIFF

        Dim chunkSize As Byte
        chunkSizeval = chunkSize

        Dim wave(3) As Byte
        wave(0) = CByte(Asc("W"))
        wave(1) = CByte(Asc("A"))
        wave(2) = CByte(Asc("V"))
        wave(3) = CByte(Asc("E"))
        waveval = wave

        Dim Format(3) As Byte
        Format(0) = CByte(Asc("W"))
        Format(1) = CByte(Asc("A"))
        Format(2) = CByte(Asc("V"))
        Format(3) = CByte(Asc("E"))
        formatval = Format

        Dim FormatChunk(3) As Byte
        FormatChunk(0) = CByte(Asc("f"))
        FormatChunk(1) = CByte(Asc("m"))
        FormatChunk(2) = CByte(Asc("t"))
        FormatChunk(3) = CByte(Asc(" "))
        formatChunkval = FormatChunk

        Dim DataChunk(3) As Byte
        DataChunk(0) = CByte(Asc("f"))
        DataChunk(1) = CByte(Asc("m"))
        DataChunk(2) = CByte(Asc("t"))
        DataChunk(3) = CByte(Asc(" "))
        formatChunkval = DataChunk

        Dim DataChunk2(3) As Byte
        DataChunk2(0) = CByte(Asc("d"))
        DataChunk2(1) = CByte(Asc("a"))
        DataChunk2(2) = CByte(Asc("t"))
        DataChunk2(3) = CByte(Asc("a"))
        DataChunkval = DataChunk2



        ' These are the header values. Only some of them are written below; the ones with a 1
        ' suffix and subchunk2size are set but not written.
        subchunk1size = 16 'pcm
        subchunk2size = 16
        NumChannels = 1
        NumChannels1 = 1
        BytesPerSample = CShort(2)
        AudioFormat = 1 'pcm
        BytesPerSample1 = 1 'pcm
        SampleRate = 44100
        SampleRate1 = 44100
        ' 44100 × 2 × 2 gives 176400, the value written as the byte rate.
        ByteRate = SampleRate * BytesPerSample * 2
        ByteRate1 = SampleRate * BytesPerSample * 2
        BlockAlign = 4
        BlockAlign1 = 4
        bitsPerSample = 16
        bitsPerSample1 = 16

        ' chnL is always the even (left) member of the pair and chn2 the odd (right) member,
        ' whichever one chn was. For example, chn 3 gives chnL 2 and chn2 3.
        If chn Mod 2 = 1 Then
            LeftChannel = False
            chn2 = chn
            chnL = chn2 - 1
        Else
            LeftChannel = True
            chn2 = chn + 1
            chnL = chn
        End If

        If ListIndex < 100 Then
            ' Str puts a leading space before positive numbers. So chnL 0 with ListIndex 5 gives
            ' "Ch 1_ 2-5.wav".
            WaveFile = DataStoreRoot & "\PTest Signals\Ch" & Str(chnL + 1) & "_" & Str(chnL + 2) & "-" & ListIndex.ToString & ".wav"
        Else
            WaveFile = DataStoreRoot & "\PTest Signals\Ch" & Str(chnL + 1) & "_" & Str(chnL + 2) & ".wav"
        End If

        Dim Len1, Len2 As Integer

        Len1 = 0 'initialize
        Len2 = 0

        Try

            If PT.SignalName(PT.Block(chnL)) Is Nothing = False Then
                If PT2.UseSignalList(PT.Block(chnL)) Then
                    ' Counts 16-bit samples by dropping a 44-byte header and halving. A 88244-byte
                    ' file gives 44100. A block with no signal name leaves Len1 at 0.
                    Len1 = (My.Computer.FileSystem.GetFileInfo(DataStoreRoot & "\PTest Signals\" & SignalListArray(PT.Block(chnL), ListIndex)).Length - CInt(44)) / CInt(2)
                Else
                    Len1 = (My.Computer.FileSystem.GetFileInfo(DataStoreRoot & "\PTest Signals\" & PT.SignalName(PT.Block(chnL))).Length - CInt(44)) / CInt(2)
                End If
                PFExists = True
            End If

            If PT.SignalName(PT.Block(chn2)) Is Nothing = False Then
                ' When both channels name the same signal, Len2 stays 0, fin2 is never opened, and
                ' the same-signal branch below reads only fin.
                If PT.SignalName(PT.Block(chn2)) = PT.SignalName(PT.Block(chnL)) Then
                    StereoSameSignal = True
                Else
                    If PT2.UseSignalList(PT.Block(chn2)) Then
                        Len2 = (My.Computer.FileSystem.GetFileInfo(DataStoreRoot & "\PTest Signals\" & SignalListArray(PT.Block(chn2), ListIndex)).Length - CInt(44)) / CInt(2)
                    Else
                        Len2 = (My.Computer.FileSystem.GetFileInfo(DataStoreRoot & "\PTest Signals\" & PT.SignalName(PT.Block(chn2))).Length - CInt(44)) / CInt(2)
                    End If
                    StereoSameSignal = False
                End If
                PF2Exists = True
            End If

            ' NumberBytesWave is a count of stereo frames, not bytes. Each frame is two Shorts,
            ' which is why it is multiplied by 4 below.
            NumberBytesWave = If(Len1 > Len2, Len1, Len2) 'length of the larger file.

            If Len1 > Len2 Then
                If PT2.UseSignalList(PT.Block(chnL)) Then
                    fileName = DataStoreRoot & "\PTest Signals\" & SignalListArray(PT.Block(chnL), ListIndex)
                Else
                    fileName = DataStoreRoot & "\PTest Signals\" & PT.SignalName(PT.Block(chnL))
                End If
            Else
                If PT2.UseSignalList(PT.Block(chn2)) Then
                    fileName = DataStoreRoot & "\PTest Signals\" & SignalListArray(PT.Block(chn2), ListIndex)
                Else
                    fileName = DataStoreRoot & "\PTest Signals\" & PT.SignalName(PT.Block(chn2))
                End If
            End If


            ' Len1 is converted to Boolean here, so a source is opened only when its sample count
            ' is nonzero.
            If Len1 Then
                If PT2.UseSignalList(PT.Block(chnL)) Then
                    fin = New BinaryReader(File.Open(DataStoreRoot & "\PTest Signals\" & SignalListArray(PT.Block(chnL), ListIndex), FileMode.Open))
                Else
                    fin = New BinaryReader(File.Open(DataStoreRoot & "\PTest Signals\" & PT.SignalName(PT.Block(chnL)), FileMode.Open))
                End If
            End If

            If Len2 Then
                If PT2.UseSignalList(PT.Block(chn2)) Then
                    fin2 = New BinaryReader(File.Open(DataStoreRoot & "\PTest Signals\" & SignalListArray(PT.Block(chn2), ListIndex), FileMode.Open))
                Else
                    fin2 = New BinaryReader(File.Open(DataStoreRoot & "\PTest Signals\" & PT.SignalName(PT.Block(chn2)), FileMode.Open))
                End If
            End If

            'Write the header out assuming either channel is named.
            If My.Computer.FileSystem.FileExists(WaveFile) Then My.Computer.FileSystem.DeleteFile(WaveFile)
            ' CreateNew fails if the file still exists, so the delete just above must succeed
            ' first.
            fout = New BinaryWriter(File.Open(WaveFile, FileMode.CreateNew))
            ' Lets the forms process pending messages before the titles change and the long write
            ' begins.
            System.Windows.Forms.Application.DoEvents()
            PTMainForm.Text = HeaderLabel & ". (Generating Signal Ch" & Str(chnL + 1) & "_" & Str(chnL + 2) & ".wav"
            PTBlock.Text = HeaderLabel & ". (Generating Signal Ch" & Str(chnL + 1) & "_" & Str(chnL + 2) & ".wav)"

            ' This is the RIFF size: data bytes plus the 36 header bytes after the size field. For
            ' 44100 frames it is 176400 + 36 = 176436.
            SignalLength = NumberBytesWave * 4 + 36

            ' InStr on a Nothing name returns 0, so an empty channel never sets its flag.
            If InStr(PT.SignalName(PT.Block(chnL)), "MT") <> 0 Then fWriteBin = True
            If InStr(PT.SignalName(PT.Block(chn2)), "MT") <> 0 Then fWriteBin2 = True

            PTBlock.Text = HeaderLabel & ". (Saving Wave File Ch" & Str(chnL + 1) & "_" & Str(chnL + 2) & ".wav)"
            ' The fields below add up to 44 bytes. The RIFF size sits at byte offset 4 and the
            ' data size at offset 40, which the seeks further down rely on.
            fout.Write(riffval)
            fout.Write(SignalLength)
            fout.Write(waveval)
            fout.Write(formatChunkval)
            fout.Write(subchunk1size)
            fout.Write(NumChannels)
            fout.Write(BytesPerSample)
            fout.Write(SampleRate)
            fout.Write(ByteRate)
            fout.Write(BlockAlign)
            fout.Write(bitsPerSample)
            fout.Write(DataChunkval)
            fout.Write(NumberBytesWave * 4) 'size of the data.

            ' The rounding only applies when the two lengths differ and either signal name
            ' contains "MT"; the RIFF and data sizes are rewritten below once the count is final.
            If Len1 <> Len2 And (fWriteBin = True Or fWriteBin2 = True) Then
                If Len1 < Len2 Then
                    ' log2 is rounded up, so the longer signal is never cut short. Example: 3000
                    ' samples gives log2 of about 11.55, so 4096, and 2500 also gives 4096.
                    If CInt(Math.Log(Len2) / Math.Log(2)) <> Math.Log(Len2) / Math.Log(2) Then
                        NumberBytesWave = 2 ^ Math.Ceiling(Math.Log(Len2) / Math.Log(2)) 'force it to be a power of 2.
                    End If
                Else
                    If CInt(Math.Log(Len1) / Math.Log(2)) <> Math.Log(Len1) / Math.Log(2) Then
                        NumberBytesWave = 2 ^ Math.Ceiling(Math.Log(Len1) / Math.Log(2)) 'force it to be a power of 2.
                    End If
                End If
            End If


            SignalLength = NumberBytesWave * 4 + 36
            ' Patches the two size fields with the final frame count, then returns to the end so
            ' samples follow the header.
            fout.Seek(4, SeekOrigin.Begin)
            fout.Write(SignalLength)
            fout.Seek(40, SeekOrigin.Begin)
            fout.Write(NumberBytesWave * 4) 'size of the data.
            fout.Seek(0, SeekOrigin.End)

            'Write sample level to file.
            s16PF = 0
            ' Both counts are used with Mod in the loops. Forcing 0 to 1 avoids division by zero
            ' for an absent channel.
            If Len2 = 0 Then Len2 = 1
            If Len1 = 0 Then Len1 = 1

            Dim flt As Long
            ' After the header this position is 44.
            flt = fout.BaseStream.Position
            Debug.Print(flt.ToString)

            ' Only the left source exists, so each frame is a left sample followed by a silent
            ' right sample.
            If PFExists = True And PF2Exists = False Then

                fin.BaseStream.Position = 44

                For i = 0 To NumberBytesWave - 1
                    fout.Write(CShort(fin.ReadInt16))
                    fout.Write(s16PF)
                    ' When the source runs out, its read position jumps back past its header, so
                    ' the signal repeats. With Len1 = 3 and 8 frames, the left samples are
                    ' 0,1,2,0,1,2,0,1.
                    If (i + 1) Mod Len1 = 0 Then fin.BaseStream.Position = 44
                Next


            ElseIf PFExists = False And PF2Exists = True Then
                fin2.BaseStream.Position = 44
                For i = 0 To NumberBytesWave - 1
                    fout.Write(s16PF)
                    fout.Write(CShort(fin2.ReadInt16))
                    If (i + 1) Mod Len2 = 0 Then fin2.BaseStream.Position = 44
                Next

            ElseIf PFExists = True And PF2Exists = True And StereoSameSignal = True Then

                ' One read is written to both slots, giving identical left and right channels.
                fin.BaseStream.Position = 44
                For i = 0 To NumberBytesWave - 1
                    s16Sample = CShort(fin.ReadInt16)
                    fout.Write(s16Sample)
                    fout.Write(s16Sample)
                    If (i + 1) Mod Len1 = 0 Then
                        fin.BaseStream.Position = 44
                    End If
                    If (i + 1) Mod Len2 = 0 Then
                        'should never happen...
                    End If
                Next

                'both stereo and different signal
            ElseIf PFExists = True And PF2Exists = True Then

                ' Both sources loop on their own counts. The power-of-two padding is also filled
                ' by wrapping the longer source.
                fin.BaseStream.Position = 44
                fin2.BaseStream.Position = 44

                For i = 0 To NumberBytesWave - 1
                    fout.Write(CShort(fin.ReadInt16))
                    fout.Write(CShort(fin2.ReadInt16))

                    If (i + 1) Mod Len1 = 0 Then
                        fin.BaseStream.Position = 44
                    End If
                    If (i + 1) Mod Len2 = 0 Then
                        fin2.BaseStream.Position = 44
                    End If
                Next

            End If


            'Add in the pilot tone.
            PTBlock.Text = "LifeTest - Block Setup"

            ' The pilot tone for chn is built only when its block number is below maxchannels and
            ' that block is set for a pilot tone.
            If PT.Block(chn) < maxchannels Then
                If PT2.CheckImpWithPilotTone(PT.Block(chn)) Then


                    PToneFile = DataStoreRoot & "\PTest Signals\Ch" & Str(chn + 1) & "_PT.wav" 'make sure its the right sampling freq.
                    pilttw = PT2.PilotToneFreq(PT.Block(chn))
                    ' PT1BWHz is the frame count of the tone buffer. For 1000 Hz it is 441 frames,
                    ' which is ten cycles at 44100 Hz.
                    PT1BWHz = 441000 / pilttw

                    ReDim PTone(CInt(PT1BWHz * 2 + 1))

                    ' The amplitude is the voltage scaled by 1.414, by the dB level turned into a
                    ' linear ratio with 10^(dB/20), and by 32766 for the 16-bit range. For
                    ' example, 0.5 at 0 dB gives about 23166.
                    pilttamp = 1.414 * PT2.PilotToneVoltage(PT.Block(chn)) * 10 ^ (PTAmp1VLeveldB(chn) / 20) * 32766

                    ' The array is interleaved stereo. i moves by 2 per frame, so the phase grows
                    ' by 2π·freq/44100 per frame, a sine at the tone frequency. The left channel
                    ' puts the tone in even slots and zeros in odd slots.
                    If LeftChannel Then
                        For i = 1 To 2 * PT1BWHz Step 2
                            PTone(i) = 0
                            PTone(i - 1) = pilttamp * Math.Sin(i / PT1BWHz * Math.PI * 10)
                        Next
                    Else
                        For i = 1 To 2 * PT1BWHz Step 2
                            PTone(i - 1) = 0
                            PTone(i) = pilttamp * Math.Sin(i / PT1BWHz * Math.PI * 10)
                        Next
                    End If
                    'Write in the pilot tone file assuming that the length of both channels are about the same.
                    'Not likely that we will combine a musical signal with an impulse...
                    WriteWaveFile(PT1BWHz, 2, PTone, PToneFile)
                    PilotWaveFile(chn) = PToneFile

                End If
            End If
            ' The second channel's tone always goes in the odd (right) slot. Here i starts at 0
            ' rather than 1, so the argument has the same per-frame step.
            If PT.Block(chn + 1) < maxchannels Then
                If PT2.CheckImpWithPilotTone(PT.Block(chn + 1)) Then


                    PToneFile = DataStoreRoot & "\PTest Signals\Ch" & Str(chn + 2) & "_PT.wav" 'make sure its the right sampling freq.
                    pilttw = PT2.PilotToneFreq(PT.Block(chn + 1))
                    PT1BWHz = 441000 / pilttw

                    ReDim PTone(CInt(PT1BWHz * 2))  'Must be even.

                    pilttamp = 1.414 * PT2.PilotToneVoltage(PT.Block(chn + 1)) * 10 ^ (PTAmp1VLeveldB(chn + 1) / 20) * 32766

                    For i = 0 To 2 * PT1BWHz - 1 Step 2
                        PTone(i) = 0
                        PTone(i + 1) = pilttamp * Math.Sin(i / PT1BWHz * Math.PI * 10)
                    Next

                    'Write in the pilot tone file assuming that the length of both channels are about the same.
                    'Not likely that we will combine a musical signal with an impulse...
                    WriteWaveFile(PT1BWHz, 2, PTone, PToneFile)
                    PilotWaveFile(chn + 1) = PToneFile

                End If
            End If



            flt = fout.BaseStream.Position
            Debug.Print(flt.ToString)

            ' The play list is keyed by both channels. The combined file is registered only under
            ' the left channel's playback device.
            PTPlayList(chnL) = PT.SignalName(PT.Block(chnL))
            PTPlayList(chn2) = PT.SignalName(PT.Block(chn2))
            ' A device number of 99 from PlayDeviceForChannel leaves the device's file table
            ' unchanged.
            If Not Play_Rec.ADev.PlayDeviceForChannel(chnL) = 99 Then
                Play_Rec.ADev.WaveFiles(Play_Rec.ADev.PlayDeviceForChannel(chnL)) = WaveFile
            End If
            fout.Close()
        Catch
            ' Any failure in the steps above, such as a missing source file or a file held open,
            ' lands here. The error is shown in the main title and logged against chn's block.
            PTMainForm.Text = "Error in MakeSignals = " & ErrorToString() & " Check signal file " & Trim(PT.SignalName(PT.Block(chn))) & " and power and impedance values."
            LogError("Error MakeSignals Error = " & ErrorToString(), True, chn + 1, PT.Block(chn))
            If ErrorToString().Contains("The process cannot") Then
                MsgBox("Cannot open signal file or playback file.  Check to make sure they are not open in another application.")
            End If
            ' Closes files opened through Visual Basic file numbers. The .NET readers and writer
            ' are closed after the Try block.
            FileClose()
        End Try

        ' This runs on both success and failure, so streams left open by an exception are released
        ' and the titles are reset.
        If fout IsNot Nothing Then fout.Close()
        If fin2 IsNot Nothing Then fin2.Close()
        If fin IsNot Nothing Then fin.Close()
        PTBlock.Text = "LifeTest - Block Setup"
        PTMainForm.Text = "LifeTest"

    End Sub

End Module
