' Event handlers and helpers for the main life-test form: plot-axis edits recompute the graph
' window and call PlotData, a timer counts down to an automatic start, and closing is blocked
' while the run button reads "Stop LifeTest". Startup helpers fix the data store root, copy the
' program directory into it the first time, and trim the error log to its most recent lines. Other
' helpers fill the CSXFrmrCorr correction table, snap a frequency to the nearest FFT bin, and read
' or write three board ID strings in a small binary config file. Shared values such as PT, gsu,
' GN, BoardID and DataStoreRoot are read and changed in place by these members.
Option Strict Off
Option Explicit On

Imports LifeTest.GlobalsMod
Imports System.IO
Imports Microsoft.VisualBasic.Compatibility

Partial Friend Class PTMainForm
    Inherits System.Windows.Forms.Form

    Private Sub cmbPTPlotControl_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbMainBlockSelector.SelectedIndexChanged
        Exit Sub
        Dim N As Short
        Try
            cmbMainStatusPageBlockSelector.Text = cmbMainBlockSelector.Text
            cmbMainMeasFilter.Items.Clear()
            cmbMainMeasFilter.Items.Add("Show All")
            PT.ViewBlock = 100

            If cmbMainBlockSelector.Text = "All" Then
                _cmdPTBlockControl_0.Enabled = False
            Else
                For N = 0 To maxchannels - 1
                    If cmbMainBlockSelector.Text.Contains(Trim(PT.BlockName(PT.Block(N)))) Then

                        If PT.BlockStatus(PT.Block(N)) = PTBlockStatus.Blockpaused Or PT.ChStatus(N) = PTStatus.BlockPause Then
                            _cmdPTBlockControl_0.Text = "Resume"
                        ElseIf PT.BlockStatus(PT.Block(N)) = PTBlockStatus.BlockInProgress Then
                            _cmdPTBlockControl_0.Text = "Start"
                        ElseIf PT.ChStatus(N) = PTStatus.NewBlockWaitingToStart Then
                            _cmdPTBlockControl_0.Text = "Start"
                        Else
                            _cmdPTBlockControl_0.Text = "Pause"
                        End If

                        _cmdPTBlockControl_0.Enabled = True
                    End If
                Next N
            End If

            For N = 0 To maxchannels - 1

                If PT.ChStatus(N) <> PTStatus.NotUsed And (cmbMainBlockSelector.Text.Contains(Trim(PT.BlockName(PT.Block(N)))) Or cmbMainBlockSelector.Text = "All") Then
                    PT.View(N) = True
                    cmbMainMeasFilter.Items.Add((N + 1 + BaseChannel).ToString & " DUT " & PT.SpkrID(N))
                    PT.ViewBlock = PT.Block(N)

                Else
                    PT.View(N) = False
                End If
            Next N
            RefreshPTGraph = True
            PlotData(0, Nothing, 99, False)
        Catch
            LogError("Error mbPTPlotControl_SelectedIndexChanged Error = " & ErrorToString(), True, N + 1, PT.Block(N))
        End Try
        MainScreenSelectedBlockIndex = cmbMainBlockSelector.SelectedIndex - 1
    End Sub

    Public Sub SetPTMeter(ChNumb As Short, Peak As Single, DLevel As Single, I As Single)

        Try
            If PTMeterFormOpen = True Then
                If Peak <= 1.0# Then Peak = 1
                If DLevel <= 1 Then DLevel = 1

                If PT.ChStatus(ChNumb) = PTStatus.InProgress Then
                    frmPTMeter.RefreshStatus(ChNumb)
                Else
                    frmPTMeter.RefreshStatus(ChNumb)
                End If
            End If

        Catch
            LogError("Error SetPTMeter Error = " & ErrorToString(), True, ChNumb + 1, PT.Block(ChNumb))
        End Try

    End Sub

    Private Sub cmdPTBlock_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPTBlock.Click
        PTBlock.Show()
        PTBlock.BringToFront()
    End Sub

    ''' <summary>
    ''' Rounds FRQ to the centre of the nearest FFT bin, where bin width is SRate / FFTSize. For
    ''' example, SRate 48000 and FFTSize 1024 give a 46.875 Hz bin, so 1000 Hz becomes 1000 / 46.875
    ''' = 21.33, rounds to 21 and returns 984.375. Math.Round rounds exact halves to the even bin,
    ''' and the ByRef arguments are left unchanged.
    ''' </summary>
    Public Function FreqNearBin(ByRef FRQ As Single, ByRef FFTSize As Integer, ByRef SRate As Integer) As Single
        Dim BinW As Single
        BinW = SRate / FFTSize
        FreqNearBin = Math.Round(FRQ / BinW, 0) * BinW
    End Function

    ''' <summary>
    ''' Treats form termination the same as choosing Exit from the menu.
    ''' </summary>
    Private Sub Form_Terminate_Renamed()
        mnuExit_Click()
    End Sub

    Private Sub PTMainForm_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated

    End Sub

    Private Sub PTMainForm_Disposed(sender As Object, e As System.EventArgs) Handles Me.Disposed

    End Sub

    ''' <summary>
    ''' FormClosing cancels a user close while the test runs, so this check only catches closes with
    ''' other reasons. In that case mnuExit_Click is skipped and only the message box is shown.
    ''' </summary>
    Private Sub PTMainForm_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try
            If Run_PowerTest.Text = "Stop LifeTest" Then
                frmMyOKBox.Label1.Text = "Stop the test before you exit"
                frmMyOKBox.Show()
                Exit Sub
            End If
            mnuExit_Click()
        Catch
            LogError("Error PTMainForm_FormClosed Error = " & ErrorToString(), True, 0, 0)
        End Try


    End Sub

    Private Sub lblPTStat_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lblPTStat.Click
        ' lblPTStat is a control array, and the clicked label's index is also the channel number
        ' used in every PT array below.
        Dim Index As Short = lblPTStat.GetIndex(eventSender)
        Try
            ' Ignores clicks on channels whose block name is not in the status page selector text,
            ' and on channels whose block value equals maxchannels.
            If Not cmbMainStatusPageBlockSelector.Text.Contains(Trim(PT.BlockName(PT.Block(Index)))) Or PT.Block(Index) = maxchannels Then
                Exit Sub
            End If
            ' Only channels that are not running, not finished and not unused can be opened in
            ' ResetForm.
            If PT.ChStatus(Index) <> PTStatus.InProgress _
                And PT.ChStatus(Index) <> PTStatus.Finished _
                And PT.ChStatus(Index) <> PTStatus.NotUsed Then

                ' ResetChannel and InfoChannel, the channel ResetForm shows, are set before
                ' ResetForm is shown.
                ResetChannel = Index
                InfoChannel = Index
                ResetForm.Show()
            End If
        Catch
            LogError("Error lblPTStat_Click Error = " & ErrorToString(), True, 0, 0)
            Me.Text = "lblPTStatErr " & ErrorToString() & KTString
        End Try
    End Sub

    Public Sub mnuExport_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuExport.Click

    End Sub

    Public Sub mnuPTSetup_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuPTSetup.Click

    End Sub

    Private Sub PTBlock_Click()
        PTBlock.Show()
        PTBlock.BringToFront()
    End Sub

    ''' <summary>
    ''' CheckedChanged fires for the option being cleared as well as the one being set, so only the
    ''' newly checked option acts.
    ''' </summary>
    Private Sub OptPTStatShow_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles OptPTStatShow.CheckedChanged
        If eventSender.Checked Then
            Dim Index As Short = OptPTStatShow.GetIndex(eventSender)
            ' The block list is refreshed only while the run button reads "Run LifeTest", so it is
            ' not rebuilt during a test.
            If Run_PowerTest.Text = "Run LifeTest" Then
                cmbPTBlocks_SelectedIndexChanged(cmbMainStatusPageBlockSelector, New EventArgs())
            End If

        End If
    End Sub

    Private Sub PTAutoStart_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PTAutoStart.Tick
        ' Static keeps the count between ticks. It starts at 0, so the label counts down from 9 on
        ' the first tick and the start fires on the tenth tick.
        Static secondsLeft As Short
        Try
            secondsLeft = secondsLeft + 1

            txtGraphLabel.Text = "Power Test Will AutoStart in " & Str(10 - secondsLeft) & " Seconds.  Push the Cancel AutoStart button to stop"
            txtGraphLabel.Font = VB6.FontChangeSize(txtGraphLabel.Font, 9)
            txtGraphLabel.Visible = True
            ' Changing the run button's caption during the countdown lets that button serve as the
            ' cancel control.
            Run_PowerTest.Text = "Cancel Autostart"
            ' On the final tick the timer is stopped before the start so that it cannot fire
            ' again. The status is set to "Run LifeTest" first, and then the run button's click
            ' handler starts the test.
            If secondsLeft = 10 Then
                PTAutoStart.Enabled = False
                txtGraphLabel.Visible = False
                PTSetStatus("Run LifeTest")
                LogError("Auto Restart", False, 0, 0)
                Run_PowerTest_Click(Run_PowerTest, New EventArgs())
            End If
        Catch
            LogError("Error PTAutoStart_Tick Error = " & ErrorToString(), True, 0, 0)
        End Try

    End Sub

    ''' <summary>
    ''' The plot window is XMax minus the range up to XMax. For example, XMax 120 and range 60 give
    ''' XMin 60. While ReadingSettings is set, the handler returns early so that loading settings
    ''' does not trigger replots.
    ''' </summary>
    Private Sub PTPlotRange_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        If ReadingSettings Then Exit Sub
        Try
            ' Val returns 0 for non-numeric text, so text such as "abc" is rejected here as well
            ' as zero and negative ranges.
            If Val(PTPlotRange.Text) <= 0 Then
                MsgBox("Invalid Plot Range.  Must be > 0")
            Else
                gsu.XMax(GN, 0) = Val(PTPlotXMax.Text)
                gsu.XMin(GN, 0) = gsu.XMax(GN, 0) - Val(PTPlotRange.Text)
                PlotData(0, Nothing, 99, 0)
            End If
        Catch
            LogError("Error PTPlotRange_TextChanged Error = " & ErrorToString(), True, 0, 0)
        End Try
    End Sub
    Private Sub PTPlotXMax_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Try
            If ReadingSettings Then Exit Sub
            ' Unlike the range, an XMax of exactly 0 is accepted and only negatives are rejected.
            ' The window is then computed the same way as in PTPlotRange_TextChanged.
            If Val(PTPlotXMax.Text) < 0 Then
                MsgBox("Invalid X Max.  Must be >0.")
            Else
                gsu.XMax(GN, 0) = Val(PTPlotXMax.Text)
                gsu.XMin(GN, 0) = gsu.XMax(GN, 0) - Val(PTPlotRange.Text)
                PlotData(0, Nothing, 99, 0)
            End If
        Catch
            LogError("Error PTPlotXMax_TextChanged Error = " & ErrorToString(), True, 0, 0)
        End Try
    End Sub

    ''' <summary>
    ''' Sets every block's test time units to minutes with a multiplier of 1, and sets the graph's
    ''' XUM for GN to match.
    ''' </summary>
    Private Sub SetXUnits()
        XUnitsBtn.Text = "minutes"
        XUnitsBtn2.Text = "hours"
        For N As Short = 0 To PT.TotBlocks - 1
            PT.TestTimeUnits(N) = "mins"
            PT.TimeUnitsMult(N) = 1
        Next N
        gsu.XUM(GN, 0) = 1
    End Sub


    ''' <summary>
    ''' Returns False when the config file is missing. The file holds three strings written with
    ''' BinaryWriter, so each ReadString reads a length prefix followed by that many characters.
    ''' </summary>
    Public Function GetTop16SerialNumbersFromFile() As Boolean

        If Not My.Computer.FileSystem.FileExists(DataStoreRoot & "\ptsetup\config.bin") Then
            Return False
        End If
            ' Each string is staged through BoardIDString.Value before being copied into BoardID.
            Dim myReader As New BinaryReader( _
                File.Open(DataStoreRoot & "\ptsetup\config.bin", FileMode.Open))
        With myReader
            BoardIDString.Value = .ReadString
            BoardID(0) = BoardIDString.Value
            BoardIDString.Value = .ReadString
            BoardID(1) = BoardIDString.Value
            BoardIDString.Value = .ReadString
            BoardID(3) = BoardIDString.Value
            .Close()
        End With
    End Function
    ''' <summary>
    ''' FileMode.Open needs the file to exist already and throws otherwise. The three strings are
    ''' written over the start of the file, in the same length-prefixed format that
    ''' GetTop16SerialNumbersFromFile reads.
    ''' </summary>
    Public Sub WriteTop16SerialNumbersToFile()
        Dim myWriter As New BinaryWriter( _
                  File.Open(DataStoreRoot & "\ptsetup\config.bin", FileMode.Open))

        With myWriter

            BoardIDString.Value = BoardID(0)
            .Write(BoardIDString.Value)
            BoardIDString.Value = BoardID(1)
            .Write(BoardIDString.Value)
            BoardIDString.Value = BoardID(2)
            .Write(BoardIDString.Value)
            .Close()
        End With
        ' All three file timestamps are then set to the same fixed value.
        Dim FileDate As Date = "03/13/2009"
        SetFileAccessedDate(DataStoreRoot & "\ptsetup\config.bin", FileDate, True)
        SetFileCreatedDate(DataStoreRoot & "\ptsetup\config.bin", FileDate, True)
        SetFileModifiedDate(DataStoreRoot & "\ptsetup\config.bin", FileDate, True)
    End Sub


    ''' <summary>
    ''' Builds CSXFrmrCorr, indexed by row A or B (0 to 400) and by X * 10, where X runs from 0 to
    ''' 50 in steps of 0.1. Every entry is C / X floored at 1. Under Option Strict Off the Single X
    ''' * 10 is converted to an integer index by rounding, which absorbs the drift that builds up
    ''' from adding 0.1.
    ''' </summary>
    Public Sub LoadCSXSaturationCorr()
        Dim X, A, B, C As Single

        ' Single approximation of e, used as the base of the exponential curves below.
        Dim E As Single = 2.71828174
        Dim V1, V1b, V2, X4 As Single

        ' For X up to 2 the correction is 1 for every row.
        For X = 0 To 2 Step 0.1
            For A = 0 To 400
                CSXFrmrCorr(A, X * 10) = 1
            Next
        Next
        For X = 2.1 To 50 Step 0.1
            ' Rows 0 to 20 use a single exponential curve with no blending.
            For B = 0 To 20
                C = 0.2365 * E ^ (0.9533 * X)
                CSXFrmrCorr(B, X * 10) = C / X
                If CSXFrmrCorr(B, X * 10) < 1 Then CSXFrmrCorr(B, X * 10) = 1
            Next
            V1 = 0.2822 * E ^ (0.8252 * X)
            V1b = 0.2365 * E ^ (0.9533 * X)
            ' Each band of rows blends linearly from the curve used at the band's start (V1b) to
            ' the next curve (V1). For example, row 25 gives V1b + (V1 - V1b) / 10 * 5, halfway
            ' between the two curves.
            For A = 21 To 30
                C = V1b + (V1 - V1b) / 10 * (A - 20)
                CSXFrmrCorr(A, X * 10) = C / X
                If CSXFrmrCorr(A, X * 10) < 1 Then CSXFrmrCorr(A, X * 10) = 1
            Next
            V1 = 0.3354 * E ^ (0.7071 * X)
            V1b = 0.2822 * E ^ (0.8252 * X)
            For A = 31 To 40
                C = V1b + (V1 - V1b) / 10 * (A - 30)
                CSXFrmrCorr(A, X * 10) = C / X
                If CSXFrmrCorr(A, X * 10) < 1 Then CSXFrmrCorr(A, X * 10) = 1
            Next
            V1 = 0.3772 * E ^ (0.6328 * X)
            V1b = 0.3354 * E ^ (0.7071 * X)
            ' This band starts at row 40, so it replaces the value the previous loop wrote there
            ' and divides by 9 rather than 10.
            For A = 40 To 49
                C = V1b + (V1 - V1b) / 9 * (A - 40)
                CSXFrmrCorr(A, X * 10) = C / X
                If CSXFrmrCorr(A, X * 10) < 1 Then CSXFrmrCorr(A, X * 10) = 1
            Next
            V1 = 0.0059 * X ^ 4 - 0.0597 * X ^ 3 + 0.2004 * X ^ 2 + 0.7445 * X + 0.0742
            V1b = 0.3772 * E ^ (0.6328 * X)
            ' Rows 50 to 100 blend toward a quartic in X. The step factor (A - 49) / 51 gives 1/51
            ' at row 50 and reaches the full quartic at row 100.
            For A = 50 To 100
                C = V1b + (V1 - V1b) / 51 * (A - 49)
                CSXFrmrCorr(A, X * 10) = C / X
                If CSXFrmrCorr(A, X * 10) < 1 Then CSXFrmrCorr(A, X * 10) = 1
            Next

            V1 = 0.0203 * X ^ 2 + 0.8388 * X + 0.2388
            V1b = 0.0059 * X ^ 4 - 0.0597 * X ^ 3 + 0.2004 * X ^ 2 + 0.7445 * X + 0.0742
            For A = 101 To 200
                C = V1b + (V1 - V1b) / 100 * (A - 100)
                CSXFrmrCorr(A, X * 10) = C / X
                If CSXFrmrCorr(A, X * 10) < 1 Then CSXFrmrCorr(A, X * 10) = 1
            Next
            V1 = 1.0345 * X - 0.011
            V1b = 0.0203 * X ^ 2 + 0.8388 * X + 0.2388
            ' The last band blends to a straight line in X across 200 rows, ending at row 400.
            For A = 201 To 400
                C = V1b + (V1 - V1b) / 200 * (A - 200)
                CSXFrmrCorr(A, X * 10) = C / X
                If CSXFrmrCorr(A, X * 10) < 1 Then CSXFrmrCorr(A, X * 10) = 1
            Next

        Next


    End Sub


    ''' <summary>
    ''' Returns without any prompt while autoresetting is set. Otherwise, if the file is missing it
    ''' is created empty first, so FileInfo.Length can be read.
    ''' </summary>
    Private Sub CleanErrLogIfTooLong()
        If autoresetting Then Exit Sub
        If Not My.Computer.FileSystem.FileExists(DataStoreRoot & "\err log.txt") Then
            FileOpen(1, DataStoreRoot & "\err log.txt", OpenMode.Output)
            FileClose(1)
        End If
        Dim fi As New IO.FileInfo(DataStoreRoot & "\err log.txt")
        Dim length As Long = fi.Length
        Dim message(100) As String
        ' Above 100000 bytes the user is asked before the log is cut down.
        If length > 100000 Then
            Dim result As MsgBoxResult = MsgBox("The Message File (Err Log.txt) is very big.  Do you want to replace it with a new file showing just the last 100 lines of the file?", MsgBoxStyle.YesNo)
            If result = MsgBoxResult.No Then Exit Sub
            Dim I As Short = 0
            Dim sr As New StreamReader(DataStoreRoot & "\err log.txt")
            message(I) = sr.ReadLine()
            Do Until message(I) Is Nothing
                I = (I + 1) Mod 100
                message(I) = sr.ReadLine()
            Loop
            ' The slot after the Nothing slot holds the oldest surviving line, so writing from
            ' there around the ring keeps file order.
            I = (I + 1) Mod 100
            sr.Close()
            ' False makes the StreamWriter replace the old file rather than append to it.
            Dim sw As New StreamWriter(DataStoreRoot & "\err log.txt", False)
            For J As Short = 0 To 99
                sw.WriteLine(message((I + J) Mod 100))
            Next J
            sw.Close()
        End If

    End Sub

    ''' <summary>
    ''' The data store root is always this fixed folder. The folder's existence is the only marker
    ''' of setup, so the one-time copy from the program directory runs only when the folder is
    ''' absent. It runs with overWrite False.
    ''' </summary>
    Private Sub SetDataStore()
        DataStoreRoot = "C:\LifeTest Data Store"
        If Not My.Computer.FileSystem.DirectoryExists("C:\LifeTest Data Store") Then
            My.Computer.FileSystem.CreateDirectory("C:\LifeTest Data Store")
            MsgBox("LifeTest needs to create a public data store so all users can have access to data files.  This will only happen once.  The data files in the program root directory will be copied to C:\LifeTest Data Store.  All cal files, data files, etc. from this point forward will be read from and written to the public data store.  Copying of the existing data may take a minute.  LifeTest will start as usual when the copying is done.")
            RecursiveDirectoryCopy(My.Application.Info.DirectoryPath, DataStoreRoot, True, False)
        End If


    End Sub


    Private Sub RecursiveDirectoryCopy(ByVal sourceDir As String, _
                     ByVal destDir As String, _
                     ByVal fRecursive As Boolean, _
                     ByVal overWrite As Boolean)

        ' Both paths get a trailing separator so that destDir & name and the Replace of sourceDir
        ' with destDir in file paths produce correctly joined paths.
        If Not sourceDir.EndsWith(Path.DirectorySeparatorChar.ToString) Then _
           sourceDir &= Path.DirectorySeparatorChar

        If Not destDir.EndsWith(Path.DirectorySeparatorChar.ToString) Then _
            destDir &= Path.DirectorySeparatorChar

        Dim CurDir As System.IO.DirectoryInfo = _
        New System.IO.DirectoryInfo(destDir)
        If Not CurDir.Exists Then CurDir.Create()
        CurDir = Nothing 'Destroy

        ' Subfolders are copied depth-first, before the files at the current level.
        If fRecursive = True Then
            Dim dirs() As String = System.IO.Directory.GetDirectories(sourceDir)
            Dim aDir As String
            For Each aDir In dirs
                Dim curSrcDirInfo As System.IO.DirectoryInfo = _
                New System.IO.DirectoryInfo(aDir)
                CurDir = _
                New System.IO.DirectoryInfo(destDir & curSrcDirInfo.Name)
                If Not CurDir.Exists Then CurDir.Create()
                Call RecursiveDirectoryCopy( _
                                curSrcDirInfo.FullName, _
                                CurDir.FullName, _
                                fRecursive, _
                                overWrite)
                'Destroy
                curSrcDirInfo = Nothing
                CurDir = Nothing
            Next aDir
        End If

        Dim files() As String = System.IO.Directory.GetFiles(sourceDir)
        Dim aFile As String
        For Each aFile In files
            Dim curSrcFile As System.IO.FileInfo = New System.IO.FileInfo(aFile)
            Dim curDstFile As System.IO.FileInfo = _
            New System.IO.FileInfo(Replace(aFile, sourceDir, destDir))
            ' Exclusions apply only to files missing at the destination. Those are skipped when
            ' any folder name in their path contains "TroubleShooting" or when their extension
            ' matches one in the list, and the match is case-sensitive.
            If Not curDstFile.Exists Then
                If Not curSrcFile.DirectoryName.Contains("TroubleShooting") And Not (curDstFile.Extension = ".exe" Or curDstFile.Extension = ".exe" Or curDstFile.Extension = ".dll" Or curDstFile.Extension = ".csv" Or curDstFile.Extension = ".xlsx" Or curDstFile.Extension = ".vb") Then
                    curSrcFile.CopyTo(curDstFile.FullName, overWrite)
                End If
            ElseIf curSrcFile.Length <> curDstFile.Length AndAlso overWrite Then
                curSrcFile.CopyTo(curDstFile.FullName, overWrite)
            ElseIf curSrcFile.Length <> curDstFile.Length AndAlso Not overWrite Then
                Debug.WriteLine(curSrcFile.FullName & " Not copied.")
            End If


            'Destroy
            curSrcFile = Nothing
            curDstFile = Nothing
        Next aFile

    End Sub


    ''' <summary>
    ''' Cancels only user-initiated closes while the run button reads "Stop LifeTest". Closes for
    ''' other reasons, such as a Windows shutdown, continue to FormClosed.
    ''' </summary>
    Private Sub PTMainForm_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If Run_PowerTest.Text = "Stop LifeTest" And e.CloseReason = CloseReason.UserClosing Then
            frmMyOKBox.Label1.Text = "Stop the test before you exit"
            frmMyOKBox.Show()
            e.Cancel = True
        End If

    End Sub
End Class
