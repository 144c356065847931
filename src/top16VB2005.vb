''' <summary>
''' Wraps a native board library that drives USB analog and digital boards. Each channel maps to a
''' board handle through BID and Top16Handle, and chn Mod 8 picks the input or output bit on that
''' board. ReadSensorVal averages four readings per call. For thermistor channels it scales each
''' reading by a calibration value and subtracts 273. For other sensor types it first turns on the
''' channel's output bit through setOutputs, waits, reads, and then clears the bit. Before every
''' write, setOutputs checks the device count and the stored handles; if either check fails, it
''' cycles, closes and reopens the boards, and sets NoUSB when too few devices remain.
''' </summary>
Module top16VB2005
    Private Declare Function ListTop16Boards Lib "top16.dll" (ByRef byteArray As Byte) As Long
    Private Declare Function SetOut Lib "top16.dll" Alias "SetOutputs" (ByVal handle As Integer, ByVal mask As Byte, ByVal SetUnSet As Byte) As Long
    Public Declare Function OpenBoard Lib "top16.dll" (ByVal boardName As String) As Integer
    Public Declare Function CloseBoard Lib "top16.dll" (ByVal handle As Integer) As Long
    Private Declare Function readAnalogInput Lib "top16.dll" (ByVal Handle As Integer, ByVal input As Short, ByVal gain As Byte) As Integer


    Public Function ReadSensorVal(ByVal chn As Short) As Single
        ' Returns 0 without reading when NoUSB is set. With PTDBug on, it returns fixed
        ' per-channel values instead, and a thermistor channel above 5 gets 0.
        If NoUSB Then Exit Function
        Dim readVal As Short
        Dim avgCount As Short
        Dim tempv As Single
        Dim OutByte As Short
        If PTDBug = True Then
            If PT.SensorType(chn) = 0 Then 'if thermistor use fixed vals, we do this to avoid reading a bad CIOV sensor
                If chn = 0 Then
                    ReadSensorVal = 120.1
                ElseIf chn = 1 Then
                    ReadSensorVal = 35.4
                ElseIf chn = 2 Then
                    ReadSensorVal = 29.2
                ElseIf chn = 3 Then
                    ReadSensorVal = 27.1
                ElseIf chn = 4 Then
                    ReadSensorVal = 50.5
                ElseIf chn = 5 Then
                    ReadSensorVal = 85.7
                End If
            Else
                If chn = 6 Then
                    ReadSensorVal = 55
                Else
                    ReadSensorVal = 85
                End If
            End If
            Exit Function
        End If
        ' Each of the four passes adds reading × SensorCalVal − 273, and the sum is then averaged
        ' and rounded to two decimals. For example, a raw 1000 with cal 0.3 gives 27 per pass, so
        ' the result is 27.00.
        tempv = 0
        If PT.SensorType(chn) = 0 Then 'thermistor
            avgCount = 0

            Do
                Dim ChanVal As Single
                ' Inputs are 1-based per board, so channel 9 reads input 2. This gain, &H58,
                ' differs from the &H5A used for the other sensor type.
                ChanVal = readAnalogInput(Top16Handle(BID(chn)), chn Mod 8 + 1, &H58)

                tempv += ChanVal * PT.SensorCalVal(chn) - 273
                Debug.Print(chn & " " & Top16Handle(BID(chn)) & " " & ChanVal & " " & PT.SensorCalVal(chn))

                avgCount = avgCount + 1
            Loop Until avgCount >= 4
            tempv = Math.Round(tempv / avgCount, 2)
        Else
            ' This is the channel's bit in its board's output byte; channel 10 gives 2^2 = 4. The
            ' four reads happen only while that output is on, and it is cleared afterwards.
            OutByte = (2 ^ (chn Mod 8))
            setOutputs(BID(chn), OutByte, 1)
            PauseTimer(0.02) 'reduce 2/2/10
            avgCount = 0
            Do
                '20090318 changed gain from &H58 to &H5A
                readVal = 1.25 * readAnalogInput(Top16Handle(BID(chn)), chn Mod 8 + 1, &H5A)
                ' readVal is a Short, so 1.25 × raw was rounded to a whole number. For example,
                ' readVal 812 with cal values 200 and 500 gives (1 − 0.2) / 0.5 = 1.6.
                tempv += ((readVal / 812) - PT.SensorCalVal(chn) / 1000) / (PT.SensorCalVal2(chn) / 1000)

                avgCount = avgCount + 1
            Loop Until avgCount >= 4
            tempv = Math.Round(tempv / avgCount, 2)
            setOutputs(BID(chn), OutByte, 0)
        End If
        ReadSensorVal = tempv
        ' Lets pending UI messages run after the hardware reads.
        My.Application.DoEvents()
    End Function


    'Called by ResetUSB, command issued from CIOV to attempt a USB bus reset when a call to a Top16 board fails
    Public Function ResetFT(ByVal ActiveChannels) As Boolean
        Dim I As Short
        Dim Wait As Boolean
        Dim stat As Short
        Dim name As String
        ' The result stays True unless a cycle call returns a nonzero status. The second and third
        ' ports are cycled only when maxchannels exceeds 8 or 16.
        ResetFT = True
        stat = FT_CyclePort(FTHandle0)
        If stat <> 0 Then ResetFT = False
        If maxchannels > 8 Then
            stat = FT_CyclePort(FTHandle1)
            If stat <> 0 Then ResetFT = False
        End If
        If maxchannels > 16 Then
            stat = FT_CyclePort(FTHandle2)
            If stat <> 0 Then ResetFT = False
        End If
    End Function


    'Depricated, not used, 10/26/09
    Public Function GetTop16Handle(ByVal BoardName As String) As Integer
        GetTop16Handle = OpenBoard(BoardName)
    End Function

    'handle for correct top16 number is now stored in Top16Handle


    Public Function ReadInputForCal(ByVal chn As Short, ByVal boardname As String) As Single
        Dim tempv As Single
        ' Returns the raw single reading at the thermistor gain, with no calibration or averaging.
        tempv = readAnalogInput(Top16Handle(BID(chn)), chn Mod 8 + 1, &H58)
        Debug.Print("CalInp " & chn & " " & Top16Handle(BID(chn)) & " " & tempv)
        My.Application.DoEvents()
        ReadInputForCal = tempv
    End Function


    Public Function setOutputs(ByVal BID As Short, ByVal mask As Byte, ByVal SetUnSet As Byte) As Long
        ' Returns 0 without touching hardware when CMonOnly or NoUSB is set.
        If CMonOnly Or NoUSB Then Exit Function
        Dim DevCount As Integer
        Dim Wait As Boolean
        Dim ret As Long
        Dim Handle As Integer
        Dim AllHandles As Long
        Dim Top16BoardNameCount As Long
        Dim OpenFailed As Boolean
        Dim Loops As Integer
        Dim Status As Long
        Dim TBID As Short
        Dim Name As String
        Dim count As Integer

        OpenFailed = False
        ' There is one board per 8 channels, so maxchannels 16 checks handles 0 and 1.
        Loops = maxchannels / 8
        Name = vbNullChar
        D2XX_Unit_NET.FT_Status = D2XX_Unit_NET.FT_GetNumberOfDevices(DevCount, Name, System.Int32.MinValue)
        Top16BoardNameCount = getTop16BoardNames(Top16BoardNames)
        For I As Integer = 0 To Loops - 1
            AllHandles += Top16Handle(I)
            If Top16Handle(I) <= 0 Then OpenFailed = True
        Next

        ' Recovery runs on any of these: a driver status error, fewer devices than boards, handles
        ' summing to zero, or any handle ≤ 0.
        If D2XX_Unit_NET.FT_Status <> 0 Or DevCount < Loops Or AllHandles = 0 Or OpenFailed = True Then
            PauseTimer(5)
            WriteDutyCycleFailDebug("USB Error in setOutputs DevCount = " & DevCount.ToString & " Attempting port re-cycle", False, 99)

            ' Every stored handle is cycled, closed and zeroed before reopening, so stale handles
            ' are not kept.
            For I As Integer = 0 To Loops - 1
                FT_Status = FT_CyclePort(Top16Handle(I))
                FT_Status = FT_Close(Top16Handle(I))
                Top16Handle(I) = 0
            Next
            Name = vbNullChar
            D2XX_Unit_NET.FT_Status = D2XX_Unit_NET.FT_GetNumberOfDevices(DevCount, Name, System.Int32.MinValue)
            If DevCount < Loops Then
                WriteDutyCycleFailDebug("USB Error in setOutputs DevCount = " & DevCount.ToString & " Failed to reset port", False, 99)

                ' Once NoUSB is set, this function and ReadSensorVal return early on later calls,
                ' and the current write is skipped.
                NoUSB = True
                Exit Function
            End If
            Top16BoardNameCount = getTop16BoardNames(Top16BoardNames)
            ' Boards reopen in driver enumeration order using the first 16 characters of each
            ' device string, so Top16Handle(n) may map to a different board than before.
            For count = 0 To Loops - 1
                Name = Space(16)
                FT_Status = FT_GetDeviceString(count, Name, &H40000001)
                FT_Serial_Number = Left(Name, 16)
                Top16Handle(count) = OpenBoard(FT_Serial_Number)
            Next
        End If
        ' The write status is discarded and the function returns 0.
        Status = SetOut(Top16Handle(BID), mask, SetUnSet)
        setOutputs = 0
    End Function


    Public Function getTop16BoardNames(ByVal Top16BoardNames() As String) As Long
        getTop16BoardNames = 0
        Dim NameBytes(20, 19) As Byte   'store bytes to hold the serial number strings
        Dim I As Long
        Dim J As Long
        Dim Count As Long
        Dim stat As Long
        Dim name As String
        Dim CharTest(20) As Byte
        stat = ListTop16Boards(NameBytes(0, 0))

        For I = 0 To 19
            CharTest(0) = NameBytes(I, 0)
            CharTest(1) = NameBytes(I, 1)
            CharTest(2) = NameBytes(I, 2)
            CharTest(3) = NameBytes(I, 3)
            CharTest(4) = NameBytes(I, 4)
            CharTest(5) = NameBytes(I, 5)
            CharTest(6) = NameBytes(I, 6)
            CharTest(7) = NameBytes(I, 7)
            CharTest(8) = NameBytes(I, 8)
            CharTest(9) = NameBytes(I, 9)
            CharTest(10) = NameBytes(I, 10)
            CharTest(11) = NameBytes(I, 11)
            CharTest(12) = NameBytes(I, 12)
            CharTest(13) = NameBytes(I, 13)
            CharTest(14) = NameBytes(I, 14)
            CharTest(15) = NameBytes(I, 15)
            CharTest(16) = NameBytes(I, 16)
            CharTest(17) = NameBytes(I, 17)
            CharTest(18) = NameBytes(I, 18)
            CharTest(19) = NameBytes(I, 19)
            ' Only indices below Length − 1 are written, so a 5-element array receives rows 0 to
            ' 3. Elements written here are visible to the caller. A row counts only if its first
            ' character is a letter or digit.
            If I < (Top16BoardNames.Length - 1) Then
                Top16BoardNames(I) = System.Text.Encoding.ASCII.GetString(CharTest)

                If System.Char.IsLetterOrDigit(Top16BoardNames(I).Chars(0)) Then
                    getTop16BoardNames = getTop16BoardNames + 1
                End If
            End If
        Next I

    End Function

End Module
