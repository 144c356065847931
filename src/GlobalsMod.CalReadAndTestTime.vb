' Loads per-channel calibration values and audio device names from a binary setup file, and
' replaces that file with its backup when the two differ. It also provides elapsed test time,
' per-channel sensor storage and the block selector lists. ReadPTCalValsAndDevices fills the
' module arrays and the Play_Rec device name tables that other code reads. CurrentTestTimeInMins
' builds on MinutesSinceStart: when a channel has no timer points or no start time, it stamps the
' start and clears the block's log; otherwise it subtracts the stored start and the pause total.
' GetSensorValue and SetSensorValue send channel numbers 0 to 23 to twenty-four separate
' two-dimensional arrays.
Option Strict Off
Option Explicit On

Imports System.Runtime.Serialization.Formatters.Binary
Imports Microsoft.DirectX.DirectSound
Imports System.IO.Path
Imports System.IO
Imports System.Management
Imports Microsoft.VisualBasic.Compatibility.VB6


Partial Module GlobalsMod

    ''' <summary>
    ''' Returns "ok" after a full read, or at once while the IO setup is being loaded, and "" when
    ''' neither the setup file nor its backup exists. After a caught exception it shows the error
    ''' and returns Nothing, because the return value was never assigned.
    ''' </summary>
    Public Function ReadPTCalValsAndDevices() As String
        Try
            ' While the IO setup is being loaded, the file is not read and the values already in
            ' memory are kept.
            If LifeTest.IOSetup.LoadingIOSetup Then Return "ok"
            ' FileGet reads exactly the declared 200 characters into a fixed-length string, so
            ' each device name takes a fixed-width slot in the file; Trim removes the padding
            ' afterwards.
            Dim plyDevice As New FixedLengthString(200)
            Dim recDevice As New FixedLengthString(200)

            If My.Computer.FileSystem.FileExists(DataStoreRoot & "\PTSetup\PTSetup.bin") Then
                Dim FilesAreDifferent As Boolean = False
                ' When a backup exists, the primary file is kept only if it matches the backup byte for byte. Any
                ' difference in length or content replaces it with the backup.
                If Not My.Computer.FileSystem.FileExists(DataStoreRoot & "\PTSetup\PTSetupBackUp.bin") Then
                    ' No backup to compare with, so the primary file is used as it is.
                ElseIf My.Computer.FileSystem.ReadAllBytes(DataStoreRoot & "\PTSetup\PTSetup.bin").Length = My.Computer.FileSystem.ReadAllBytes(DataStoreRoot & "\PTSetup\PTSetupBackUp.bin").Length Then
                    Dim OrigArray(My.Computer.FileSystem.ReadAllBytes(DataStoreRoot & "\PTSetup\PTSetup.bin").Length) As Byte
                    OrigArray = My.Computer.FileSystem.ReadAllBytes(DataStoreRoot & "\PTSetup\PTSetup.bin")
                    Dim BackupArray(My.Computer.FileSystem.ReadAllBytes(DataStoreRoot & "\PTSetup\PTSetupBackUp.bin").Length) As Byte
                    BackupArray = My.Computer.FileSystem.ReadAllBytes(DataStoreRoot & "\PTSetup\PTSetupBackUp.bin")

                    ' The loop checks every byte position with no early exit; one mismatch
                    ' anywhere is enough to mark the files as different.
                    For j As Int16 = 0 To OrigArray.Length - 1
                        If OrigArray(j) <> BackupArray(j) Then
                            FilesAreDifferent = True
                        End If
                    Next
                Else
                    FilesAreDifferent = True
                End If

                ' The primary file is deleted before the copy, so CopyFile never finds an existing
                ' target; the user is warned because settings may have changed.
                If FilesAreDifferent Then
                    My.Computer.FileSystem.DeleteFile(DataStoreRoot & "\PTSetup\PTSetup.bin")
                    My.Computer.FileSystem.CopyFile(DataStoreRoot & "\PTSetup\PTSetupBackUp.bin", DataStoreRoot & "\PTSetup\PTSetup.bin")
                    MsgBox("Setup/Calibration file corrupt.  Using backup file.  Check the I/O setup to ensure settings were properly recovered.")
                End If
            ElseIf My.Computer.FileSystem.FileExists(DataStoreRoot & "\PTSetup\PTSetupBackUp.bin") Then
                ' With only the backup present, it is copied into place without a message, and the
                ' read below uses the copy.
                My.Computer.FileSystem.CopyFile(DataStoreRoot & "\PTSetup\PTSetupBackUp.bin", DataStoreRoot & "\PTSetup\PTSetup.bin")
            Else
                MsgBox("System must first have I/O devices setup and channels calibrated")
                Return ""
            End If


            ' File number 16 is also closed after the Try block. The reads below must follow the
            ' writer's record order exactly: the channel count, the current scales, the amplifier
            ' levels, the per-pair play device and limits, the per-pair capture devices, the meter
            ' labels, the corner frequencies, and then the voltage scales if they are present.
            FileOpen(16, DataStoreRoot & "\PTSetup\PTSetup.bin", OpenMode.Binary)

            Dim NumChannels As Short
            FileGet(16, NumChannels)
            Dim i As Short
            For i = 0 To NumChannels - 1
                FileGet(16, PTChannelIScale(i))
            Next
            For i = 0 To NumChannels - 1
                FileGet(16, PTAmp1VLeveldB(i))
            Next
            ' Channels are stored in pairs, so each record fills channels 2i and 2i+1 with the
            ' same device and limits. For example, NumChannels 8 runs i from 0 to 3 and fills
            ' channels 0 to 7 from four records.
            For i = 0 To NumChannels / 2 - 1
                FileGet(16, plyDevice.Value)
                Play_Rec.ADev.PlayDeviceNameForChannel(2 * i) = Trim(plyDevice.Value)
                Play_Rec.ADev.PlayDeviceNameForChannel(2 * i + 1) = Trim(plyDevice.Value)
                FileGet(16, MinImpedance(2 * i))
                MinImpedance(2 * i + 1) = MinImpedance(2 * i)
                FileGet(16, MaxCurr(2 * i))
                MaxCurr(2 * i + 1) = MaxCurr(2 * i)
                FileGet(16, MaxVoltage(2 * i))
                MaxVoltage(2 * i + 1) = MaxVoltage(2 * i)
            Next
            ' Capture device names follow only after all the play records, again as one shared
            ' name for each channel pair.
            For i = 0 To NumChannels / 2 - 1
                FileGet(16, recDevice.Value)
                Play_Rec.ADev.CapDeviceNameForChannel(2 * i) = Trim(recDevice.Value)
                Play_Rec.ADev.CapDeviceNameForChannel(2 * i + 1) = Trim(recDevice.Value)
            Next

            FileGet(16, PT.MeterMinLabel)
            FileGet(16, PT.MeterMaxLabel)
            For i = 0 To NumChannels - 1
                FileGet(16, CSXFmrCornerFreq(i))
            Next

            ' Voltage scales are read only when VandI is set, so this flag must match the setting
            ' in force when the file was written, or the read falls out of step.
            If VandI Then
                For i = 0 To NumChannels - 1
                    FileGet(16, PTChannelVScale(i))
                Next
            End If


            FileClose(16)

            ReadPTCalValsAndDevices = "ok"
        Catch
            MsgBox("Error Reading PT Setup File " & ErrorToString)
        End Try

        ' Runs on both the success path and the error path, so the file is also closed when an
        ' exception stops the read partway through.
        FileClose(16)
    End Function

    ''' <summary>
    ''' A ChanNum above maxchannels is taken as 100 plus a block number. For example, 103 picks the
    ''' first channel in block 3 that is InProgress or PauseAll. If no channel matches, ChanNum
    ''' stays at 100 or more and the function returns 0.
    ''' </summary>
    Public Function CurrentTestTimeInMins(ByVal ChanNum As Short) As Single
        If ChanNum > maxchannels Then
            Dim bknum As Short = ChanNum - 100
            For i As Short = 0 To maxchannels - 1
                If PT.Block(i) = bknum And (PT.ChStatus(i) = PTStatus.InProgress Or PT.ChStatus(i) = PTStatus.PauseAll) Then
                    ChanNum = i
                    Exit For
                End If
            Next
            If ChanNum >= 100 Then Exit Function
        End If

        Try
            ' No timer points yet, or no start time, means a new test. The start and last times
            ' are stamped, the pause total is reset, the block start is set, the log name is taken
            ' from the block name and any existing log file with that name is deleted.
            If PT.TimerPointNum(ChanNum) < 1 Or PT.TestStartTime(ChanNum) = 0 Then
                Dim mins As Double = MinutesSinceStart()
                PT.TestStartTime(ChanNum) = mins
                PT.TestLastTime(ChanNum) = mins
                PT.StartDate(ChanNum) = Date.Today
                PT.StartYear(ChanNum) = Date.Today.Year
                PT.TotPauseTime(ChanNum) = 0
                PT.BlockStartTime(PT.Block(ChanNum)) = MinutesSinceStart()
                PT.LogName(PT.Block(ChanNum)) = Trim(PT.BlockName(PT.Block(ChanNum)))
                If My.Computer.FileSystem.FileExists(LifeTest.DataStoreRoot & "\PT Logfiles\" & Trim(PT.LogName(PT.Block(ChanNum))) & ".log") Then _
                    Kill(LifeTest.DataStoreRoot & "\PT Logfiles\" & Trim(PT.LogName(PT.Block(ChanNum))) & ".log")

                ' On this path the result is 0, because TestStartTime was just set to mins and
                ' TotPauseTime was set to 0.
                Return CSng(mins - PT.TestStartTime(ChanNum) - PT.TotPauseTime(ChanNum))
            Else
                Dim mins As Double = MinutesSinceStart()
                ' Elapsed time leaves out pauses. For example, a start of 1000.0, a current value
                ' of 1090.5 and 10 paused minutes give 80.5.
                Return CSng(mins - PT.TestStartTime(ChanNum) - PT.TotPauseTime(ChanNum))
            End If

        Catch
            ' Logs the channel as a 1-based number with its block; the function then returns 0.
            LogError("Error reading CurrentTestTimeInMins Error = " & ErrorToString(), True, ChanNum + 1, PT.Block(ChanNum))
        End Try
    End Function

    ''' <summary>
    ''' Returns minutes counted from an epoch tied to the last three digits of the year. Every year
    ''' counts as 365 days plus the leap days before it, so only differences between values are
    ''' meaningful. Returns 0 on error.
    ''' </summary>
    Public Function MinutesSinceStart() As Double
        Try
            Dim TotalDays As Short
            Dim theDay As DateTime
            theDay = DateTime.Now
            ' Adds the lengths of the full months before the current one. For example, on March 10
            ' the loop adds 31 and 28 (plus 1 when the year is divisible by 4), and then the day
            ' adds 10, giving 69 or 70.
            For i As Short = 1 To theDay.Month - 1
                Select Case i
                    Case 1
                        TotalDays += 31
                    Case 2
                        TotalDays += 28
                        If (theDay.Year Mod 4) = 0 Then TotalDays += 1
                    Case 3
                        TotalDays += 31
                    Case 4
                        TotalDays += 30
                    Case 5
                        TotalDays += 31
                    Case 6
                        TotalDays += 30
                    Case 7
                        TotalDays += 31
                    Case 8
                        TotalDays += 31
                    Case 9
                        TotalDays += 30
                    Case 10
                        TotalDays += 31
                    Case 11
                        TotalDays += 30
                    Case 12
                        TotalDays += 31
                End Select
            Next
            Dim days As Double = TotalDays + DateAndTime.Day(theDay)
            ' Right returns text, and Option Strict Off lets it convert to a number. If n stands
            ' for the last three digits of the year, the result adds (n - 9) * 365 days and (n -
            ' 1) \ 4 leap days to the day of the year; the value is still in days at this point.
            Dim mins As Double = days + (Right(theDay.Year, 3) - 9) * 365 + (Right(theDay.Year, 3) - 1) \ 4

            ' Converts days to minutes and adds the time of day, with seconds as a fraction. For
            ' example, day 69 at 14:30:30 gives 69*1440 + 870 + 0.5 = 100230.5.
            Return (mins * 24 * 60) + theDay.Hour * 60 + theDay.Minute + theDay.Second / 60
        Catch
            ' Logs the error against channel 0 and block 0, and the function returns 0.
            LogError("Error reading MinutesSinceStart  Error = " & ErrorToString(), True, 0, 0)
        End Try
    End Function

    ''' <summary>
    ''' chn picks one of twenty-four arrays, and SensorChn and PntNum index into it. A chn outside 0
    ''' to 23 matches no case and returns 0 with no error.
    ''' </summary>
    Public Function GetSensorValue(ByVal chn As Short, ByVal SensorChn As Short, ByVal PntNum As Integer) As Single
        Select Case chn
            Case 0
                GetSensorValue = THSensorDataChn0(SensorChn, PntNum)
            Case 1
                GetSensorValue = THSensorDataChn1(SensorChn, PntNum)
            Case 2
                GetSensorValue = THSensorDataChn2(SensorChn, PntNum)
            Case 3
                GetSensorValue = THSensorDataChn3(SensorChn, PntNum)
            Case 4
                GetSensorValue = THSensorDataChn4(SensorChn, PntNum)
            Case 5
                GetSensorValue = THSensorDataChn5(SensorChn, PntNum)
            Case 6
                GetSensorValue = THSensorDataChn6(SensorChn, PntNum)
            Case 7
                GetSensorValue = THSensorDataChn7(SensorChn, PntNum)
            Case 8
                GetSensorValue = THSensorDataChn8(SensorChn, PntNum)
            Case 9
                GetSensorValue = THSensorDataChn9(SensorChn, PntNum)
            Case 10
                GetSensorValue = THSensorDataChn10(SensorChn, PntNum)
            Case 11
                GetSensorValue = THSensorDataChn11(SensorChn, PntNum)
            Case 12
                GetSensorValue = THSensorDataChn12(SensorChn, PntNum)
            Case 13
                GetSensorValue = THSensorDataChn13(SensorChn, PntNum)
            Case 14
                GetSensorValue = THSensorDataChn14(SensorChn, PntNum)
            Case 15
                GetSensorValue = THSensorDataChn15(SensorChn, PntNum)
            Case 16
                GetSensorValue = THSensorDataChn16(SensorChn, PntNum)
            Case 17
                GetSensorValue = THSensorDataChn17(SensorChn, PntNum)
            Case 18
                GetSensorValue = THSensorDataChn18(SensorChn, PntNum)
            Case 19
                GetSensorValue = THSensorDataChn19(SensorChn, PntNum)
            Case 20
                GetSensorValue = THSensorDataChn20(SensorChn, PntNum)
            Case 21
                GetSensorValue = THSensorDataChn21(SensorChn, PntNum)
            Case 22
                GetSensorValue = THSensorDataChn22(SensorChn, PntNum)
            Case 23
                GetSensorValue = THSensorDataChn23(SensorChn, PntNum)
        End Select
    End Function

    ''' <summary>
    ''' Mirrors GetSensorValue. A chn outside 0 to 23 is ignored and nothing is stored.
    ''' </summary>
    Public Sub SetSensorValue(ByVal chn As Short, ByVal SensorChn As Short, ByVal PntNum As Integer, ByVal SensorVal As Single)
        Select Case chn
            Case 0
                THSensorDataChn0(SensorChn, PntNum) = SensorVal
            Case 1
                THSensorDataChn1(SensorChn, PntNum) = SensorVal
            Case 2
                THSensorDataChn2(SensorChn, PntNum) = SensorVal
            Case 3
                THSensorDataChn3(SensorChn, PntNum) = SensorVal
            Case 4
                THSensorDataChn4(SensorChn, PntNum) = SensorVal
            Case 5
                THSensorDataChn5(SensorChn, PntNum) = SensorVal
            Case 6
                THSensorDataChn6(SensorChn, PntNum) = SensorVal
            Case 7
                THSensorDataChn7(SensorChn, PntNum) = SensorVal
            Case 8
                THSensorDataChn8(SensorChn, PntNum) = SensorVal
            Case 9
                THSensorDataChn9(SensorChn, PntNum) = SensorVal
            Case 10
                THSensorDataChn10(SensorChn, PntNum) = SensorVal
            Case 11
                THSensorDataChn11(SensorChn, PntNum) = SensorVal
            Case 12
                THSensorDataChn12(SensorChn, PntNum) = SensorVal
            Case 13
                THSensorDataChn13(SensorChn, PntNum) = SensorVal
            Case 14
                THSensorDataChn14(SensorChn, PntNum) = SensorVal
            Case 15
                THSensorDataChn15(SensorChn, PntNum) = SensorVal
            Case 16
                THSensorDataChn16(SensorChn, PntNum) = SensorVal
            Case 17
                THSensorDataChn17(SensorChn, PntNum) = SensorVal
            Case 18
                THSensorDataChn18(SensorChn, PntNum) = SensorVal
            Case 19
                THSensorDataChn19(SensorChn, PntNum) = SensorVal
            Case 20
                THSensorDataChn20(SensorChn, PntNum) = SensorVal
            Case 21
                THSensorDataChn21(SensorChn, PntNum) = SensorVal
            Case 22
                THSensorDataChn22(SensorChn, PntNum) = SensorVal
            Case 23
                THSensorDataChn23(SensorChn, PntNum) = SensorVal
        End Select
    End Sub

    Public Sub UpDatecmbPTPlotControl()
        Dim i As Object
        ' When SkipResetMsg is set, both combo boxes keep their current items.
        If LifeTest.SkipResetMsg Then Exit Sub
        Try
            PTMainForm.cmbMainBlockSelector.Items.Clear()
            ' "All" takes index 0 of the main selector, so block n sits at index n+1 there. The
            ' status page list has no "All" entry, so its index equals the block index.
            PTMainForm.cmbMainBlockSelector.Items.Add("All")
            PTMainForm.cmbMainStatusPageBlockSelector.Items.Clear()
            For i = 0 To PT.TotBlocks - 1
                ' The main list labels each block with its 1-based number, for example "Pump(1)"
                ' for block 0.
                PTMainForm.cmbMainBlockSelector.Items.Add(Trim(PT.BlockName(i)) & "(" & (i + 1).ToString & ")")
                PTMainForm.cmbMainStatusPageBlockSelector.Items.Add(Trim(PT.BlockName(i)))
            Next
            If PTMainForm.cmbMainBlockSelector.Items.Count > 0 Then PTMainForm.cmbMainBlockSelector.SelectedIndex = 0
        Catch
            ' Passes the loop position reached when the error happened, so the logged numbers come
            ' from the block loop and not from a test channel.
            LogError("Error UpDatecmbPTPlotControl Error = " & ErrorToString(), True, i + 1, PT.Block(i))
        End Try
    End Sub

End Module
