' Reads a block's logged current and voltage points from disk into the shared XData, YData and
' VData arrays, records errors to a text log, writes a default graph settings file, and places
' frequencies on a logarithmic X axis. ReadPTLogFile runs its current pass before its voltage
' pass, because the voltage pass skips channels whose point count the current pass left at zero,
' and then replaces that count with the one from the voltage file. The log-axis routines share
' GSU.XMin and GSU.XMax. The two SetX...ToGoodLogValues subs snap these to round steps. GetLogXPos
' and both GetLogPlotFreq functions turn a frequency into a 0-to-1 fraction across that range, and
' the stepping functions are called with each result fed back as the next LastFreq to walk
' positions up the axis.
Imports System.IO
Imports Microsoft.DirectX.DirectSound
Imports System.Net.Sockets
Imports System.Data.OleDb
Imports System.Runtime.InteropServices
Imports Microsoft.VisualBasic.Compatibility
Partial Module GlobalsMod

    ''' <summary>
    ''' Loads one block: for each channel assigned to BlockNum it reads the file named from the
    ''' block name, an underscore and the channel number plus .log into slice AX of XData and YData.
    ''' When voltage logging is on for the block, it then reads the matching .vlog into VData.
    ''' PT.TimerPointNum(Ch) ends as the last valid point index for each channel read.
    ''' </summary>
    Public Sub ReadPTLogFile(ByVal BlockNum As Short)
        Dim i, f, g As Integer
        Dim Ch As Short
        Dim FileStr As String

        ' ReadPTLogFile reads the points from the disk into memory.
        If ViewingArchiveData Then Exit Sub

        i = -1
        ' With troubleshooting on, a CSV trace on file number 38 gets one row per point from the
        ' voltage pass, and it stays open until that pass ends.
        If PT.TroubleShooting Then
            FileOpen(38, DataStoreRoot & "\CheckPTLogFileRead-Block" & BlockNum.ToString & ".csv", OpenMode.Output)
            WriteLine(38, "I", "Chn", "PtNum", "XData", "YData")
        End If
        Try
            ' Read Logged Data for Counts
            For Ch = 0 To maxchannels - 1
                Try
                ' f is reset for every channel, so a skipped or missing channel leaves f at 0 and
                ' the DutyOff zeroing below does nothing for it.
                g = 0
                f = 0
                If PT.Block(Ch) = BlockNum And Not IsNothing(PT.BlockName(BlockNum)) Then
                    FileStr = PT.BlockName(BlockNum).Trim & "_" & Ch.ToString
                    ' A missing log file leaves the channel's arrays and point count as they were.
                    If (My.Computer.FileSystem.FileExists(DataStoreRoot & "\PT Logfiles\" & FileStr & ".log") = False) Then
                        GoTo ExitCh
                    End If
                    Dim s As BinaryReader = New BinaryReader(File.Open(DataStoreRoot & "\PT Logfiles\" & FileStr + ".log", FileMode.Open))
                    Try
                        ' File layout: an Int32 last-point index N followed by N+1 pairs of
                        ' Singles, X then Y, so an index of 3 means 4 pairs.
                        PT.TimerPointNum(Ch) = s.ReadInt32
                        ' The arrays grow with 100 spare points once N comes within one of the
                        ' upper bound, and Preserve keeps data already loaded for other channels.
                        ' Example: an upper bound of 500 and N of 620 grow the third dimension to
                        ' 720.
                        If PT.TimerPointNum(Ch) > UBound(XData, 3) - 1 Then
                            ReDim Preserve XData(2, maxchannels - 1, PT.TimerPointNum(Ch) + 100)
                            ReDim Preserve YData(2, maxchannels - 1, PT.TimerPointNum(Ch) + 100)
                        End If
                        For f = 0 To PT.TimerPointNum(Ch)
                            XData(AX, Ch, f) = s.ReadSingle
                            YData(AX, Ch, f) = s.ReadSingle
                            ' From the fourth point on, an X value smaller than the one before
                            ' ends the read, keeping the points up to the one where X went
                            ' backwards.
                            If f > 2 Then
                                If XData(AX, Ch, f - 1) > XData(AX, Ch, f) Then
                                    Exit For
                                End If
                            End If
                        Next
                    Catch
                        Debug.Print("ReadPTError" & ErrorToString)
                        ' A short or corrupt file ends in an exception here, and the count is cut
                        ' back to one below the index that failed, never below 0. A failure at f =
                        ' 5 gives a count of 4.
                        PT.TimerPointNum(Ch) = Math.Max(f - 1, 0)
                    Finally
                        s.Close()
                    End Try
                End If
                ' For a channel in DutyOff, the last two Y values read are forced to 0. After a
                ' full loop f is N+1, so f-1 and f-2 are the last two stored points; after the
                ' early exit they are the out-of-order point and the one before it.
                If PT.ChStatus(Ch) = PTStatus.DutyOff Then
                    If f > 1 Then YData(AX, Ch, f - 1) = 0.0! : If f > 2 Then YData(AX, Ch, f - 2) = 0.0!
                End If
                Catch
                    LogError("ReadPTLogFile " & ErrorToString, False, Ch, BlockNum)
                End Try
ExitCh:
            Next Ch
            If WriteDCFailInfo Then WriteDutyCycleFailDebug("Successful I Read in ReadPTLogFile", False, 99)
        Catch
        End Try

        Try
            ' Read Logged Voltage.
            If PT.LogVoltage(BlockNum) = True Then
                For Ch = 0 To maxchannels - 1
                    If PT.Block(Ch) = BlockNum And Not IsNothing(PT.BlockName(BlockNum)) Then
                        ' A channel whose current pass ended with a point count of 0 gets no
                        ' voltage read.
                        If PT.TimerPointNum(Ch) = 0 Then GoTo ExitV
                        FileStr = PT.BlockName(BlockNum).Trim & "_" & Ch.ToString
                        If (My.Computer.FileSystem.FileExists(DataStoreRoot & "\PT Logfiles\" & FileStr & ".vlog") = False) Then
                            GoTo ExitV
                        End If
                        Dim s As BinaryReader = New BinaryReader(File.Open(DataStoreRoot & "\PT Logfiles\" & FileStr + ".vlog", FileMode.Open))
                        Try
                            ' The .vlog layout is an Int32 last-point index followed by that many
                            ' plus one Singles, and this index replaces the one from the current
                            ' file.
                            PT.TimerPointNum(Ch) = s.ReadInt32
                            If PT.TimerPointNum(Ch) > UBound(VData, 2) - 1 Then
                                ReDim Preserve VData(maxchannels - 1, PT.TimerPointNum(Ch) + 100)
                            End If
                            ' XData and YData grow as well, so the trace loop below can index them
                            ' up to the voltage count.
                            If PT.TimerPointNum(Ch) > UBound(XData, 3) - 1 Then
                                ReDim Preserve XData(2, maxchannels - 1, PT.TimerPointNum(Ch) + 100)
                                ReDim Preserve YData(2, maxchannels - 1, PT.TimerPointNum(Ch) + 100)
                            End If
                            For f = 0 To PT.TimerPointNum(Ch)
                                VData(Ch, f) = s.ReadSingle
                            Next
                        Catch
                            ' As in the current pass, an exception trims the count to the last
                            ' point fully read, with a floor of 0.
                            PT.TimerPointNum(Ch) = Math.Max(f - 1, 0)
                        Finally
                            s.Close()
                        End Try
                        If PT.ChStatus(Ch) = PTStatus.DutyOff Then
                            If f > 1 Then VData(Ch, f - 1) = 0.0! : If f > 2 Then VData(Ch, f - 2) = 0.0!
                        End If

                        ' Trace rows pair slice 0 of XData and YData with the voltage at the same
                        ' index.
                        For f = 0 To PT.TimerPointNum(Ch)
                            If PT.TroubleShooting Then
                                WriteLine(38, f.ToString, Ch.ToString, XData(0, Ch, f).ToString, YData(0, Ch, f).ToString, VData(Ch, f).ToString)
                            End If
                        Next f
                    End If
ExitV:
                Next Ch
            End If
            If WriteDCFailInfo Then WriteDutyCycleFailDebug("Successful V Read in ReadPTLogFile", False, 99)
            If PT.TroubleShooting Then FileClose(38)
        Catch
            If PT.TroubleShooting Then FileClose(38)
            ' An error escaping the voltage loop closes the trace file and lowers by one the point
            ' count of whichever channel was being processed.
            PT.TimerPointNum(Ch) -= 1
        End Try
        If WriteDCFailInfo Then FileClose(38)
    End Sub
    ''' <summary>
    ''' Returns the largest point index among channels whose status is InProgress, or 0 when none is
    ''' in progress. Channels in any other state are ignored even if their count is higher.
    ''' </summary>
    Function MaxPTTimerPointNum() As Long
        Dim MaxTimerPointNum As Long
        Dim Ch As Short
        For Ch = 0 To maxchannels - 1
            If MaxTimerPointNum < PT.TimerPointNum(Ch) And PT.ChStatus(Ch) = PTStatus.InProgress Then
                MaxTimerPointNum = PT.TimerPointNum(Ch)
            End If
        Next Ch
        MaxPTTimerPointNum = MaxTimerPointNum
    End Function
    ''' <summary>
    ''' Appends one line to Err Log.txt in DataStoreRoot, prefixed with channel, block and the
    ''' current time, with 99 as the default for both when a caller gives no channel or block.
    ''' ShowMessage only reveals the main form's error button.
    ''' </summary>
    Sub LogError(ByVal ErrorSTring As String, Optional ByVal ShowMessage As Boolean = False, Optional ByVal ChNum As Short = 99, Optional ByVal BlkNum As Short = 99)
        Dim ErrorSTr As String
        Try
            ErrorSTr = "Ch=" & ChNum.ToString & " Blk = " & BlkNum.ToString & " " & Date.Now.ToString & " " & ErrorSTring & vbCrLf
            My.Computer.FileSystem.WriteAllText(DataStoreRoot & "\Err Log.txt", ErrorSTr, True)
            If ShowMessage Then
                PTMainForm.ErrBtn.Visible = True
            End If
        Catch
            ' FileClose with no argument closes every file opened by number, including the
            ' troubleshooting trace if it is open.
            FileClose()
        End Try
    End Sub

    Private Sub CreateGraphFile(ByVal I As Short, ByVal SettingsFile As String)
        Dim j As Short
        Dim VisibleOption As Boolean = False
        Dim TempString As New VB6.FixedLengthString(200)
        ' Create the Settings file.
        Try
            FileOpen(1, SettingsFile, OpenMode.Binary)
            ' The order of these writes is the settings file layout, so reordering them changes
            ' the format. Y traces 0 to 2, the left and both right axes, are written, as
            ' WriteGraphSettings writes them.
            For j = 0 To 2

                ' The first of the four Booleans written next stands for this NMeas value, which
                ' is set to True here before being written as a literal.
                GSU.NMeas(I, j) = True

                ' NMeas, ShowUpperLimits, ShowLowerLimits and YAutoScale.
                FilePut(1, True)
                FilePut(1, True)
                FilePut(1, True)
                FilePut(1, False)
                GSU.YMax(I, j) = 10
                FilePut(1, GSU.YMax(I, j))
                GSU.YMin(I, j) = IIf(I = AX, 0, -90)
                FilePut(1, GSU.YMin(I, j))
                GSU.YVisible(I, j) = True
                FilePut(1, GSU.YVisible(I, j))
                ' Each of the three traces gets the same label and a blank second string, both
                ' held in a 200-character fixed-length string so each field takes the same space
                ' in the file.
                TempString.Value = "I" & "[Amps]"
                FilePut(1, TempString.Value, , False)
                TempString.Value = ""
                FilePut(1, TempString.Value, , False)

            Next j

            ' In binary mode the third argument is a byte position, so X1Visible is written at
            ' byte 10000 and the X-axis fields follow from there, not directly after the Y traces.
            FilePut(1, GSU.X1Visible(I), 10000)
            For j = 0 To 0 'Only 1 X Axis for the PT
                ' X-Axis Settings
                GSU.XUM(I, j) = 1.0!
                FilePut(1, GSU.XUM(I, j))
                GSU.XLog(I, j) = False
                FilePut(1, GSU.XLog(I, j))
                GSU.XMax(I, j) = IIf(I = AX, 10, 20000)
                FilePut(1, GSU.XMax(I, j))
                GSU.XMin(I, j) = IIf(I = AX, 0, 20)
                FilePut(1, GSU.XMin(I, j))
                ' Time-range limits start at 0. The remembered last frequency range is set to 20
                ' to 20000 and the last time range to 0 to 10.
                GSU.XMaxTime(I, j) = 0.0!
                GSU.XMinTime(I, j) = 0.0!
                FilePut(1, GSU.XMaxTime(I, j))
                FilePut(1, GSU.XMinTime(I, j))
                GSU.XLastMaxFreq(I, j) = 20000
                GSU.XLastMinFreq(I, j) = 20
                GSU.XLastMaxTime(I, j) = 10
                GSU.XLastMinTime(I, j) = 0
                FilePut(1, GSU.XLastMaxFreq(I, j))
                FilePut(1, GSU.XLastMinFreq(I, j))
                FilePut(1, GSU.XLastMaxTime(I, j))
                FilePut(1, GSU.XLastMinTime(I, j))
                FilePut(1, VisibleOption)
                TempString.Value = "Frequency [Hz]"
                FilePut(1, TempString.Value, , False)
                TempString.Value = "Frequency [Hz]"
                FilePut(1, TempString.Value, , False)
            Next j

            ' Both view parameters are reset to 10000 in PT as well as written, followed by the
            ' current PlotVData flag.
            PT.ViewParameter1 = 10000
            PT.ViewParameter2 = 10000

            FilePut(1, PT.ViewParameter1)
            FilePut(1, PT.ViewParameter2)
            FilePut(1, PlotVData)

            FileClose(1)
        Catch
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Gives the fraction, 0 at XMin and 1 at XMax, of how far Freq lies along graph GN's log axis.
    ''' Example: XMin 20, XMax 20000 and Freq 200 give ln(10)/ln(1000) = 1/3. Frequencies outside
    ''' the range give values below 0 or above 1.
    ''' </summary>
    Public Function GetLogXPos(ByVal Freq As Single, ByVal GN As Short) As Single
        Dim xpos As Single

        xpos = (Math.Log(Freq / GSU.XMin(GN, AX)) / (Math.Log(GSU.XMax(GN, AX) / GSU.XMin(GN, AX))))
        Return xpos
    End Function

    ''' <summary>
    ''' Rounds XMin up to the next value on the ladder 1, 10, 20, 50, 100, 500, 1000, 2000, 5000,
    ''' and anything above 5000 becomes 10000, so 35 becomes 50. Values of 1 or less become 1, which
    ''' keeps the logarithms in GetLogXPos finite.
    ''' </summary>
    Public Sub SetXMinToGoodLogValues(ByVal GN As Short)
        If GSU.XMin(GN, AX) <= 1 Then
            GSU.XMin(GN, AX) = 1
        ElseIf GSU.XMin(GN, AX) <= 10 Then
            GSU.XMin(GN, AX) = 10
        ElseIf GSU.XMin(GN, AX) <= 20 Then
            GSU.XMin(GN, AX) = 20
        ElseIf GSU.XMin(GN, AX) <= 50 Then
            GSU.XMin(GN, AX) = 50
        ElseIf GSU.XMin(GN, AX) <= 100 Then
            GSU.XMin(GN, AX) = 100
        ElseIf GSU.XMin(GN, AX) <= 500 Then
            GSU.XMin(GN, AX) = 500
        ElseIf GSU.XMin(GN, AX) <= 1000 Then
            GSU.XMin(GN, AX) = 1000
        ElseIf GSU.XMin(GN, AX) <= 2000 Then
            GSU.XMin(GN, AX) = 2000
        ElseIf GSU.XMin(GN, AX) <= 5000 Then
            GSU.XMin(GN, AX) = 5000
        Else
            GSU.XMin(GN, AX) = 10000
        End If

    End Sub
    ''' <summary>
    ''' XMax is first raised to at least one decade above XMin, then rounded down to the ladder 20,
    ''' 50, 100, 500, 1000, 5000, 10000, 20000, 50000, 100000. Running SetXMinToGoodLogValues first
    ''' means XMin is already on its ladder when this check uses it.
    ''' </summary>
    Public Sub SetXMaxToGoodLogValues(ByVal GN As Short)
        ' Example: XMin 50 and XMax 300 give 500 here, which the ladder keeps at 500, while XMax
        ' 7000 rounds down to 5000. With XMin 10000 this step gives 100000.
        If GSU.XMax(GN, AX) < GSU.XMin(GN, AX) * 10 Then GSU.XMax(GN, AX) = GSU.XMin(GN, AX) * 10

        If GSU.XMax(GN, AX) >= 100000 Then
            GSU.XMax(GN, AX) = 100000!
        ElseIf GSU.XMax(GN, AX) >= 50000 Then
            GSU.XMax(GN, AX) = 50000!
        ElseIf GSU.XMax(GN, AX) >= 20000! Then
            GSU.XMax(GN, AX) = 20000
        ElseIf GSU.XMax(GN, AX) >= 10000! Then
            GSU.XMax(GN, AX) = 10000
        ElseIf GSU.XMax(GN, AX) >= 5000 Then
            GSU.XMax(GN, AX) = 5000
        ElseIf GSU.XMax(GN, AX) >= 1000 Then
            GSU.XMax(GN, AX) = 1000
        ElseIf GSU.XMax(GN, AX) >= 500 Then
            GSU.XMax(GN, AX) = 500
        ElseIf GSU.XMax(GN, AX) >= 100 Then
            GSU.XMax(GN, AX) = 100
        ElseIf GSU.XMax(GN, AX) >= 50 Then
            GSU.XMax(GN, AX) = 50
        Else
            GSU.XMax(GN, AX) = 20
        End If
    End Sub

    ''' <summary>
    ''' Returns the next major-tick frequency after LastFreq along 10, 20, 50, 100, 500, 1000, 5000,
    ''' 10000, 20000, 50000, 100000, and sets xpos to its fraction along the axis as GetLogXPos
    ''' does. Starting with 0 gives 10. Only exact ladder values advance one step, so any other
    ''' value of 10 or more, such as 30, jumps straight to 100000. The AX parameter hides the
    ''' module-level AX, so the caller chooses which axis's XMin and XMax are used.
    ''' </summary>
    Public Function GetLogPlotFreq(ByVal GN As Short, ByVal AX As Short, ByVal LastFreq As Single, ByRef xpos As Single) As Single

        Dim NextFreq As Single

        If LastFreq = 0.0! Then
            NextFreq = 10.0!
        ElseIf LastFreq < 10.0! Then
            NextFreq = 10.0!
        ElseIf LastFreq = 10.0! Then
            NextFreq = 20.0!
        ElseIf LastFreq = 20.0! Then
            NextFreq = 50.0!
        ElseIf LastFreq = 50.0! Then
            NextFreq = 100.0!
        ElseIf LastFreq = 100.0! Then
            NextFreq = 500.0!
        ElseIf LastFreq = 500.0! Then
            NextFreq = 1000.0!
        ElseIf LastFreq = 1000.0! Then
            NextFreq = 5000.0!
        ElseIf LastFreq = 5000.0! Then
            NextFreq = 10000.0!
        ElseIf LastFreq = 10000.0! Then
            NextFreq = 20000.0!
        ElseIf LastFreq = 20000.0! Then
            NextFreq = 50000.0!
        Else
            NextFreq = 100000.0!
        End If

        xpos = (Math.Log(NextFreq / GSU.XMin(GN, AX)) / (Math.Log(GSU.XMax(GN, AX) / GSU.XMin(GN, AX))))
        Return NextFreq
    End Function

    ''' <summary>
    ''' Used to display points where k is a multiple of 10
    ''' </summary>
    Public Function GetLogPlotFreqForLines(ByVal GN As Short, ByVal AX As Short, ByVal LastFreq As Single, ByRef xpos As Single) As Single

        Dim NextFreq As Single

        If LastFreq < 1.0! Then
            NextFreq = 1.0!
        ElseIf LastFreq = 1.0! Then
            NextFreq = 2.0!
        ElseIf LastFreq = 2.0! Then
            NextFreq = 3.0!
        ElseIf LastFreq = 3.0! Then
            NextFreq = 4.0!
        ElseIf LastFreq = 4.0! Then
            NextFreq = 5.0!
        ElseIf LastFreq = 5.0! Then
            NextFreq = 10.0!
        ElseIf LastFreq = 10.0! Then
            NextFreq = 20.0!
        ElseIf LastFreq = 20.0! Then
            NextFreq = 30.0!
        ElseIf LastFreq = 30.0! Then
            NextFreq = 40.0!
        ElseIf LastFreq = 40.0! Then
            NextFreq = 50.0!
        ElseIf LastFreq = 50.0! Then
            NextFreq = 60.0!
        ElseIf LastFreq = 60.0! Then
            NextFreq = 70.0!
        ElseIf LastFreq = 70.0! Then
            NextFreq = 80.0!
        ElseIf LastFreq = 80.0! Then
            NextFreq = 90.0!
        ElseIf LastFreq = 90.0! Then
            NextFreq = 100.0!
        ElseIf LastFreq = 100.0! Then
            NextFreq = 200.0!
        ElseIf LastFreq = 200.0! Then
            NextFreq = 300.0!
        ElseIf LastFreq = 300.0! Then
            NextFreq = 400.0!
        ElseIf LastFreq = 400.0! Then
            NextFreq = 500.0!
        ElseIf LastFreq = 500.0! Then
            NextFreq = 600.0!
        ElseIf LastFreq = 600.0! Then
            NextFreq = 700.0!
        ElseIf LastFreq = 700.0! Then
            NextFreq = 800.0!
        ElseIf LastFreq = 800.0! Then
            NextFreq = 900.0!
        ElseIf LastFreq = 900.0! Then
            NextFreq = 1000.0!
        ElseIf LastFreq = 1000.0! Then
            NextFreq = 2000.0!
        ElseIf LastFreq = 2000.0! Then
            NextFreq = 3000.0!
        ElseIf LastFreq = 3000.0! Then
            NextFreq = 4000.0!
        ElseIf LastFreq = 4000.0! Then
            NextFreq = 5000.0!
        ElseIf LastFreq = 5000.0! Then
            NextFreq = 6000.0!
        ElseIf LastFreq = 6000.0! Then
            NextFreq = 7000.0!
        ElseIf LastFreq = 7000.0! Then
            NextFreq = 8000.0!
        ElseIf LastFreq = 8000.0! Then
            NextFreq = 9000.0!
        ElseIf LastFreq = 9000.0! Then
            NextFreq = 10000.0!
        ElseIf LastFreq = 10000.0! Then
            NextFreq = 20000.0!
        ElseIf LastFreq = 20000.0! Then
            NextFreq = 30000.0!
        ElseIf LastFreq = 30000.0! Then
            NextFreq = 40000.0!
        ElseIf LastFreq = 40000.0! Then
            NextFreq = 50000.0!
        Else
            NextFreq = 100000.0!
        End If

        ' xpos uses the AX argument, as in GetLogPlotFreq, and a NextFreq below XMin gives a
        ' negative xpos.
        xpos = (Math.Log(NextFreq / GSU.XMin(GN, AX)) / (Math.Log(GSU.XMax(GN, AX) / GSU.XMin(GN, AX))))
        Return NextFreq
    End Function
End Module
