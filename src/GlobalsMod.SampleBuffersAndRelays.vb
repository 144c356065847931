' Keeps one sample buffer per channel (0 to 23) filled from that channel's signal wave file, and
' provides helpers that map channel numbers onto relay boards of eight channels each.
' RedimSampBuffers sizes a buffer. GetSBuff calls LoadNextWaveChunkToCircBuffer to read the next
' chunk, then copies it to the caller. Each channel's read position in LongFileInfo wraps to the
' start of the file when it passes the end. The relay side (OpenAllRelays, USBConnectionsOK)
' repeats one pattern per board: check status, get a new handle and reset if the check fails. BID,
' BoxCh, NextCh, RelayNum and GetRelayState turn a channel number into a board, a box position and
' a relay.
Option Explicit On

Imports System.IO
Imports FTChipID

Partial Module GlobalsMod



    ''' <summary>
    ''' Resizes only the buffer whose number equals ch; any value outside 0 to 23 matches no branch
    ''' and changes nothing.
    ''' </summary>
    Public Sub RedimSampBuffers(ByVal ch As Object)
        Dim A As Long

        ' A is three write chunks, and the upper bound is twice that. For example, with
        ' SamplesPerWriteChunk = 1000, A = 3000 and each ReDim gives upper bound 6000. ReDim
        ' without Preserve drops the old contents.
        A = LongFileInfo.SamplesPerWriteChunk * 3

        If ch = 0 Then ReDim Ch0SampBuff(A * 2)
        If ch = 1 Then ReDim Ch1SampBuff(A * 2)
        If ch = 2 Then ReDim Ch2SampBuff(A * 2)
        If ch = 3 Then ReDim Ch3SampBuff(A * 2)
        If ch = 4 Then ReDim Ch4SampBuff(A * 2)
        If ch = 5 Then ReDim Ch5SampBuff(A * 2)
        If ch = 6 Then ReDim Ch6SampBuff(A * 2)
        If ch = 7 Then ReDim Ch7SampBuff(A * 2)
        If ch = 8 Then ReDim Ch8SampBuff(A * 2)
        If ch = 9 Then ReDim Ch9SampBuff(A * 2)
        If ch = 10 Then ReDim Ch10SampBuff(A * 2)
        If ch = 11 Then ReDim Ch11SampBuff(A * 2)
        If ch = 12 Then ReDim Ch12SampBuff(A * 2)
        If ch = 13 Then ReDim Ch13SampBuff(A * 2)
        If ch = 14 Then ReDim Ch14SampBuff(A * 2)
        If ch = 15 Then ReDim Ch15SampBuff(A * 2)
        If ch = 16 Then ReDim Ch16SampBuff(A * 2)
        If ch = 17 Then ReDim Ch17SampBuff(A * 2)
        If ch = 18 Then ReDim Ch18SampBuff(A * 2)
        If ch = 19 Then ReDim Ch19SampBuff(A * 2)
        If ch = 20 Then ReDim Ch20SampBuff(A * 2)
        If ch = 21 Then ReDim Ch21SampBuff(A * 2)
        If ch = 22 Then ReDim Ch22SampBuff(A * 2)
        If ch = 23 Then ReDim Ch23SampBuff(A * 2)
    End Sub

    ''' <summary>
    ''' Reads the next SamplesPerWriteChunk 16-bit samples of this channel's signal file into byte
    ''' offset 0 of its buffer. It starts at the channel's saved sample index and wraps to the first
    ''' sample after the end of the file. It then advances that index.
    ''' </summary>
    Sub LoadNextWaveChunkToCircBuffer(ByVal chn As Short)
        Dim A, B, E, WriteFileBufferChunk, C As Long
        Dim bytes() As Byte 'Used for read file
        Dim readFile As FileStream
        Dim readBin As BinaryReader

        If PT.ChStatus(chn) <> PTStatus.NotUsed Then B = GetSamplesPerChannel(DataStoreRoot & "\PTest Signals\" & PT.SignalName(PT.Block(chn)))
        If PT.ChStatus(chn + 1) <> PTStatus.NotUsed Then E = GetSamplesPerChannel(DataStoreRoot & "\PTest Signals\" & PT.SignalName(PT.Block(chn + 1)))
        ' C is the length of this channel's file in samples. It bounds the read and is the modulus
        ' for the next start index.
        C = GetSamplesPerChannel(DataStoreRoot & "\PTest Signals\" & PT.SignalName(PT.Block(chn)))
        Try

            ' Wrap case. For example, with C = 10000, chunk 4000 and start 8000, the sum 12000
            ' passes the end. So A = 2000 samples come from the tail and WriteFileBufferChunk =
            ' 2000 come from the file start.
            If LongFileInfo.SampNumbToStartWithForNextWaveChunk(chn) + LongFileInfo.SamplesPerWriteChunk > C Then
                A = C - LongFileInfo.SampNumbToStartWithForNextWaveChunk(chn)
                WriteFileBufferChunk = LongFileInfo.SamplesPerWriteChunk - A

            Else
                A = LongFileInfo.SamplesPerWriteChunk
            End If

            ' Opens the file fresh on every call. The Finally block closes it on every path.
            readFile = New FileStream(DataStoreRoot & "\PTest Signals\" & PT.SignalName(PT.Block(chn)), FileMode.Open, FileAccess.Read)
            readBin = New BinaryReader(readFile)
            ReDim bytes(LongFileInfo.SamplesPerWriteChunk * 4)

            ' skip wave file header (44 bytes)
            readBin.BaseStream.Seek((LongFileInfo.SampNumbToStartWithForNextWaveChunk(chn) * 2) + 44, SeekOrigin.Begin)

            ' File position is 44 + start*2 because each sample is two bytes. With start 8000, the
            ' read begins at byte 16044 and takes A*2 = 4000 bytes.
            bytes = readBin.ReadBytes(A * 2)

            ' Only the channel selected by chn receives the bytes. In the example, bytes 0 to 3999
            ' of the buffer are filled.
            If chn = 0 Then Buffer.BlockCopy(bytes, 0, Ch0SampBuff, 0, A * 2)
            If chn = 1 Then Buffer.BlockCopy(bytes, 0, Ch1SampBuff, 0, A * 2)
            If chn = 2 Then Buffer.BlockCopy(bytes, 0, Ch2SampBuff, 0, A * 2)
            If chn = 3 Then Buffer.BlockCopy(bytes, 0, Ch3SampBuff, 0, A * 2)
            If chn = 4 Then Buffer.BlockCopy(bytes, 0, Ch4SampBuff, 0, A * 2)
            If chn = 5 Then Buffer.BlockCopy(bytes, 0, Ch5SampBuff, 0, A * 2)
            If chn = 6 Then Buffer.BlockCopy(bytes, 0, Ch6SampBuff, 0, A * 2)
            If chn = 7 Then Buffer.BlockCopy(bytes, 0, Ch7SampBuff, 0, A * 2)
            If chn = 8 Then Buffer.BlockCopy(bytes, 0, Ch8SampBuff, 0, A * 2)
            If chn = 9 Then Buffer.BlockCopy(bytes, 0, Ch9SampBuff, 0, A * 2)
            If chn = 10 Then Buffer.BlockCopy(bytes, 0, Ch10SampBuff, 0, A * 2)
            If chn = 11 Then Buffer.BlockCopy(bytes, 0, Ch11SampBuff, 0, A * 2)
            If chn = 12 Then Buffer.BlockCopy(bytes, 0, Ch12SampBuff, 0, A * 2)
            If chn = 13 Then Buffer.BlockCopy(bytes, 0, Ch13SampBuff, 0, A * 2)
            If chn = 14 Then Buffer.BlockCopy(bytes, 0, Ch14SampBuff, 0, A * 2)
            If chn = 15 Then Buffer.BlockCopy(bytes, 0, Ch15SampBuff, 0, A * 2)
            If chn = 16 Then Buffer.BlockCopy(bytes, 0, Ch16SampBuff, 0, A * 2)
            If chn = 17 Then Buffer.BlockCopy(bytes, 0, Ch17SampBuff, 0, A * 2)
            If chn = 18 Then Buffer.BlockCopy(bytes, 0, Ch18SampBuff, 0, A * 2)
            If chn = 19 Then Buffer.BlockCopy(bytes, 0, Ch19SampBuff, 0, A * 2)
            If chn = 20 Then Buffer.BlockCopy(bytes, 0, Ch20SampBuff, 0, A * 2)
            If chn = 21 Then Buffer.BlockCopy(bytes, 0, Ch21SampBuff, 0, A * 2)
            If chn = 22 Then Buffer.BlockCopy(bytes, 0, Ch22SampBuff, 0, A * 2)
            If chn = 23 Then Buffer.BlockCopy(bytes, 0, Ch23SampBuff, 0, A * 2)


            If A <> LongFileInfo.SamplesPerWriteChunk Then
                ''Handles it if the requested length goes past the end of the file and then loops around to the beginning.
                readBin.BaseStream.Seek(44, SeekOrigin.Begin)

                bytes = readBin.ReadBytes(WriteFileBufferChunk * 2)


                ' The wrapped part lands directly after the tail part, at byte offset A*2. In the
                ' example that is offset 4000, so the buffer holds one continuous chunk of 4000
                ' samples.
                If chn = 0 Then Buffer.BlockCopy(bytes, 0, Ch0SampBuff, A * 2, WriteFileBufferChunk * 2)
                If chn = 1 Then Buffer.BlockCopy(bytes, 0, Ch1SampBuff, A * 2, WriteFileBufferChunk * 2)
                If chn = 2 Then Buffer.BlockCopy(bytes, 0, Ch2SampBuff, A * 2, WriteFileBufferChunk * 2)
                If chn = 3 Then Buffer.BlockCopy(bytes, 0, Ch3SampBuff, A * 2, WriteFileBufferChunk * 2)
                If chn = 4 Then Buffer.BlockCopy(bytes, 0, Ch4SampBuff, A * 2, WriteFileBufferChunk * 2)
                If chn = 5 Then Buffer.BlockCopy(bytes, 0, Ch5SampBuff, A * 2, WriteFileBufferChunk * 2)
                If chn = 6 Then Buffer.BlockCopy(bytes, 0, Ch6SampBuff, A * 2, WriteFileBufferChunk * 2)
                If chn = 7 Then Buffer.BlockCopy(bytes, 0, Ch7SampBuff, A * 2, WriteFileBufferChunk * 2)
                If chn = 8 Then Buffer.BlockCopy(bytes, 0, Ch8SampBuff, A * 2, WriteFileBufferChunk * 2)
                If chn = 9 Then Buffer.BlockCopy(bytes, 0, Ch9SampBuff, A * 2, WriteFileBufferChunk * 2)
                If chn = 10 Then Buffer.BlockCopy(bytes, 0, Ch10SampBuff, A * 2, WriteFileBufferChunk * 2)
                If chn = 11 Then Buffer.BlockCopy(bytes, 0, Ch11SampBuff, A * 2, WriteFileBufferChunk * 2)
                If chn = 12 Then Buffer.BlockCopy(bytes, 0, Ch12SampBuff, A * 2, WriteFileBufferChunk * 2)
                If chn = 13 Then Buffer.BlockCopy(bytes, 0, Ch13SampBuff, A * 2, WriteFileBufferChunk * 2)
                If chn = 14 Then Buffer.BlockCopy(bytes, 0, Ch14SampBuff, A * 2, WriteFileBufferChunk * 2)
                If chn = 15 Then Buffer.BlockCopy(bytes, 0, Ch15SampBuff, A * 2, WriteFileBufferChunk * 2)
                If chn = 16 Then Buffer.BlockCopy(bytes, 0, Ch16SampBuff, A * 2, WriteFileBufferChunk * 2)
                If chn = 17 Then Buffer.BlockCopy(bytes, 0, Ch17SampBuff, A * 2, WriteFileBufferChunk * 2)
                If chn = 18 Then Buffer.BlockCopy(bytes, 0, Ch18SampBuff, A * 2, WriteFileBufferChunk * 2)
                If chn = 19 Then Buffer.BlockCopy(bytes, 0, Ch19SampBuff, A * 2, WriteFileBufferChunk * 2)
                If chn = 20 Then Buffer.BlockCopy(bytes, 0, Ch20SampBuff, A * 2, WriteFileBufferChunk * 2)
                If chn = 21 Then Buffer.BlockCopy(bytes, 0, Ch21SampBuff, A * 2, WriteFileBufferChunk * 2)
                If chn = 22 Then Buffer.BlockCopy(bytes, 0, Ch22SampBuff, A * 2, WriteFileBufferChunk * 2)
                If chn = 23 Then Buffer.BlockCopy(bytes, 0, Ch23SampBuff, A * 2, WriteFileBufferChunk * 2)
            End If

            ' These Close calls run on the normal path. If an exception skips them, the Finally
            ' block does the closing instead.
            readBin.Close()
            readFile.Close()

            ' Moves the start forward by a full chunk modulo C, whether or not the read wrapped.
            ' In the example, 12000 Mod 10000 gives the next start 2000. If C is 0, Mod raises,
            ' the Catch reports it, and the index stays as it was.
            LongFileInfo.SampNumbToStartWithForNextWaveChunk(chn) = (LongFileInfo.SampNumbToStartWithForNextWaveChunk(chn) + LongFileInfo.SamplesPerWriteChunk) Mod C

            ' Only when the channel's TimerPointNum is 0 does the channel's buffer get written out
            ' as InitBuf<chn>.wav. The inline array of all 24 buffers is indexed by chn to pick
            ' which one.
            If PT.TimerPointNum(chn) = 0 Then
                WriteWaveFile(LongFileInfo.SamplesPerWriteChunk * 3, 2, New Object() {Ch0SampBuff, Ch1SampBuff, Ch2SampBuff, Ch3SampBuff, Ch4SampBuff, Ch5SampBuff, Ch6SampBuff, Ch7SampBuff, Ch8SampBuff, Ch9SampBuff, Ch10SampBuff, Ch11SampBuff, Ch12SampBuff, Ch13SampBuff, Ch14SampBuff, Ch15SampBuff, Ch16SampBuff, Ch17SampBuff, Ch18SampBuff, Ch19SampBuff, Ch20SampBuff, Ch21SampBuff, Ch22SampBuff, Ch23SampBuff}(chn), DataStoreRoot & "\PTest Signals\InitBuf" & chn.ToString & ".wav")
            End If

        Catch
            ' Any error in reading, copying or writing is only printed to the debug output. The
            ' caller gets no sign of it and the buffer may be partly filled.
            Debug.Print(ErrorToString())

        Finally
            ' Also closes on the exception path. The Nothing checks cover a failure before the
            ' stream or reader was created.
            If readBin IsNot Nothing Then readBin.Close()
            If readFile IsNot Nothing Then readFile.Close()
        End Try



    End Sub

    ''' <summary>
    ''' The caller must pass an array with at least SamplesPerWriteChunk elements. Array.Copy here
    ''' is outside any Try, so a shorter array raises to the caller.
    ''' </summary>
    Sub GetSBuff(ByVal Chn As Short, ByRef SampArray() As Short)
        'Warning; this works on the principle that it will be called sequentially.  
        'Each call gets the next block of WriteFileBufferChunckSize "samples".
        'get control signal samples along with parm record
        'use get directly and read into parm record rather than use read record commands

        Dim A As Boolean
        ' Loading must come first so that the copy below returns the newly read chunk and not the
        ' previous one.
        LoadNextWaveChunkToCircBuffer(Chn)

        ' Copies the first SamplesPerWriteChunk elements of the channel's buffer, which is where
        ' LoadNextWaveChunkToCircBuffer always writes.
        A = Chn = 0 : If A Then Array.Copy(Ch0SampBuff, SampArray, LongFileInfo.SamplesPerWriteChunk)
        A = Chn = 1 : If A Then Array.Copy(Ch1SampBuff, SampArray, LongFileInfo.SamplesPerWriteChunk)
        A = Chn = 2 : If A Then Array.Copy(Ch2SampBuff, SampArray, LongFileInfo.SamplesPerWriteChunk)
        A = Chn = 3 : If A Then Array.Copy(Ch3SampBuff, SampArray, LongFileInfo.SamplesPerWriteChunk)
        A = Chn = 4 : If A Then Array.Copy(Ch4SampBuff, SampArray, LongFileInfo.SamplesPerWriteChunk)
        A = Chn = 5 : If A Then Array.Copy(Ch5SampBuff, SampArray, LongFileInfo.SamplesPerWriteChunk)
        A = Chn = 6 : If A Then Array.Copy(Ch6SampBuff, SampArray, LongFileInfo.SamplesPerWriteChunk)
        A = Chn = 7 : If A Then Array.Copy(Ch7SampBuff, SampArray, LongFileInfo.SamplesPerWriteChunk)
        A = Chn = 8 : If A Then Array.Copy(Ch8SampBuff, SampArray, LongFileInfo.SamplesPerWriteChunk)
        A = Chn = 9 : If A Then Array.Copy(Ch9SampBuff, SampArray, LongFileInfo.SamplesPerWriteChunk)
        A = Chn = 10 : If A Then Array.Copy(Ch10SampBuff, SampArray, LongFileInfo.SamplesPerWriteChunk)
        A = Chn = 11 : If A Then Array.Copy(Ch11SampBuff, SampArray, LongFileInfo.SamplesPerWriteChunk)
        A = Chn = 12 : If A Then Array.Copy(Ch12SampBuff, SampArray, LongFileInfo.SamplesPerWriteChunk)
        A = Chn = 13 : If A Then Array.Copy(Ch13SampBuff, SampArray, LongFileInfo.SamplesPerWriteChunk)
        A = Chn = 14 : If A Then Array.Copy(Ch14SampBuff, SampArray, LongFileInfo.SamplesPerWriteChunk)
        A = Chn = 15 : If A Then Array.Copy(Ch15SampBuff, SampArray, LongFileInfo.SamplesPerWriteChunk)
        A = Chn = 16 : If A Then Array.Copy(Ch16SampBuff, SampArray, LongFileInfo.SamplesPerWriteChunk)
        A = Chn = 17 : If A Then Array.Copy(Ch17SampBuff, SampArray, LongFileInfo.SamplesPerWriteChunk)
        A = Chn = 18 : If A Then Array.Copy(Ch18SampBuff, SampArray, LongFileInfo.SamplesPerWriteChunk)
        A = Chn = 19 : If A Then Array.Copy(Ch19SampBuff, SampArray, LongFileInfo.SamplesPerWriteChunk)
        A = Chn = 20 : If A Then Array.Copy(Ch20SampBuff, SampArray, LongFileInfo.SamplesPerWriteChunk)
        A = Chn = 21 : If A Then Array.Copy(Ch21SampBuff, SampArray, LongFileInfo.SamplesPerWriteChunk)
        A = Chn = 22 : If A Then Array.Copy(Ch22SampBuff, SampArray, LongFileInfo.SamplesPerWriteChunk)
        A = Chn = 23 : If A Then Array.Copy(Ch23SampBuff, SampArray, LongFileInfo.SamplesPerWriteChunk)

        ' Cycles WB for the channel through 0, 1, 2 and back to 0 on each call. For example, a
        ' value of 2 becomes 0.
        LongFileInfo.WB(Chn) = CShort((LongFileInfo.WB(Chn) + 1) Mod 3)
    End Sub

    ''' <summary>
    ''' Returns the chip number of device DeviceNum as text. It returns "0" when the device index is
    ''' past the number of devices found, or when a ChipIDException occurs before the number is
    ''' read.
    ''' </summary>
    Public Function GetChipID(ByVal DeviceNum As Short) As String
        ' Fixed 50-character strings are passed with length 50 so the library calls have room to
        ' write into them.
        Dim Description As String = Space(50)
        Dim SerialNo As String = Space(50)
        Dim LocationID As Integer
        Dim ChipNum As Integer
        Dim CntNumDevices As Integer
        Dim I As Integer
        Dim item As ListViewItem
        GetChipID = "Device Not Found"
        Try
            ' Overwrites the "Device Not Found" value at once, so the caller never sees that text
            ' from this path.
            GetChipID = CStr(0)
            ChipID.GetNumDevices(CntNumDevices)

            ' Device indexes are zero-based. With 2 devices, DeviceNum 2 or more exits here and
            ' returns "0".
            If (CntNumDevices - 1) < DeviceNum Then Exit Function
            I = DeviceNum
            ChipID.GetDeviceSerialNumber(I, SerialNo, 50)
            ChipID.GetDeviceDescription(I, Description, 50)
            ChipID.GetDeviceLocationID(I, LocationID)
            ChipID.GetDeviceChipID(I, ChipNum)
            ' The serial number, description and location are only gathered for the debug line.
            ' The chip number alone is returned.
            GetChipID = ChipNum.ToString
            Debug.Print(DeviceNum.ToString & " " & Description & " " & LocationID.ToString & " " & ChipNum.ToString)

        Catch ex As ChipIDException
            ' Shows the exception text in a message box. The return value stays "0" or the chip
            ' number, whichever was set last.
            MsgBox(ex.ToString)

        End Try
    End Function

    ''' <summary>
    ''' Despite its name, this returns True as soon as one channel in block BlockNum has a status
    ''' other than BlockPause, InProgress, DutyOff and PauseAll. It returns False when every channel
    ''' of the block has one of those four statuses, or when no channel belongs to the block.
    ''' </summary>
    Public Function NoChannelsActive(ByVal BlockNum As Short) As Boolean

        Dim I As Short
        NoChannelsActive = False
        For I = 0 To maxchannels - 1

            If PT.Block(I) = BlockNum Then
                If (PT.ChStatus(I) <> PTStatus.BlockPause) And _
                        (PT.ChStatus(I) <> PTStatus.InProgress) And _
                        (PT.ChStatus(I) <> PTStatus.DutyOff) And _
                        (PT.ChStatus(I) <> PTStatus.PauseAll) Then
                    NoChannelsActive = True
                    Exit For
                End If
            End If

        Next
    End Function

    ''' <summary>
    ''' Scans PilotTonePtNum for every channel. The result starts at 0, so the function returns 0
    ''' when all values are 0 or negative.
    ''' </summary>
    Public Function MaxPilotToneImpPtNumAllChannels() As Long
        Dim i As Short
        For i = 0 To maxchannels - 1
            If PT2.PilotTonePtNum(i) > MaxPilotToneImpPtNumAllChannels Then MaxPilotToneImpPtNumAllChannels = PT2.PilotTonePtNum(i)
        Next
    End Function

    ''' <summary>
    ''' Drives every output high on each board in use, which opens all relays, then clears
    ''' RelayState and pauses.
    ''' </summary>
    Sub OpenAllRelays()
        Dim I As Short

        Dim BytesInRxQ As Integer
        Dim BytesInTxQ As Integer
        Dim EventStatus As Integer


        ' Any of these flags exits before any board is touched. That also skips the RelayState
        ' reset and the pause.
        If PTDBug = True Then Exit Sub
        If CMonOnly = True Then Exit Sub   '04-18308 for use when tesing with PC alone 
        If NoUSB = True Then Exit Sub

        'Set outputs high (low means relay closed)
        I = 255
        ' A nonzero FT_GetStatus result is taken as a lost connection. The code gets a new handle
        ' for the board and resets it, and logs an error only if the reset also fails.
        If D2XX_Unit_NET.FT_GetStatus(Top16Handle(BID(0)), BytesInRxQ, BytesInTxQ, EventStatus) <> 0 Then
            Top16Handle(0) = top16VB2005.GetTop16Handle(BoardID(0))
            If D2XX_Unit_NET.FT_ResetDevice(Top16Handle(BID(0))) <> 0 Then LogError("USB Bus error unit 1 on open relay", True, 0, 0)
        End If
        ' I = 255 sets all eight outputs high. Per the note above, a high output means the relay
        ' is open.
        top16VB2005.setOutputs(BID(0), CByte(I), 0)

        ' Board 1 serves channels 8 to 15 and board 2 serves channels 16 to 23. Each is handled
        ' only when maxchannels reaches its range.
        If maxchannels > 8 Then
            If D2XX_Unit_NET.FT_GetStatus(Top16Handle(BID(8)), BytesInRxQ, BytesInTxQ, EventStatus) <> 0 Then
                Top16Handle(1) = top16VB2005.GetTop16Handle(BoardID(1))
                If D2XX_Unit_NET.FT_ResetDevice(Top16Handle(BID(8))) <> 0 Then LogError("USB Bus error unit 2 on open relay", True, 0, 0)
            End If
            top16VB2005.setOutputs(BID(8), CByte(I), 0)
        End If
        If maxchannels > 16 Then
            If D2XX_Unit_NET.FT_GetStatus(Top16Handle(BID(16)), BytesInRxQ, BytesInTxQ, EventStatus) <> 0 Then
                Top16Handle(2) = top16VB2005.GetTop16Handle(BoardID(2))
                If D2XX_Unit_NET.FT_ResetDevice(Top16Handle(BID(16))) <> 0 Then LogError("USB Bus error unit 3 on open relay", True, 0, 0)
            End If
            top16VB2005.setOutputs(BID(16), CByte(I), 0)
        End If


        ' Clears one RelayState entry per channel pair. With maxchannels = 24 the loop runs from 0
        ' to 11.
        For I = 0 To CShort(maxchannels / 2 - 1)
            RelayState(I) = 0
        Next

        ' Every path that writes outputs ends with this PauseTimer(0.2). The early exits above
        ' skip it.
        PauseTimer(0.2)

    End Sub

    ''' <summary>
    ''' Runs the same status check and reset as OpenAllRelays without writing any outputs. It
    ''' returns False if any board's reset fails.
    ''' </summary>
    Public Function USBConnectionsOK(ByRef FailUnit As String) As Boolean

        USBConnectionsOK = True
        Dim BytesInRxQ As Integer
        Dim BytesInTxQ As Integer
        Dim EventStatus As Integer

        ' When monitoring only, it reports success without checking any board. PTDBug and NoUSB
        ' are not checked here.
        If CMonOnly = True Then Exit Function
        If D2XX_Unit_NET.FT_GetStatus(Top16Handle(BID(0)), BytesInRxQ, BytesInTxQ, EventStatus) <> 0 Then
            Top16Handle(0) = top16VB2005.GetTop16Handle(BoardID(0))
            If D2XX_Unit_NET.FT_ResetDevice(Top16Handle(BID(0))) <> 0 Then
                USBConnectionsOK = False
                ' FailUnit is set per failing board, so a later failure replaces an earlier one.
                ' If units 1 and 3 both fail, FailUnit ends as "3".
                FailUnit = "1"
            End If
        End If

        If maxchannels > 8 Then
            If D2XX_Unit_NET.FT_GetStatus(Top16Handle(BID(8)), BytesInRxQ, BytesInTxQ, EventStatus) <> 0 Then
                Top16Handle(1) = top16VB2005.GetTop16Handle(BoardID(1))
                If D2XX_Unit_NET.FT_ResetDevice(Top16Handle(BID(8))) <> 0 Then
                    USBConnectionsOK = False
                    FailUnit = "2"
                End If
            End If
        End If
        If maxchannels > 16 Then
            If D2XX_Unit_NET.FT_GetStatus(Top16Handle(BID(16)), BytesInRxQ, BytesInTxQ, EventStatus) <> 0 Then
                Top16Handle(2) = top16VB2005.GetTop16Handle(BoardID(2))
                If D2XX_Unit_NET.FT_ResetDevice(Top16Handle(BID(16))) <> 0 Then
                    USBConnectionsOK = False
                    FailUnit = "3"
                End If
            End If
        End If
    End Function



    ''' <summary>
    ''' Integer board index for a channel. Channels 0 to 7 give 0, 8 to 15 give 1 and 16 to 23 give
    ''' 2; for example, chn 13 gives 1.
    ''' </summary>
    Public Function BID(ByVal chn) As Short 'Board ID
        BID = CShort(Math.Floor(chn / 8))
    End Function

    ''' <summary>
    ''' Returns the partner channel four places away within the same board. It falls back to chn
    ''' itself when the partner is not InProgress.
    ''' </summary>
    Public Function NextCh(ByVal chn) As Short
        Dim A
        A = 4
        ' The sign alternates every four channels. For chn 2: BoxCh 2, Floor(0.5) = 0, so 2 + 4 +
        ' 0 = 6. For chn 13: BoxCh 5, Floor(3.25) = 3, so 5 - 4 + 8 = 9.
        NextCh = BoxCh(chn) + A * ((-1) ^ Math.Floor(chn / 4)) + BID(chn) * 8
        ' The partner's status is looked up by the computed index. Only an InProgress partner is
        ' returned.
        If PT.ChStatus(NextCh) <> PTStatus.InProgress Then NextCh = CShort(chn)

    End Function
    ''' <summary>
    ''' Gives 0 to 3. A channel and its NextCh partner share this value; for example, box channels 1
    ''' and 5 both give 1.
    ''' </summary>
    Public Function RelayNum(ByVal chn) As Short
        Return CShort(BoxCh(chn) Mod 4)
    End Function
    ''' <summary>
    ''' Gives 0 for box channels 0 to 3 and 1 for box channels 4 to 7. This is the only value that
    ''' tells the two partners of a pair apart.
    ''' </summary>
    Public Function GetRelayState(ByVal chn) As Short
        Return CShort(Math.Floor(BoxCh(chn) / 4))
    End Function
    ''' <summary>
    ''' Position of the channel within its board, 0 to 7. For example, chn 13 gives 5.
    ''' </summary>
    Public Function BoxCh(ByVal chn) As Short
        Return CShort(chn Mod 8)     'Channels are the channels with the top16 box.
    End Function

End Module
