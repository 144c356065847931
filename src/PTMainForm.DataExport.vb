' Builds a CSV export of one logged test and gates the setup, I/O and calibration screens behind
' an optional password. The export handler checks the run state, asks for a target file, and
' collects the channels of block 0. It then writes a header block, asks for reduction and
' smoothing options, and writes column-header rows followed by time-ordered data rows. All values
' come from the shared PT, GSU, XData and YData state, and every write goes through file number 1
' until it is closed. The three menu handlers only compare a typed password with SetupPassword
' before showing their form.
Option Strict Off
Option Explicit On
Partial Friend Class PTMainForm
	Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' The export takes the name chosen in the save dialog and copies it into this dialog's
    ''' FileName, which is the path actually opened for writing.
    ''' </summary>
    Public CommonDialog1Open As System.Windows.Forms.OpenFileDialog
    Public CommonDialog1Save As System.Windows.Forms.SaveFileDialog
    Private stateFlag As Boolean


    ''' <summary>
    ''' Writes one column group per block-0 channel: time and averaged current from XData/YData,
    ''' then time and up to two SSP parameters chosen by ViewParameter1/2. Which groups appear is
    ''' set by GSU.YVisible(0, 0..2).
    ''' </summary>
    Private Sub FileToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim YESString As String
        Dim SmoothString As String
        Dim TimePoint As Integer
        Dim PntInc As Short
        Dim PntCount As Integer
        Dim PntNumber As Short
        Dim i As Short
        Dim Inc As Short
        Dim AvgInc As Short
        Dim x As Single
        Dim ZeroSt As Short
        Dim WBBlockList() As Short
        Dim WBBlocks As Short
        Dim MaxTP As Integer
        Dim BlockStatus As String
        Dim SSPPntNum As Integer
        Dim i3 As Short
        Dim SaveFilePath As String
        Dim Response As Short
        Dim WBG As Short


        ' TestStatus 0 means a run is active; PTDBug lets export proceed anyway.
        If PT.TestStatus = 0 And PTDBug = False Then
            frmMyOKBox.Label1.Text = "You cannot export data while the system is running."
            frmMyOKBox.Show()
            Exit Sub
        End If

        ' The loop only repeats when the user declines to overwrite, which reopens the save
        ' dialog; Exit Do ends it after one full pass.
        Do
            Try
                ' A read error, or a first block with no timer points, leaves nothing to export.
                If PT.ReadError Or PT.BlockMaxTimerPoint(0) = 0 Then
                    MsgBox("Problem reading file.  Cannot export.")
                    ' FileClose with no arguments closes every file opened with FileOpen.
                    FileClose()
                    Exit Sub
                End If
                CommonDialog1Open.Filter = "Log File (*.csv)|*.csv"
                CommonDialog1Save.Filter = "Log File (*.csv)|*.csv"
                SaveFilePath = DataStoreRoot & "\PT Data"
                CommonDialog1Open.InitialDirectory = DataStoreRoot & "\PT Data"
                CommonDialog1Save.InitialDirectory = DataStoreRoot & "\PT Data"
                If CommonDialog1Save.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then Exit Sub
                CommonDialog1Open.FileName = CommonDialog1Save.FileName

                If My.Computer.FileSystem.FileExists(CommonDialog1Open.FileName) Then
                    Response = MsgBox(CommonDialog1Open.FileName & " already exists. Overwrite?", vbOKCancel)
                    ' MsgBox returns 2 (Cancel) when overwrite is refused.
                    If Response = 2 Then Continue Do
                End If

                FileOpen(1, CommonDialog1Open.FileName, OpenMode.Output) ' creates it or resets it to zero.
                ' WBBlockList is filled from index 1, so it holds 1-based channel numbers; every
                ' later lookup subtracts 1 to reach the 0-based channel arrays.
                ReDim WBBlockList(maxchannels)
                MaxTP = 0
                WBBlocks = 0
                YESString = "Yes"
                For WBG = 0 To maxchannels - 1
                    ' Only channels assigned to block 0 are exported. The test is reported as
                    ' completed only if each of them is Finished, and MaxTP becomes the largest
                    ' timer-point count, which sets the number of data rows.
                    If (PT.Block(WBG) = 0) Then
                        WBBlocks = WBBlocks + 1
                        WBBlockList(WBBlocks) = WBG + 1
                        If PT.ChStatus(WBG) <> PTStatus.Finished Then YESString = "No"
                        If PT.TimerPointNum(WBG) > MaxTP Then
                            MaxTP = PT.TimerPointNum(WBG)
                        End If
                    End If
                Next

                PrintLine(1, "Block:" & PT.BlockName(0))
                PrintLine(1, "Engineer:" & PT.EngName(0))
                PrintLine(1, "Customer:" & PT.CustName(0))
                PrintLine(1, "Specification:" & PT.Spec(0))
                PrintLine(1, "Project:" & PT.Project(0))
                PrintLine(1, "Part #:" & PT.PartNum(0))
                PrintLine(1, "Date Started:" & PT.StartDate(0))
                If (PT.UsePwrRamp(0)) Then
                    PrintLine(1, "Power:" & Format(PT.InitPower(0), "0.0") & " Ramp To " & Format(PT.FinalPwr(0), "0.0") & "Watts")
                Else
                    PrintLine(1, "Power:" & Format(PT.InitPower(0), "0.0") & " Watts")
                End If
                PrintLine(1, "Impedance:" & Format(PT.NomImp(0), "0.0"))
                PrintLine(1, "Test Duration:" & Format(PT.TotTestTime(0) / 60, "0.00hrs"))
                PrintLine(1, "Test Completed: " & YESString)

                ' Modal dialog that sets PT.ReduceExportData and PT.SmoothExport. It must close
                ' before those values are printed below and used by the data loop.
                PTExportReduce.ShowDialog()
                PrintLine(1, "Data Reduction: " & Format(PT.ReduceExportData, "0 points"))
                If PT.SmoothExport = True Then
                    SmoothString = "Yes"
                Else
                    SmoothString = "No"
                End If
                PrintLine(1, "Data Smoothing: " & SmoothString)

                PrintLine(1)
                'Shows Current and time (time 0-X, X-Y, and Y-Z) or if user set them to show only from Y-Z
                'or X-Z or no time.

                ZeroSt = 0
                ' ZeroSt is the number of empty cells written after each channel's label, so the
                ' next label lines up over that channel's own columns. Example: current and both
                ' SSPs visible gives 4 padding commas; current plus one SSP gives 3; nothing
                ' visible leaves 0.
                If GSU.YVisible(0, 0) And Not (GSU.YVisible(0, 1) Or GSU.YVisible(0, 2)) Then ZeroSt = 1
                If GSU.YVisible(0, 0) And Not GSU.YVisible(0, 1) And GSU.YVisible(0, 2) Then ZeroSt = 3
                If GSU.YVisible(0, 0) And GSU.YVisible(0, 1) And Not GSU.YVisible(0, 2) Then ZeroSt = 3

                If Not GSU.YVisible(0, 0) And Not GSU.YVisible(0, 1) And GSU.YVisible(0, 2) Then ZeroSt = 1
                If Not GSU.YVisible(0, 0) And GSU.YVisible(0, 1) And Not GSU.YVisible(0, 2) Then ZeroSt = 1
                If Not GSU.YVisible(0, 0) And GSU.YVisible(0, 1) And GSU.YVisible(0, 2) Then ZeroSt = 2
                If GSU.YVisible(0, 0) And GSU.YVisible(0, 1) And GSU.YVisible(0, 2) Then ZeroSt = 4


                For i = 1 To WBBlocks

                    ' Str adds a leading space for positive numbers, so labels read "channel, 3".
                    BlockStatus = Str(WBBlockList(i))

                    Print(1, "channel," & BlockStatus)
                    For Inc = 1 To ZeroSt
                        Print(1, ",")
                    Next
                Next
                PrintLine(1)
                BlockStatus = ""
                For i = 1 To WBBlocks
                    If PT.ChStatus(WBBlockList(i) - 1) = PTStatus.Fail_amp Then
                        BlockStatus = "Fail_amp"
                    ElseIf PT.ChStatus(WBBlockList(i) - 1) = PTStatus.Fail_open Then
                        BlockStatus = "Fail_open"
                    ElseIf PT.ChStatus(WBBlockList(i) - 1) = PTStatus.Fail_short Then
                        BlockStatus = "Fail_short"
                    ElseIf PT.ChStatus(WBBlockList(i) - 1) = PTStatus.Fail_UnKnown Then
                        BlockStatus = "Fail_Unknown"
                    ElseIf PT.ChStatus(WBBlockList(i) - 1) = PTStatus.StoppedByUser Then
                        BlockStatus = "Stopped By User"
                    ElseIf PT.ChStatus(WBBlockList(i) - 1) = PTStatus.Finished Then
                        BlockStatus = "Done"
                    ElseIf PT.ChStatus(WBBlockList(i) - 1) = PTStatus.InProgress Then
                        BlockStatus = "In Progress"
                    ElseIf PT.ChStatus(WBBlockList(i) - 1) = PTStatus.PauseAll Or PT.ChStatus(WBBlockList(i) - 1) = PTStatus.BlockPause Then
                        BlockStatus = "Paused"
                    End If
                    ' Unused channels get no status cell, so their label columns are not padded on
                    ' this row.
                    If PT.ChStatus(WBBlockList(i) - 1) <> PTStatus.NotUsed Then
                        Print(1, "Status=," & BlockStatus)
                        For Inc = 1 To ZeroSt
                            Print(1, ",")
                        Next
                    End If
                Next

                ' Ends the status row with a trailing comma.
                PrintLine(1, ",")
                For i = 1 To WBBlocks

                    Print(1, "DUT->," & PT.SpkrID(WBBlockList(i) - 1))
                    For Inc = 1 To ZeroSt
                        Print(1, ",")
                    Next
                    If i = WBBlocks Then
                        PrintLine(1)
                    End If
                Next
                ' Column-header row: for each channel, the time unit and "I[Amps]" if current is
                ' shown, then the time unit and labels with units for the visible SSPs.
                ' ViewParameter1/2 are 1-based into SSPLabels.
                For i = 1 To WBBlocks
                    If GSU.YVisible(0, 0) Then
                        Print(1, PT.TestTimeUnits(PT.Block(WBBlockList(i) - 1)) & ",I[Amps],")
                    End If
                    If (GSU.YVisible(0, 1) Or GSU.YVisible(0, 2)) Then Print(1, PT.TestTimeUnits(PT.Block(WBBlockList(i) - 1)))
                    If GSU.YVisible(0, 1) Then Print(1, "," & PT.SSPLabels(PT.ViewParameter1 - 1) & "[" & PT.SSPLabelUnits(PT.ViewParameter1 - 1) & "]")
                    If GSU.YVisible(0, 2) Then Print(1, "," & PT.SSPLabels(PT.ViewParameter2 - 1) & "[" & PT.SSPLabelUnits(PT.ViewParameter2 - 1) & "]")
                    If i = WBBlocks Then
                        PrintLine(1)
                    ElseIf GSU.YVisible(0, 1) Or GSU.YVisible(0, 2) Then
                        Print(1, ",")
                    End If
                Next

                ' PntInc is the reduction step, with a floor of 20. It is the margin from both
                ' ends inside which rows are never skipped (see the skip at the end of the time
                ' loop).
                If PT.ReduceExportData > 20 Then
                    PntInc = PT.ReduceExportData
                Else
                    PntInc = 20
                End If

                ' The first data row uses sample 0 of XData/YData and SSP point 1, which is why
                ' SSPPntNum starts at 2 below.
                For PntNumber = 1 To WBBlocks
                    If GSU.YVisible(0, 0) Then
                        ' Times are scaled by the multiplier for the channel's block so they match
                        ' the unit shown in the header.
                        Print(1, Format(XData(0, WBBlockList(PntNumber) - 1, 0) * PT.TimeUnitsMult(PT.Block(WBBlockList(PntNumber) - 1)), "0.00") & ",")
                    End If
                    If GSU.YVisible(0, 0) Then
                        Print(1, Format(YData(0, WBBlockList(PntNumber) - 1, 0), "0.00") & ",")
                    End If

                    If (GSU.YVisible(0, 1) Or GSU.YVisible(0, 2)) Then Print(1, Format(PT.SSPs(WBBlockList(PntNumber) - 1, 0, 1) * PT.TimeUnitsMult(PT.Block(WBBlockList(PntNumber) - 1)), "0.00"))
                    If GSU.YVisible(0, 1) Then Print(1, ",", Format(PT.SSPs(WBBlockList(PntNumber) - 1, PT.ViewParameter1, 1), "0.00"))
                    If GSU.YVisible(0, 2) Then Print(1, ",", Format(PT.SSPs(WBBlockList(PntNumber) - 1, PT.ViewParameter2, 1), "0.00"))
                    If PntNumber = WBBlocks Then
                        PrintLine(1)
                    ElseIf GSU.YVisible(0, 1) Or GSU.YVisible(0, 2) Then
                        Print(1, ",")
                    End If
                Next

                ' SSP points keep their own counter. It advances by one per written row, and only
                ' when an SSP column is visible, so SSP data is not thinned by the row skipping.
                SSPPntNum = 2
                For TimePoint = 1 To MaxTP
                    For i3 = 1 To WBBlocks
                        ' Rows past a channel's last timer point get empty time and current cells for
                        ' that channel.
                        If PT.TimerPointNum(WBBlockList(i3) - 1) >= TimePoint Then
                            ' Once a channel has passed its own last timer point, it writes two
                            ' empty cells instead of time and current.
                            x = XData(0, WBBlockList(i3) - 1, TimePoint) * PT.TimeUnitsMult(PT.Block(WBBlockList(i3) - 1))
                            If GSU.YVisible(0, 0) Then Print(1, Format(x, "0.0000") & ",")
                            x = 0
                            'plot average of ReduceExportData points
                            If (TimePoint < PT.ReduceExportData * 0.5) Or (TimePoint > MaxTP - PT.ReduceExportData) Or (PT.SmoothExport = False) Then
                                x = YData(0, WBBlockList(i3) - 1, TimePoint) * PT.ReduceExportData
                                PntCount = PT.ReduceExportData
                            Else
                                PntCount = 0
                                ' Averages a window of ReduceExportData samples centred on
                                ' TimePoint, counting only positive samples. Example:
                                ' ReduceExportData 10 at TimePoint 50 reads indices 45 through 54.
                                For AvgInc = 1 To PT.ReduceExportData
                                    If YData(0, WBBlockList(i3) - 1, CInt(TimePoint - PT.ReduceExportData / 2 + AvgInc - 1)) > 0 Then
                                        x = x + YData(0, WBBlockList(i3) - 1, CInt(TimePoint - PT.ReduceExportData / 2 + AvgInc - 1))
                                        PntCount = PntCount + 1
                                    End If
                                Next AvgInc
                            End If
                            ' No positive samples, or a zero sum, gives an empty current cell
                            ' rather than 0.
                            If PntCount > 0 And x > 0 Then
                                If GSU.YVisible(0, 0) Then Print(1, Format(x / PntCount, "0.00") & ",")
                            ElseIf GSU.YVisible(0, 0) Then
                                Print(1, ",")
                            End If
                        ElseIf GSU.YVisible(0, 0) Then
                            Print(1, ",,")
                        End If

                        If GSU.YVisible(0, 1) Or GSU.YVisible(0, 2) Then

                            ' Channels with fewer SSP points than the current row get empty cells
                            ' for SSP time and each visible parameter.
                            If SSPPntNum <= PT.SSPPntNumber(WBBlockList(i3) - 1) Then

                                Print(1, Format(PT.SSPs(WBBlockList(i3) - 1, 0, SSPPntNum) * PT.TimeUnitsMult(PT.Block(WBBlockList(i3) - 1)), "0.00") & ",")
                                If GSU.YVisible(0, 1) And SSPPntNum <= PT.SSPPntNumber(WBBlockList(i3) - 1) Then Print(1, Format(PT.SSPs(WBBlockList(i3) - 1, PT.ViewParameter1, SSPPntNum), "0.00") & ",")
                                If GSU.YVisible(0, 2) And SSPPntNum <= PT.SSPPntNumber(WBBlockList(i3) - 1) Then Print(1, Format(PT.SSPs(WBBlockList(i3) - 1, PT.ViewParameter2, SSPPntNum), "0.00") & ",")
                            Else
                                If GSU.YVisible(0, 1) Or GSU.YVisible(0, 2) Then Print(1, ",")
                                If GSU.YVisible(0, 1) Then Print(1, ",")
                                If GSU.YVisible(0, 2) Then Print(1, ",")
                            End If
                        End If

                        ' The last channel ends the CSV row.
                        If i3 = WBBlocks Then
                            PrintLine(1)
                            If GSU.YVisible(0, 2) Or GSU.YVisible(0, 1) Then SSPPntNum = SSPPntNum + 1
                        End If
                    Next i3
                    ' Once past half a window and more than PntInc away from both ends, the loop
                    ' jumps ahead by ReduceExportData samples after each row. The Next then adds
                    ' one more. This thins the middle of the record while the edges keep every
                    ' point.
                    If TimePoint > PT.ReduceExportData * 0.5 And TimePoint > PntInc And MaxTP - TimePoint > PntInc Then
                        TimePoint = TimePoint + PT.ReduceExportData
                    End If
                Next TimePoint


                FileClose(1)
                ' Marks the system as no longer running.
                PT.TestStatus = 1
                ' Opens Explorer on the default data folder, not necessarily the folder the file
                ' was saved in.
                System.Diagnostics.Process.Start("explorer.exe", SaveFilePath)

            Catch
                ' Any failure shows the message in the form title and logs it. All open files are
                ' then closed so the file number is free for the next export.
                Me.Text = "cmbPTBlockError " & ErrorToString() & KTString
                LogError("Error reading FileToolStripMenuItem Error = " & ErrorToString(), True, 0, 0)
                FileClose()
                Exit Sub
            End Try
            Exit Do
        Loop
    End Sub


    Private Sub GeneralSetupToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim input As String

        ' Prompts only when a setup password is configured. The typed text is compared with the
        ' password after Trim.
        If SetupPassword <> "" Then
            input = InputBox("Enter the password to proceed to General Setup", "Password Required")
            If input <> Trim(SetupPassword) Then
                MsgBox("You have entered an incorrect password.")
                Exit Sub
            End If
        End If

        frmPTSetup.Show()
        ' Show is non-modal, so this runs as soon as the setup form opens, not after the user
        ' edits it.
        WriteTestSetupInfo()
        Exit Sub
    End Sub

    Private Sub IOSetupToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles IOSetupToolStripMenuItem.Click
        Dim input As String

        If SetupPassword <> "" Then
            input = InputBox("Enter the password to proceed to I/O Setup", "Password Required")
            ' Unlike General Setup, this compares against the stored password without trimming it.
            If input <> SetupPassword Then
                MsgBox("You have entered an incorrect password.")
                Exit Sub
            End If
        End If
        IOSetup.Show()
    End Sub

    Private Sub CalibrationToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CalibrationToolStripMenuItem.Click
        Dim input As String
        If SetupPassword <> "" Then
            input = InputBox("Enter the password to proceed to Calibration.", "Password Required")
            If input <> SetupPassword Then
                MsgBox("You have entered an incorrect password.")
                Exit Sub
            End If
        End If
        ' BringToFront raises the form when it is already open behind the main window.
        frmPTCal.Show()
        frmPTCal.BringToFront()
    End Sub

End Class
