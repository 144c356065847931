Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Imports Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Imports System
Imports System.IO.Ports
Imports System.Management
Imports Microsoft.DirectX.DirectSound
Partial Module GlobalsMod
    Public Sub FillEQLookUpTable(ByVal chn As Short, ByVal Length As Integer)
        Dim Slope As Single
        Dim StartX As Single, NextFreqNum As Short, StartY As Single, StopY As Single, Freq1 As Single, X As Long
        Dim Spacing As Single

        ' Parameters of the signal to be added are defined in modMultiTone
        'This is a table of parameters for the inverse and Voltage Equalization Tables and the multitone signals that will be added.
        '   Column 1 - Starting Frequency in Hz
        '   Column 2 - Starting Attenuation for positive frequencies added to negative frequencies for rectangular windows or magnitude for Hanning
        '   Column 3 - Ending Frequency in Hz
        '   Column 4 - Ending Attenuation for positive frequencies added to negative frequencies for rectangular windows or magnitude for Hanning
        '   Column 5 - Starting phase for the positive frequency added to the same frequency for negative frequencies
        'This sub fills in the zz column to the number of frequencies to be recorded.

        'This sub is used to fill in the values of the IEQLookUp, VEQLookUp and ZEQLookUp tables.

        Spacing = AxisInfo.SampRate / Length

        My.Forms.PTMainForm.Text = HeaderLabel & " Loading EQ Lookup Table for channel " & (chn + 1).ToString

        If PTDBug Then Exit Sub

        Try
            ' ReDim Preserve can only grow the last dimension, so the channel count must match the
            ' existing allocation. The upper bound Length / 2 holds bins from 0 to the Nyquist
            ' bin. The array must already be allocated, since UBound fails on an unallocated
            ' array.
            If UBound(IEQLookUp, 2) < Length / 2 Then
                ReDim Preserve IEQLookUp(maxchannels - 1, Length / 2)
                If VandI = True Then
                    ReDim Preserve VEQLookUp(maxchannels - 1, Length / 2)
                    ReDim Preserve ZEQLookUp(maxchannels - 1, Length / 2)
                End If
            End If

            If PT.TroubleShooting = True Then
                FileOpen(66, DataStoreRoot & "\TroubleShooting\lookup test " & chn.ToString & ".csv", OpenMode.Output, , )

            End If

            If PT.TroubleShooting = True Then
                WriteLine(66, "zz", "NextFreqNum", "X1", "Y1", "X2", "Y2", "Freq", "IEQTable", "IEQLookUp")

            End If
            ' Bins from 0 up to the first table frequency take the first value, so the lookup is
            ' flat below the table.
            For X = 0 To CInt(IEQTable(chn, 0, 0) / Spacing)
                IEQLookUp(chn, X) = IEQTable(chn, 1, 0)
            Next X
            ' Segments run between table points 0 and 33, so each table must hold 34 points. Bins
            ' above the last table frequency keep whatever they held before. The last frequency
            ' divided by Spacing must not exceed Length / 2, or the index fails and the Catch
            ' reports the channel.
            For NextFreqNum = 1 To 33
                StartX = IEQTable(chn, 0, NextFreqNum - 1)
                Freq1 = IEQTable(chn, 0, NextFreqNum)
                StartY = IEQTable(chn, 1, NextFreqNum - 1)
                StopY = IEQTable(chn, 1, NextFreqNum)
                ' Table frequencies must rise strictly. Two equal neighbouring frequencies divide
                ' by zero in Single arithmetic, which gives Infinity or NaN slopes rather than an
                ' exception.
                Slope = (StopY - StartY) / (Freq1 - StartX)
                ' CInt rounds to the nearest bin, so the first bin of a segment can lie slightly
                ' below StartX and get a small extrapolated value. The end bin shared by two
                ' segments is written twice, and the later segment wins. With 44100 Hz and Length
                ' 16384, Spacing is about 2.69 Hz, so 100 Hz maps to bin 37.
                For X = CInt(IEQTable(chn, 0, NextFreqNum - 1) / Spacing) To CInt(IEQTable(chn, 0, NextFreqNum) / Spacing)
                    IEQLookUp(chn, X) = StartY + Slope * (X * Spacing - StartX)
                    If PT.TroubleShooting = True Then
                        WriteLine(66, X.ToString, NextFreqNum.ToString, StartX.ToString, StartY.ToString, Freq1.ToString, StopY.ToString, (X * Spacing).ToString, IEQLookUp(chn, X).ToString)
                    End If
                Next X
            Next NextFreqNum

            If PT.TroubleShooting = True Then
                WriteLine(66, "zz", "NextFreqNum", "X1", "Y1", "X2", "Y2", "Freq", "VEQTable", "VEQLookUp")
            End If

            For X = 0 To CInt(VEQTable(chn, 0, 0) / Spacing)
                VEQLookUp(chn, X) = VEQTable(chn, 1, 0)
            Next X


            If VandI = True Then

                For NextFreqNum = 1 To 33
                    StartX = VEQTable(chn, 0, NextFreqNum - 1)
                    Freq1 = VEQTable(chn, 0, NextFreqNum)
                    StartY = VEQTable(chn, 1, NextFreqNum - 1)
                    StopY = VEQTable(chn, 1, NextFreqNum)
                    Slope = (StopY - StartY) / (Freq1 - StartX)
                    For X = CInt(VEQTable(chn, 0, NextFreqNum - 1) / Spacing) To CInt(VEQTable(chn, 0, NextFreqNum) / Spacing)
                        VEQLookUp(chn, X) = StartY + Slope * (X * Spacing - StartX)
                        If PT.TroubleShooting = True Then
                            WriteLine(66, X.ToString, NextFreqNum.ToString, StartX.ToString, StartY.ToString, Freq1.ToString, StopY.ToString, (X * Spacing).ToString, VEQLookUp(chn, X).ToString)
                        End If
                    Next X
                Next NextFreqNum

                NextFreqNum = 1
                ' File number 66 is closed here because the ZEQ trace below reopens the same
                ' number.
                FileClose(66)

                If PT.TroubleShooting = True Then
                    FileOpen(66, DataStoreRoot & "\TroubleShooting\ZEQlookup " & chn.ToString & ".csv", OpenMode.Output, , )
                    WriteLine(66, "zz", "NextFreqNum", "Freq", "ZEQTable", "ZEQLookUp", "RecFreqs=", PT.RecSamples(PT.Block(chn)).ToString)
                End If

                For NextFreqNum = 1 To 33
                    StartX = ZEQTable(chn, 0, NextFreqNum - 1)
                    Freq1 = ZEQTable(chn, 0, NextFreqNum)
                    StartY = ZEQTable(chn, 1, NextFreqNum - 1)
                    StopY = ZEQTable(chn, 1, NextFreqNum)
                    Slope = (StopY - StartY) / (Freq1 - StartX)
                    For X = CInt(ZEQTable(chn, 0, NextFreqNum - 1) / Spacing) To CInt(ZEQTable(chn, 0, NextFreqNum) / Spacing)
                        ZEQLookUp(chn, X) = StartY + Slope * (X * Spacing - StartX)
                        If PT.TroubleShooting = True Then
                            WriteLine(66, X.ToString, StartX.ToString, StartY.ToString, Freq1.ToString, StopY.ToString, (X * Spacing).ToString, ZEQLookUp(chn, X).ToString)
                        End If
                        If X = 256 Then Debug.Print(X.ToString & " " & ZEQLookUp(2, 256).ToString)
                    Next X
                Next NextFreqNum
            End If

            If PT.TroubleShooting = True Then FileClose(66)

        Catch ex As Exception
            MsgBox("Could not load IEQLookUp for channel " & (chn + 1).ToString)
            ' FileClose without arguments closes every file opened with FileOpen, not only number
            ' 66.
            FileClose()
            My.Forms.PTMainForm.Text = HeaderLabel
        End Try

        My.Forms.PTMainForm.Text = HeaderLabel 'reset title
        ' This runs on both the success and the failure path.
        LogError("FillEQLookUpTable", False, 0, 0)
    End Sub
    Public Sub FillMTEQLookUpTable(ByVal chn As Short, ByVal Length As Integer)
        Dim Slope As Single
        Dim StartX As Single, NextFreqNum As Short, StartY As Single, StopY As Single, Freq1 As Single, X As Long
        Dim Spacing As Single

        ' Parameters of the signal to be added are defined in modMultiTone
        'This is a table of parameters for the inverse and Voltage Equalization Tables and the multitone signals that will be added.
        '   Column 1 - Starting Frequency in Hz
        '   Column 2 - Starting Attenuation for positive frequencies added to negative frequencies for rectangular windows or magnitude for Hanning
        '   Column 3 - Ending Frequency in Hz
        '   Column 4 - Ending Attenuation for positive frequencies added to negative frequencies for rectangular windows or magnitude for Hanning
        '   Column 5 - Starting phase for the positive frequency added to the same frequency for negative frequencies
        'This sub fills in the zz column to the number of frequencies to be recorded.

        'This sub is used to fill in the values of the IMTEQLookUp and VMTEQLookUp tables.

        If PTDBug Then Exit Sub

        Spacing = AxisInfo.SampRate / Length

        My.Forms.PTMainForm.Text = HeaderLabel & " Loading EQ Lookup Table for channel " & (chn + 1).ToString

        Try
            NextFreqNum = 1
            If UBound(IMTEQLookUp, 1) < Length / 2 Then ReDim Preserve IMTEQLookUp(maxchannels - 1, Length / 2)
            If PT.TroubleShooting = True Then
                FileOpen(66, DataStoreRoot & "\Fill IEQMT lookup.csv", OpenMode.Output, , )

            End If
            ' Only 32 segments, table points 0 to 32, are used here. Unlike FillEQLookUpTable,
            ' bins below the first table frequency are not filled.
            For NextFreqNum = 1 To 32
                StartX = IEQTable(chn, 0, NextFreqNum - 1)
                Freq1 = IEQTable(chn, 0, NextFreqNum)
                StartY = IEQTable(chn, 1, NextFreqNum - 1)
                StopY = IEQTable(chn, 1, NextFreqNum)
                Slope = (StopY - StartY) / (Freq1 - StartX)
                For X = CInt(IEQTable(chn, 0, NextFreqNum - 1) / Spacing) To CInt(IEQTable(chn, 0, NextFreqNum) / Spacing)
                    IMTEQLookUp(chn, X) = StartY + Slope * (X * Spacing - StartX)
                    If PT.TroubleShooting = True Then
                        WriteLine(66, X.ToString, NextFreqNum.ToString, IEQTable(chn, 1, NextFreqNum).ToString, (X * Spacing).ToString, IMTEQLookUp(chn, X).ToString)
                    End If
                Next X
            Next NextFreqNum

            For X = 1 To NextFreqNum - 1
            Next X
            If PT.TroubleShooting = True Then
                FileClose(66)
            End If

            If UBound(VMTEQLookUp, 1) < Length / 2 Then ReDim Preserve VMTEQLookUp(maxchannels - 1, Length / 2)
            If PT.TroubleShooting = True Then FileOpen(66, DataStoreRoot & "\Fill VEQMT lookup.csv", OpenMode.Output, , )
            NextFreqNum = 1
            For NextFreqNum = 1 To 32
                StartX = VEQTable(chn, 0, NextFreqNum - 1)
                Freq1 = VEQTable(chn, 0, NextFreqNum)
                StartY = VEQTable(chn, 1, NextFreqNum - 1)
                StopY = VEQTable(chn, 1, NextFreqNum)
                Slope = (StopY - StartY) / (Freq1 - StartX)
                For X = CInt(VEQTable(chn, 0, NextFreqNum - 1) / Spacing) To CInt(VEQTable(chn, 0, NextFreqNum) / Spacing)
                    VMTEQLookUp(chn, X) = StartY + Slope * (X * Spacing - StartX)
                    If PT.TroubleShooting = True Then
                        WriteLine(66, X.ToString, NextFreqNum.ToString, VEQTable(chn, 1, NextFreqNum).ToString, (X * Spacing).ToString, VMTEQLookUp(chn, X).ToString)
                    End If
                Next X
            Next NextFreqNum
            If PT.TroubleShooting = True Then FileClose(66)

        Catch ex As Exception
            MsgBox("Could not load IMTEQLookUp for channel " & chn.ToString)
            FileClose()
            MsgBox(ErrorToString)
        End Try
    End Sub


    Public Sub PlayTestSignal(ByVal Ch As Short)
        'This routine is used to play a test signal on the selected channel OR play the digital tone synthesis on the selected channel.
        'it is called from the form_Active event in the calibration and multitone signal form used to set the background area touch tone area.


        Play_Rec.ADev.PlayBuf(Play_Rec.ADev.PlayDeviceForChannel(Ch)) = New SecondaryBuffer(DataStoreRoot & "\PTSetup\PTCalFile.wav", Play_Rec.ADev.PlayBufdesc, Play_Rec.ADev.PlayDevice(Play_Rec.ADev.PlayDeviceForChannel(Ch)))
        ' DirectSound volume is in hundredths of a decibel, so -2000 plays the file 20 dB below
        ' full level.
        Play_Rec.ADev.PlayBuf(Play_Rec.ADev.PlayDeviceForChannel(Ch)).Volume = -2000 ' - These offsets might prevent clipping
        Debug.Print(Play_Rec.ADev.PlayDeviceNameForChannel(Ch))
        ' Even channels pan fully left and odd channels fully right.
        If Ch Mod 2 = 0 Then
            Play_Rec.ADev.PlayBuf(Play_Rec.ADev.PlayDeviceForChannel(Ch)).Pan = -10000
        Else : Play_Rec.ADev.PlayBuf(Play_Rec.ADev.PlayDeviceForChannel(Ch)).Pan = 10000
        End If

        ' With either debug flag set, the buffer is built and configured but never started.
        ' Looping repeats the file until it is stopped.
        If Not PTDBug And Not PTDBug2 Then Play_Rec.ADev.PlayBuf(Play_Rec.ADev.PlayDeviceForChannel(Ch)).Play(0, BufferPlayFlags.Looping)
        Exit Sub

    End Sub

    Public Sub StopTestSignal(ByVal Ch As Short)
        ' A negative channel does nothing.
        If Ch < 0 Then Exit Sub
        Play_Rec.ADev.WaveFiles(Play_Rec.ADev.PlayDeviceForChannel(Ch)) = SaveWave
        Play_Rec.ADev.vol(Ch) = SaveVol
        Play_Rec.ADev.vol(Ch) = -2000 ' - These offsets might prevent clipping
        ' The saved wave name is put back before the channel is stopped.
        Play_Rec.StopWaves(Ch)
    End Sub

    Public Sub LoadWindow(ByVal blk As Short, ByVal FFTLength As Long)

        Dim Start As Integer

        'This routine loads a Hanning window vector for analysis.

        If UBound(Windoww, 2) < FFTLength Then
            ' blk is the row index, so it must be below maxchannels. Windoww must already be
            ' allocated, since UBound fails on an unallocated array and nothing here catches it.
            ' The array only grows, so entries past FFTLength from a longer earlier window stay in
            ' place.
            ReDim Preserve Windoww(maxchannels - 1, FFTLength)
        End If
        ' Any signal name containing MT anywhere gets the rectangular window.
        If InStr(PT.SignalName(blk), "MT") <> 0 Then 'rectangular window for MT signals to avoid tapering the ends of the signals.
            For Start = 0 To FFTLength - 1
                Windoww(blk, Start) = 1   'load rectangular window
            Next Start
            Exit Sub
        End If
        For Start = 0 To FFTLength - 1
            ' This is the periodic Hanning form, dividing by FFTLength rather than FFTLength - 1.
            ' For FFTLength 4 the values are 0, 0.5, 1, 0.5.
            Windoww(blk, Start) = 0.5 * (1 - Math.Cos(TwoPi * (Start / FFTLength)))
        Next Start
    End Sub

    Public Sub LoadSSPWindow()

        Dim Start As Integer

        'This routine loads a Hanning window vector for analysis.
        For chn As Short = 0 To maxchannels - 1
            PT.MTRecLength(chn) = 16384
        Next
        ReDim SSPWindow(16384)

        ' Every channel was just set to 16384, so this loop runs 16384 times as long as
        ' PT.Block(0) names one of those channels. The array holds one extra element that stays
        ' unused.
        For Start = 0 To PT.MTRecLength(PT.Block(0)) - 1
            SSPWindow(Start) = 0.5 * (1 - Math.Cos(TwoPi * (Start / PT.MTRecLength(PT.Block(0)))))
        Next Start
    End Sub

    Public Sub LoadCalWindow()

        Dim Start As Integer

        'This routine loads a Hanning window vector.

        ReDim CalWindow(65536)
        ' This builds a 65536-point periodic Hanning window. Element 65536 exists but is left at
        ' 0.
        For Start = 0 To 65535
            CalWindow(Start) = 0.5 * (1 - Math.Cos(TwoPi * (Start / 65536)))
        Next Start
    End Sub


    Public Sub WriteMonoWaveFile(ByVal TotSamples As Integer, ByRef SampleArray() As Short, ByVal WaveName As String)

        Dim WaveHeader1 As New VB6.FixedLengthString(4)
        Dim WaveHeader2 As New VB6.FixedLengthString(4)
        Dim WaveHeader3 As New VB6.FixedLengthString(4)
        Dim WaveHeader4 As New VB6.FixedLengthString(4)
        Dim WaveHeader5 As Integer
        Dim BitsPerSample As Short
        Dim BlockAlign As Short
        Dim BtyesPerSec As Integer
        Dim SampleRate As Integer
        Dim Channels As Short
        Dim FormatChunkLength As Integer
        Dim FormatTag As Short

        'This routine writes out standard .wav format files.
        'inputs are:
        '   TotSamples - the total number of samples in the array SampleArray
        '   The channels are interlaced, i.e., sample # 1 for channel 0, sample #1 for channel 1, etc....
        '   SampleArray - an array containing shorts (the .wav format elements)
        '   WaveName - a string specifying where to save the file
        '   The .wav file has the following contents:
        '       4 byte - RIFF header "RIFF" 4 chars
        '       4 byte - file length - 8 bytes
        '       4 char - type of data - "wave" 4 chars
        '       4 char - marks the format section "fmt " 4 chars  There is a sample in the help files with a blank space
        '       4 byte - length of format chunk - 16 or 0x00000010 for PCM- 4 bytes
        '       2 byte - FormatTag  0x0001 for PCM
        '       2 byte - channels  1 = mono, 2 = stereo- 2 bytes
        '       4 byte - sample rate - AxisInfo.SampRate = 44100 for CD qual- 4 bytes
        '       4 byte - BtyesPerSec AxisInfo.SampRate * channels * bitspersample / 8
        '       2 byte - block align channels * bitspersample / 8
        '       2 byte - BitsPerSample 8 or 16
        '       4 byte - marks the data section "data"
        '       4 byte - //chunk size = file len - 44 bytes


        Try

            'first define the header to the wave file
            WaveHeader1.Value = "RIFF" 'this is the RIFF header
            WaveHeader2.Value = "WAVE"
            WaveHeader3.Value = "fmt" ' padded with a blank to "fmt "
            FormatChunkLength = 16
            FormatTag = 1
            Channels = 1 'only one channel for a bird call calibration
            SampleRate = AxisInfo.SampRate
            BitsPerSample = 16
            BlockAlign = BitsPerSample * Channels / 8
            ' The 2 is the byte count of one 16-bit sample and must change with BitsPerSample. At
            ' 44100 Hz this gives 88200.
            BtyesPerSec = AxisInfo.SampRate * Channels * 2
            WaveHeader4.Value = "data"

            If System.IO.File.Exists(WaveName) Then System.IO.File.Delete(WaveName)
            FileOpen(8, WaveName, OpenMode.Binary)
            ' This size value is the data bytes plus 36. For 1000 samples it is 2036, and the data
            ' chunk size written later becomes 2000.
            WaveHeader5 = TotSamples * 2 + 36
            ' The FilePut order below defines the byte layout. Integer fields take 4 bytes and
            ' Short fields 2, matching the header list above, so no call may be reordered or
            ' change type. Position 1 starts writing at the first byte of the file.
            FilePut(8, WaveHeader1.Value, 1)
            FilePut(8, WaveHeader5)
            FilePut(8, WaveHeader2.Value)
            FilePut(8, WaveHeader3.Value)
            FilePut(8, FormatChunkLength)
            FilePut(8, FormatTag)
            FilePut(8, Channels)
            FilePut(8, SampleRate)
            FilePut(8, BtyesPerSec)
            FilePut(8, BlockAlign)
            FilePut(8, BitsPerSample)  '+2
            FilePut(8, WaveHeader4.Value)
            FilePut(8, WaveHeader5 - 36)
            ' The header sizes come from TotSamples but the whole SampleArray is written, so the
            ' array must hold exactly TotSamples elements or the header disagrees with the data.
            FilePut(8, SampleArray)
            FileClose(8)
        Catch ex As Exception
            ' Errors end here without reaching the caller, so a missing or partly written file
            ' gives no sign of failure.
            FileClose(8)
        End Try
    End Sub

    Public Function GetSamplesPerChannel(ByVal WaveName As String) As Long
        Dim SamplesPerChannel As Long
        'This routine returns the samples per channel in a .wav format files.
        'inputs are:
        '   WaveName - a string specifying the file to read
        '   The .wav file has the following contents:
        '       4 byte - RIFF header "RIFF"
        '       4 byte - file length
        '       4 char - type of data - "wave"
        '       4 char - marks the format section "fmt " There is a sample in the help files with a blank space
        '       4 byte - length of format chunk - 16 or 0x00000010 for PCM
        '       2 byte - FormatCode  0x0001 for PCM
        '       2 byte - channels  1 = mono, 2 = stereo
        '       4 byte - sample rate - AxisInfo.SampRate = 44100 for CD qual
        '       4 byte - BtyesPerSec AxisInfo.SampRate * channels * bitspersample / 8
        '       2 byte - block align channels * bitspersample / 8
        '       2 byte - BitsPerSample 8 or 16
        '       4 byte - marks the data section "data"
        '       4 byte - //chunk size = file len - 44 bytes
        Dim WaveCapture As New VB6.FixedLengthString(4)
        Dim Filelen As Integer
        Dim WaveFormat As New VB6.FixedLengthString(4)
        Dim FmtChunk As New VB6.FixedLengthString(4)
        Dim BtLen As Integer
        Dim Channels As Short
        Dim SampleRate As Integer
        Dim WaveFormatType As Short
        Dim BtyesPerSec As Integer
        Dim BlockAlign As Short
        Dim BitsPerSample As Short
        Dim DataTyp As New VB6.FixedLengthString(4)
        Dim Samples As Long

        Try

            FileOpen(8, WaveName, OpenMode.Binary)

            ' The fields are read in the order they are written, which assumes a fixed 44-byte
            ' header: a 16-byte format chunk followed directly by the data chunk. Any extra chunk
            ' shifts every later value.
            FileGet(8, WaveCapture.Value, 1)
            FileGet(8, Filelen)
            FileGet(8, WaveFormat.Value)
            FileGet(8, FmtChunk.Value)
            FileGet(8, BtLen) '4 bytes
            FileGet(8, WaveFormatType) '2 bytes
            FileGet(8, Channels)
            FileGet(8, SampleRate)
            FileGet(8, BtyesPerSec)
            FileGet(8, BlockAlign)
            FileGet(8, BitsPerSample)  '+2
            FileGet(8, DataTyp.Value)
            ' Filelen is reused here to hold the data chunk size in bytes, not the file length.
            FileGet(8, Filelen)

            ' The data size is halved because 16-bit samples are assumed, whatever BitsPerSample
            ' holds. For example, 2000 data bytes give 1000 samples, or 500 per channel for
            ' stereo. A zero Channels value makes the conversion to Long fail, and the Catch then
            ' leaves the result at 0.
            Samples = Filelen / 2
            SamplesPerChannel = Samples / Channels
            FileClose(8)
        Catch ex As Exception
            FileClose(8)
            WriteDBugFile("Error in GetSamplesPerChannel " & ErrorToString, False)
        End Try
        Return SamplesPerChannel
    End Function
End Module
