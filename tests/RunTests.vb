Imports System.Drawing
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Threading

''' <summary>
''' Running a life test from the main window in demo mode: the Run/Stop LifeTest button, the block
''' Pause/Resume and Reset buttons, the restart readers and the e-mail report, and the files the
''' run writes and the start reads back.
''' </summary>
Public Class RunTests
    Implements IDisposable

    ''' <summary>
    ''' After each test the program is left as a start on an empty data store leaves it: the
    ''' arrays sized anew by InitGlobals, no blocks, every channel free.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Ui.Run(Sub()
                   ' With no names, SetUpBlocks runs only its channel loop and leaves TotBlocks at
                   ' 0. Every channel is then marked NotUsed with Block = maxchannels, and
                   ' WriteTestSetupInfo stores that empty setup, so the next test starts from it.
                   Program.Main().InitGlobals()
                   SetUpBlocks()
               End Sub)
    End Sub

    ''' <summary>
    ''' All file paths in these tests are built under this root: the logs, PT_Status.txt, Err
    ''' Log.txt and the SSP Data folder.
    ''' </summary>
    Private Shared ReadOnly Property Store As String
        Get
            Return GlobalsMod.DataStoreRoot
        End Get
    End Property

    ''' <summary>
    ''' Blocks of two channels each (block b on channels 2b and 2b + 1) as a saved block setup
    ''' leaves them: PTBlock's SaveBlock gives every channel the block's voltage (sqrt(P * Z)) and
    ''' the status NewBlockWaitingToStart with BlockStatus 2, and writes the setup and the block
    ''' header through WriteTestSetupInfo. The I/O setup has given every channel the sound card, as
    ''' IOSetup's device boxes do. All other channels are free.
    ''' </summary>
    Private Shared Sub SetUpBlocks(ByVal ParamArray names() As String)
        ' Every channel is reset first, not only the ones the names will use, so channels a
        ' previous test gave to a block do not stay attached. Block = maxchannels is the
        ' free-channel marker; the restart test asserts it for channel 4.
        For ch = 0 To GlobalsMod.maxchannels - 1
            ' Index 0 is the first play and capture device listed, given to every channel alike.
            Play_Rec.ADev.PlayDeviceNameForChannel(ch) = Play_Rec.ADev.AllPlayDeviceNames(0)
            Play_Rec.ADev.CapDeviceNameForChannel(ch) = Play_Rec.ADev.AllCapDeviceNames(0)
            GlobalsMod.PT.Block(ch) = GlobalsMod.maxchannels
            GlobalsMod.PT.ChStatus(ch) = GlobalsMod.PTStatus.NotUsed
        Next
        ' Called only after every channel has its device names, so the audio setup sees the full
        ' assignment.
        Play_Rec.SetUpAudioDevices()
        ' The data arrays start empty, as InitGlobals leaves them, whatever other tests left.
        GlobalsMod.InitializeData(0, 0, 0)
        ' The selector built by UpDatecmbPTPlotControl lists "All" first and then one entry per
        ' block, so TotBlocks also fixes its length.
        GlobalsMod.PT.TotBlocks = names.Length
        ' Block b takes channels 2b and 2b + 1. With ("A", "B"), A gets channels 0 and 1 and B
        ' gets 2 and 3, so 2 * names.Length must not exceed maxchannels.
        For b As Short = 0 To names.Length - 1
            GlobalsMod.PT.BlockName(b) = names(b)
            GlobalsMod.PT.SignalName(b) = "Pink Noise.wav"
            GlobalsMod.PT.NomImp(b) = 8
            ' 8 W into the nominal 8 Ω gives sqrt(8 * 8) = 8 V, which matches BlkVoltage and each
            ' channel's Voltage. This is why the label ends in "8.00W (8.00Vrms)".
            GlobalsMod.PT.InitPower(b) = 8
            GlobalsMod.PT.PowerUnits(b) = "Watts"
            GlobalsMod.PT.BlkVoltage(b) = 8
            ' A multiplier of 1 with "mins" and a total of 600 makes the time-left label start
            ' just under 600 once the run begins.
            GlobalsMod.PT.TimeUnitsMult(b) = 1
            GlobalsMod.PT.TestTimeUnits(b) = "mins"
            GlobalsMod.PT.TotTestTime(b) = 600
            GlobalsMod.PT.RecSamples(b) = GlobalsMod.GlobalRecSamps
            GlobalsMod.PT.LogVoltage(b) = True
            ' SSP monitoring, e-mail notices and remote reports are off unless a test turns them
            ' on after this call.
            GlobalsMod.PT.UseSSPMon(b) = 0
            GlobalsMod.PT.EmailNotifyPeriod(b) = 0
            GlobalsMod.PT.RemoteReportPeriod(b) = 0
            GlobalsMod.PT.MTRecLength(b) = 16384
            GlobalsMod.PT.RefImpAvgs(b) = 1
            GlobalsMod.PT.BlockStatus(b) = 2
            GlobalsMod.PT.BlockMaxTimerPoint(b) = 0
            ' All 101 address slots (0 to 100) are cleared, so a block mails no one unless a test
            ' fills a slot.
            For lp = 0 To 100
                GlobalsMod.ReportingAddresses(b, lp) = ""
            Next
            For ch = 2 * b To 2 * b + 1
                GlobalsMod.PT.Block(ch) = b
                GlobalsMod.PT.ChStatus(ch) = GlobalsMod.PTStatus.NewBlockWaitingToStart
                GlobalsMod.PT.Voltage(ch) = 8
                ' The speaker ID is the block name, "-" and the channel, e.g. "RunJob1-0" for
                ' channel 0 of RunJob1.
                GlobalsMod.PT.SpkrID(ch) = names(b) & "-" & ch
                GlobalsMod.PT.StartYear(ch) = Today.Year
                ' Zero points and zero times match a block that has been saved but never started.
                GlobalsMod.PT.TimerPointNum(ch) = 0
                GlobalsMod.PT.TestStartTime(ch) = 0
                GlobalsMod.PT.TestLastTime(ch) = 0
                GlobalsMod.PT.TotPauseTime(ch) = 0
            Next
        Next
        ' The setup is written to the store so that a run, or a read-back after InitGlobals, finds
        ' these blocks.
        GlobalsMod.WriteTestSetupInfo()
        ' Rebuilds the block selector. Index 1 is then the first block and index 0 is "All", which
        ' is why tests set SelectedIndex afterwards.
        GlobalsMod.UpDatecmbPTPlotControl()
    End Sub

    ''' <summary>A step that runs the given seconds after the step before it (or the click).</summary>
    Private Shared Function At(ByVal seconds As Double, ByVal act As Action) As Tuple(Of Func(Of Double, Boolean), Action)
        ' The condition gets the seconds elapsed since the previous step ran, or since RunLifeTest
        ' began. At(1.0, x) therefore fires on the first tick at least 1 s after the step before
        ' it.
        Return Tuple.Create(Of Func(Of Double, Boolean), Action)(Function(t As Double) t >= seconds, act)
    End Function

    ''' <summary>A step that runs once the condition holds, after the step before it.</summary>
    Private Shared Function Once(ByVal condition As Func(Of Boolean), ByVal act As Action) As Tuple(Of Func(Of Double, Boolean), Action)
        ' The elapsed time is ignored; only the condition decides when the step fires.
        Return Tuple.Create(Of Func(Of Double, Boolean), Action)(Function(t As Double) condition(), act)
    End Function

    ''' <summary>
    ''' Clicks Run LifeTest, which returns only when the run loop ends. The steps run in turn from
    ''' timers ticking inside the loop, one timer a step: a timer does not tick again while its own
    ''' Tick runs, and a step's click can run a nested run loop. The last step stops the test.
    ''' Should the loop not end, the test state is set to stopped after a minute so that the
    ''' program is left idle, and the test fails.
    ''' </summary>
    Private Shared Sub RunLifeTest(ByVal main As PTMainForm, ByVal ParamArray steps() As Tuple(Of Func(Of Double, Boolean), Action))
        ' The count of steps run so far. A step's timer acts only while done equals its index,
        ' which keeps the steps in order even though all timers tick at once.
        Dim done As Integer = 0
        Dim hung As Boolean = False
        ' Set before the timers start, so the first step's elapsed time and the one-minute safety
        ' both count from here.
        Dim lastStep As Date = Now
        Dim timers As New List(Of System.Windows.Forms.Timer)
        ' The loop runs to steps.Length inclusive. This makes one timer per step plus one more,
        ' the safety timer, at index steps.Length.
        For i = 0 To steps.Length
            ' Each handler needs its own copy of the loop value. Without it, every closure could
            ' read the final value and all of them would act as the safety timer.
            Dim index = i
            Dim t As New System.Windows.Forms.Timer With {.Interval = 100}
            AddHandler t.Tick, Sub()
                                   If index = steps.Length Then
                                       ' The safety: a minute after the last step that ran.
                                       If (Now - lastStep).TotalSeconds < 60 Then Exit Sub
                                       ' The safety timer stops itself so that it fires once.
                                       ' Setting TestStatus to 1 marks the test stopped, which
                                       ' lets the loop end and PerformClick return.
                                       t.Stop()
                                       hung = True
                                       GlobalsMod.PT.TestStatus = 1
                                   ElseIf done = index AndAlso steps(index).Item1((Now - lastStep).TotalSeconds) Then
                                       ' The timer stops before its action, so the step cannot
                                       ' fire twice. done is raised before Invoke, so the next
                                       ' step's timer can act even while this click is still
                                       ' inside a nested loop such as a message box.
                                       t.Stop()
                                       done += 1
                                       lastStep = Now
                                       steps(index).Item2.Invoke()
                                   End If
                               End Sub
            timers.Add(t)
        Next
        ' All timers must run before the click, because PerformClick does not return until the run
        ' loop ends.
        timers.ForEach(Sub(t) t.Start())
        Try
            main.Run_PowerTest.PerformClick()
        Finally
            ' Disposed even if the click throws, so no timer from this run can tick into a later
            ' test.
            timers.ForEach(Sub(t) t.Dispose())
        End Try
        ' Checked before the count so that a hung run reports how many steps had finished.
        Assert.False(hung, "the run did not go on to its end: steps done " & done)
        Assert.Equal(steps.Length, done)
    End Sub

    Private Shared Function LogName(ByVal blk As String, ByVal ch As Integer, ByVal ext As String) As String
        ' For example, LogName("RunJob1", 0, ".log") gives Store & "\PT Logfiles\RunJob1_0.log".
        Return Store & "\PT Logfiles\" & blk & "_" & ch & ext
    End Function

    ''' <summary>The X,Y pairs of a .log file: an Int32 last point index, then X and Y Singles.</summary>
    Private Shared Function LoggedPoints(ByVal fname As String) As List(Of PointF)
        Dim pts As New List(Of PointF)
        Using r As New BinaryReader(File.OpenRead(fname))
            ' Skips the Int32 header. Each pair after it is 8 bytes, so a file of 4 + 8n bytes
            ' yields n points.
            r.ReadInt32()
            While r.BaseStream.Position < r.BaseStream.Length
                pts.Add(New PointF(r.ReadSingle(), r.ReadSingle()))
            End While
        End Using
        Return pts
    End Function

    Private Shared Function StatusFile() As String
        ' Trimmed so that a trailing newline does not spoil the comparisons. The tests expect "0"
        ' while running and "1" once stopped.
        Return File.ReadAllText(Store & "\PT_Status.txt").Trim()
    End Function

    Private Shared Function ErrorsLogged(ByVal before As Long) As String
        Dim text = File.ReadAllText(Store & "\Err Log.txt")
        ' Only the text after the first `before` characters is examined, with `before` clamped to
        ' the current length so a shorter log gives an empty tail. Lines containing "Error" are
        ' joined with LF, so "" means none were logged.
        Return String.Join(vbLf, text.Substring(CInt(Math.Min(before, text.Length))).Split({vbCrLf, vbLf}, StringSplitOptions.RemoveEmptyEntries).Where(Function(l) l.Contains("Error")))
    End Function

    Private Shared Function ErrLogLength() As Long
        ' Counted in characters, like the Substring in ErrorsLogged. A missing file counts as 0,
        ' so any errors it later gets are all new.
        Return If(File.Exists(Store & "\Err Log.txt"), File.ReadAllText(Store & "\Err Log.txt").Length, 0)
    End Function

    <Fact>
    Public Sub RunLifeTestMeasuresEveryChannelLogsAndPlotsThePoints()
        ' Program.Main() supplies the main form that every click and label check uses.
        Dim main = Program.Main()
        Ui.Run(Sub()
                   SetUpBlocks("RunJob1")
                   ' Index 1 is RunJob1, because index 0 is "All".
                   main.cmbMainBlockSelector.SelectedIndex = 1
                   ' The error log length before the run, so that only errors written during this
                   ' test are checked at the end.
                   Dim errStart = ErrLogLength()
                   Dim label0 = "", label1 = "", button = "", status = "", points0 = 0, size0 = 0L, size1 = 0L
                   ' Runs once channel 0 has at least two points. It records the point count and
                   ' the .log size as the baseline for growth.
                   Dim firstLook = Sub()
                                       points0 = GlobalsMod.PT.TimerPointNum(0)
                                       size0 = New FileInfo(LogName("RunJob1", 0, ".log")).Length
                                   End Sub
                   ' Reads the labels, button and status file while the run is still live, then
                   ' clicks the same button, which now reads Stop, to end it.
                   Dim lastLookAndStop = Sub()
                                             label0 = main._lblPTStat_0.Text : label1 = main._lblPTStat_1.Text
                                             button = main.Run_PowerTest.Text : status = StatusFile()
                                             size1 = New FileInfo(LogName("RunJob1", 0, ".log")).Length
                                             main.Run_PowerTest.PerformClick()
                                         End Sub
                   ' The second step waits for two points beyond the first look on channel 0 and
                   ' for four on channel 1. The log must therefore have grown between the two size
                   ' readings.
                   RunLifeTest(main,
                       Once(Function() GlobalsMod.PT.TimerPointNum(0) >= 2, firstLook),
                       Once(Function() GlobalsMod.PT.TimerPointNum(0) >= points0 + 2 And GlobalsMod.PT.TimerPointNum(1) >= 4, lastLookAndStop))

                   ' While it ran: both channels in progress, the button offers Stop, PT_Status.txt
                   ' says running (0), and the log grew by one X,Y pair a point.
                   Assert.Equal("Ch 1  OK/In Progress", label0)
                   Assert.Equal("Ch 2  OK/In Progress", label1)
                   Assert.Equal("Stop LifeTest", button)
                   Assert.Equal("0", status)
                   ' size0 is at least the 4-byte header plus one 8-byte X,Y pair. size1 > size0
                   ' shows that points were appended during the run.
                   Assert.True(size1 > size0 And size0 >= 4 + 8, "log sizes " & size0 & " -> " & size1)
                   ' This label carries channel 0's speaker ID as SetUpBlocks built it.
                   Assert.Equal("RunJob1-0", main._lblPTStat_24.Text)
                   ' Val reads the leading number. With 600 mins in total and only seconds run,
                   ' the time left lies between 599 and 600.
                   Assert.InRange(Val(main._lblTimeLeft_0.Text), 599.0, 600.0)
                   Assert.EndsWith("mins/8.00W (8.00Vrms)", main._lblTimeLeft_0.Text)

                   ' Every channel was measured (the demo current is V / Z = 1 A on channel 0) and
                   ' logged, with its voltage.
                   For ch = 0 To 1
                       ' Channel 0 reached at least points0 + 2 ≥ 4 points and channel 1 at least
                       ' 4, so 3 is a safe lower bound for both.
                       Assert.True(GlobalsMod.PT.TimerPointNum(ch) >= 3)
                       Dim pts = LoggedPoints(LogName("RunJob1", ch, ".log"))
                       ' The file may hold more pairs than the count, but never fewer.
                       Assert.True(pts.Count >= GlobalsMod.PT.TimerPointNum(ch))
                       ' The .vlog holds a 4-byte header plus one 4-byte Single per point, the
                       ' same count as the .log. Five points, for example, make 4 + 20 = 24 bytes.
                       Assert.Equal(4 + 4 * pts.Count, New FileInfo(LogName("RunJob1", ch, ".vlog")).Length)
                       ' X is elapsed test time, so logged X values must never decrease.
                       For k = 1 To pts.Count - 1
                           Assert.True(pts(k).X >= pts(k - 1).X)
                       Next
                   Next
                   ' Compared to 3 decimals: 8 V across 8 Ω gives 1 A on channel 0.
                   Assert.Equal(1.0!, GlobalsMod.YData(0, 0, 2), 3)
                   Assert.True(GlobalsMod.XData(0, 0, 2) > GlobalsMod.XData(0, 0, 1))

                   ' The graph shows the points: the current pen has drawn at the place of a point.
                   Dim bm = CType(main.graph.Image, Bitmap)
                   ' The point's X is scaled by GSU.XUM for trace 0 before being turned into a
                   ' pixel column, just as the graph draws it. Y goes straight to a row.
                   Dim px = CInt(GlobalsMod.GraphXPixel(0, GlobalsMod.XData(0, 0, 2) * GlobalsMod.GSU.XUM(0, 0), main.graph.Width))
                   Dim py = CInt(GlobalsMod.GraphYPixel(0, 0, GlobalsMod.YData(0, 0, 2), main.graph.Height))
                   Dim drawn = False
                   ' A 5×5 square around the point is searched, so rounding in the pixel mapping
                   ' or line width does not miss the pen color.
                   For x = Math.Max(0, px - 2) To Math.Min(bm.Width - 1, px + 2)
                       For y = Math.Max(0, py - 2) To Math.Min(bm.Height - 1, py + 2)
                           If bm.GetPixel(x, y).ToArgb() = GlobalsMod.MypenY0.Color.ToArgb() Then drawn = True
                       Next
                   Next
                   Assert.True(drawn, "no curve at pixel " & px & "," & py)
                   ' No new line containing "Error" appeared in Err Log.txt during the run.
                   Assert.Equal("", ErrorsLogged(errStart))
               End Sub)
    End Sub

    <Fact>
    Public Sub StopLifeTestEndsTheLoopWritesTheFinalLogsAndSetsStopped()
        Dim main = Program.Main()
        Ui.Run(Sub()
                   ' Two blocks on channels 0 to 3, so Stop meets more than one running block.
                   SetUpBlocks("RunJob2A", "RunJob2B")
                   main.cmbMainBlockSelector.SelectedIndex = 1
                   ' Set to "Yes" only for this run and put back to "OK" in Finally, even if the
                   ' run fails, so later tests start from "OK".
                   Ui.MessageBoxButton = "Yes"
                   Try
                       ' A single step: once all four channels have three points, the button,
                       ' which now reads Stop, is clicked.
                       RunLifeTest(main, Once(Function() Enumerable.Range(0, 4).All(Function(ch) GlobalsMod.PT.TimerPointNum(ch) >= 3), AddressOf main.Run_PowerTest.PerformClick))
                   Finally
                       Ui.MessageBoxButton = "OK"
                   End Try

                   ' With two blocks running, Stop asks first and then stops them all. The click
                   ' returned, so the loop has ended; the button offers Run again and PT_Status.txt
                   ' says stopped (1), so the next start does not restart the test.
                   Assert.Contains(Ui.TakeMessages(), Function(m) m.StartsWith("This is a Global Stop Button.  More than one block is running."))
                   Assert.Equal("Run LifeTest", main.Run_PowerTest.Text)
                   Assert.Equal(1, GlobalsMod.PT.TestStatus)
                   Assert.Equal("1", StatusFile())
                   Assert.Equal("Ch 1  OK/Paused", main._lblPTStat_0.Text)
                   ' After a global stop every channel of both blocks is PauseAll, not reset.
                   For ch = 0 To 3
                       Assert.Equal(GlobalsMod.PTStatus.PauseAll, CType(GlobalsMod.PT.ChStatus(ch), GlobalsMod.PTStatus))
                       ' Final: the header names the last pair in the file, and every point in
                       ' memory is in it.
                       Dim fname = LogName(GlobalsMod.PT.BlockName(ch \ 2), ch, ".log")
                       Dim pts = LoggedPoints(fname)
                       Using r As New BinaryReader(File.OpenRead(fname))
                           ' The header holds the index of the last pair, not the count. Five
                           ' pairs give 4.
                           Assert.Equal(pts.Count - 1, r.ReadInt32())
                       End Using
                       Assert.True(GlobalsMod.PT.TimerPointNum(ch) >= 2)
                       ' Exact Single equality holds because the file stores the same Singles that
                       ' are in memory.
                       For k = 0 To GlobalsMod.PT.TimerPointNum(ch) - 1
                           Assert.Equal(GlobalsMod.XData(0, ch, k), pts(k).X)
                           Assert.Equal(GlobalsMod.YData(0, ch, k), pts(k).Y)
                       Next
                   Next
               End Sub)
    End Sub

    <Fact>
    Public Sub PauseResumeAndResetOneBlockWhileTheOtherRuns()
        Dim main = Program.Main()
        Ui.Run(Sub()
                   SetUpBlocks("RunJob3A", "RunJob3B")
                   main.cmbMainBlockSelector.SelectedIndex = 1
                   ' Shorthand for a channel's point count, read live at each step.
                   Dim PTs = Function(ch As Integer) GlobalsMod.PT.TimerPointNum(ch)
                   Dim buttons As New List(Of String), a1 = 0, b1 = 0, a2 = 0, b2 = 0, b3 = 0, pauseTime = 0.0, aStatus = 0, aLabel = ""
                   Dim bPilot As Single() = Nothing, aPilot = 0
                   ' The pilot-tone point count per channel, used to order the steps below.
                   Dim pilots = Function(ch As Integer) GlobalsMod.PT2.PilotTonePtNum(ch)
                   ' Both blocks take a pilot-tone impedance at every point.
                   For b = 0 To 1
                       ' Period 0 makes each block take a pilot-tone impedance at every point, so
                       ' pilot points grow along with the measured points.
                       GlobalsMod.PT2.CheckImpWithPilotTone(b) = True
                       GlobalsMod.PT2.PilotTonePeriod(b) = 0
                   Next
                   ' Both the pause and the reset below ask a question, so the answer stays "Yes"
                   ' until Finally.
                   Ui.MessageBoxButton = "Yes"
                   Try
                       ' Five ordered steps: pause A, resume A, pause A again, reset A with block
                       ' control 1 once it is enabled, then stop everything.
                       RunLifeTest(main,
                           Once(Function() PTs(0) >= 2, Sub()
                                                            ' The block picked in the selector, as a person does while the test runs.
                                                            main.cmbMainBlockSelector.SelectedIndex = 0
                                                            ' Switching the selector away and back re-selects
                                                            ' block A, as a person would mid-run. The block
                                                            ' buttons then act on A.
                                                            main.cmbMainBlockSelector.SelectedIndex = 1
                                                            buttons.Add(main._cmdPTBlockControl_0.Text)
                                                            a1 = PTs(0) : b1 = PTs(2)
                                                            ' The first click, on a button reading "Pause",
                                                            ' pauses block A. a1 and b1 are the counts just
                                                            ' before it.
                                                            main._cmdPTBlockControl_0.PerformClick()
                                                        End Sub),
                           Once(Function() PTs(2) >= b1 + 2 And pilots(2) >= pilots(0) + 3, Sub()
                                                                 ' Recorded only after B has at least three more
                                                                 ' pilot points than A, so B is ahead when A resumes.
                                                                 aPilot = pilots(0)
                                                                 buttons.Add(main._cmdPTBlockControl_0.Text)
                                                                 aStatus = GlobalsMod.PT.ChStatus(0) : aLabel = main._lblPTStat_0.Text
                                                                 ' a2 should equal a1 because A took no points while
                                                                 ' paused. The click on "Resume" restarts A.
                                                                 a2 = PTs(0) : b2 = PTs(2)
                                                                 main._cmdPTBlockControl_0.PerformClick()
                                                             End Sub),
                           Once(Function() PTs(0) >= a2 + 2 And pilots(0) > aPilot, Sub()
                                                                 buttons.Add(main._cmdPTBlockControl_0.Text)
                                                                 pauseTime = GlobalsMod.PT.TotPauseTime(0)
                                                                 ' Copies B's pilot-tone impedances from channel 2,
                                                                 ' row 1, for every point it has. They are taken
                                                                 ' after A has recorded a new pilot point, so any
                                                                 ' lost B values would show as zeros.
                                                                 bPilot = Enumerable.Range(0, pilots(2)).Select(Function(k) GlobalsMod.PToneImp(2, 1, k)).ToArray()
                                                                 ' The third click, on "Pause" again, leaves A paused
                                                                 ' so that the reset button becomes usable.
                                                                 main._cmdPTBlockControl_0.PerformClick()
                                                             End Sub),
                           Once(Function() main._cmdPTBlockControl_1.Enabled, Sub()
                                                                                  ' b3 is B's count at the reset. The final stop waits
                                                                                  ' for B to pass it, which shows B kept running after
                                                                                  ' A was reset.
                                                                                  b3 = PTs(2)
                                                                                  main._cmdPTBlockControl_1.PerformClick()
                                                                              End Sub),
                           Once(Function() PTs(2) > b3, AddressOf main.Run_PowerTest.PerformClick))
                   Finally
                       ' Restored even on failure, so later tests do not take pilot-tone points.
                       Ui.MessageBoxButton = "OK"
                       For b = 0 To 1
                           GlobalsMod.PT2.CheckImpWithPilotTone(b) = False
                       Next
                   End Try

                   ' Pause stops block A's channels while block B goes on measuring.
                   Assert.Equal({"Pause", "Resume", "Pause"}, buttons.ToArray())
                   ' ChStatus is compared through the enum so that a mismatch prints a name.
                   Assert.Equal(GlobalsMod.PTStatus.BlockPause, CType(aStatus, GlobalsMod.PTStatus))
                   Assert.Equal("Ch 1  OK/Paused", aLabel)
                   Assert.Equal(a1, a2)
                   ' B took at least two points while A was paused.
                   Assert.True(b2 >= b1 + 2)
                   ' Resume measures A again and counts the paused time. B's pilot-tone points, more
                   ' than A's by then, are all kept when A takes its next one.
                   Assert.True(pauseTime > 0)
                   ' B had at least three more pilot points than A, and none of them were zeroed
                   ' when A took its next one.
                   Assert.True(bPilot.Length >= aPilot + 3 And bPilot.All(Function(z) z > 0), "B's pilot-tone impedances " & String.Join(" ", bPilot))
                   ' Reset (after a pause) asks, then clears block A back to a new block; B runs on.
                   Assert.Contains(Ui.TakeMessages(), Function(m) m.StartsWith("Are you sure you want to reset block RunJob3A(1)"))
                   ' The reset cleared both of A's channels and deleted their log files.
                   For ch = 0 To 1
                       Assert.Equal(GlobalsMod.PTStatus.NewBlockWaitingToStart, CType(GlobalsMod.PT.ChStatus(ch), GlobalsMod.PTStatus))
                       Assert.Equal(0, PTs(ch))
                       Assert.False(File.Exists(LogName("RunJob3A", ch, ".log")))
                   Next
                   ' The block button offers "Start" again, as for a new block.
                   Assert.Equal("Start", main._cmdPTBlockControl_0.Text)
                   Assert.True(PTs(2) > b3)
                   ' Channel 2, in block B, ends PauseAll from the final global stop, not from A's
                   ' reset.
                   Assert.Equal(GlobalsMod.PTStatus.PauseAll, CType(GlobalsMod.PT.ChStatus(2), GlobalsMod.PTStatus))
               End Sub)
    End Sub

    <Fact>
    Public Sub RestartReadsBackTheBlocksTheirSetupAndTheLoggedPoints()
        Dim main = Program.Main()
        Ui.Run(Sub()
                   SetUpBlocks("RunJob4A", "RunJob4B")
                   ' Block 1 gets test-time values different from SetUpBlocks' defaults, so the
                   ' read-back shows per-block values are kept separately.
                   GlobalsMod.PT.TotTestTime(1) = 120
                   GlobalsMod.PT.TimeUnitsMult(1) = 1 / 60
                   GlobalsMod.PT.TestTimeUnits(1) = "hrs."
                   GlobalsMod.PT.SpkrID(3) = "Woofer 17"
                   ' Rewritten because SetUpBlocks already wrote the setup before these changes.
                   GlobalsMod.WriteTestSetupInfo()
                   ' Index 0 selects "All".
                   main.cmbMainBlockSelector.SelectedIndex = 0
                   Ui.MessageBoxButton = "Yes"
                   Try
                       RunLifeTest(main, Once(Function() Enumerable.Range(0, 4).All(Function(ch) GlobalsMod.PT.TimerPointNum(ch) >= 3), AddressOf main.Run_PowerTest.PerformClick))
                   Finally
                       Ui.MessageBoxButton = "OK"
                   End Try

                   ' Holds up to 100 points per channel. The run stops once each channel has about
                   ' three, well below that.
                   Dim n(3) As Integer, x(3, 99), y(3, 99), v(3, 99) As Single
                   For ch = 0 To 3
                       n(ch) = GlobalsMod.PT.TimerPointNum(ch)
                       Assert.True(n(ch) >= 2)
                       For k = 0 To n(ch) - 1
                           ' X, Y and voltage are copied out before InitGlobals wipes memory.
                           x(ch, k) = GlobalsMod.XData(0, ch, k) : y(ch, k) = GlobalsMod.YData(0, ch, k) : v(ch, k) = GlobalsMod.VData(ch, k)
                       Next
                   Next

                   ' Closing drops everything in memory; the start sizes it anew and reads the
                   ' files back, in the order of PTMainForm's Load.
                   main.InitGlobals()
                   ' A null block name shows memory really was cleared before reading back.
                   Assert.Null(GlobalsMod.PT.BlockName(0))
                   ' The order is setup, then each block's log, then SSP and pilot-tone files only
                   ' where the block's flags ask for them.
                   GlobalsMod.ReadTestSetupInfo()
                   For b As Short = 0 To GlobalsMod.PT.TotBlocks - 1
                       GlobalsMod.ReadPTLogFile(b)
                   Next
                   For b As Short = 0 To GlobalsMod.PT.TotBlocks - 1
                       ' Both flags are off in this test, so only the setup and logs are read.
                       If GlobalsMod.PT.UseSSPMon(b) = 1 Then main.ReadSSPsFromFile(b)
                       If GlobalsMod.PT2.CheckImpWithPilotTone(b) = True Then main.ReadPToneImpFromFile(b)
                   Next

                   Assert.Equal(2, GlobalsMod.PT.TotBlocks)
                   Assert.Equal({"RunJob4A", "RunJob4B"}, {GlobalsMod.PT.BlockName(0), GlobalsMod.PT.BlockName(1)})
                   Assert.Equal(120.0!, GlobalsMod.PT.TotTestTime(1))
                   Assert.Equal({"mins", "hrs."}, {GlobalsMod.PT.TestTimeUnits(0), GlobalsMod.PT.TestTimeUnits(1)})
                   Assert.Equal(8.0!, GlobalsMod.PT.BlkVoltage(0))
                   Assert.True(GlobalsMod.PT.LogVoltage(1))
                   Assert.Equal("Woofer 17", GlobalsMod.PT.SpkrID(3))
                   ' The selector is rebuilt from the read-back names, each followed by its
                   ' 1-based block number.
                   Assert.Equal({"All", "RunJob4A(1)", "RunJob4B(2)"}, main.cmbMainBlockSelector.Items.Cast(Of String)().ToArray())
                   For ch = 0 To 3
                       Assert.Equal(CShort(ch \ 2), GlobalsMod.PT.Block(ch))
                       Assert.NotEqual(GlobalsMod.PTStatus.NotUsed, CType(GlobalsMod.PT.ChStatus(ch), GlobalsMod.PTStatus))
                       ' ReadPTLogFile sets TimerPointNum to the index of the last point in the
                       ' file, as the log round-trip test shows with four points giving 3. The
                       ' count can therefore be one below n.
                       Assert.True(GlobalsMod.PT.TimerPointNum(ch) >= n(ch) - 1)
                       For k = 0 To n(ch) - 1
                           Assert.Equal(x(ch, k), GlobalsMod.XData(0, ch, k))
                           Assert.Equal(y(ch, k), GlobalsMod.YData(0, ch, k))
                           Assert.Equal(v(ch, k), GlobalsMod.VData(ch, k))
                       Next
                   Next
                   ' Channel 4 was never in a block, so it keeps the free marker.
                   Assert.Equal(CShort(GlobalsMod.maxchannels), GlobalsMod.PT.Block(4))
               End Sub)
    End Sub

    ''' <summary>
    ''' A mail server on this machine for one test: accepts SMTP sessions on 127.0.0.1 port 25 (the
    ''' port SmtpClient uses when it is given only a host) and keeps each message as received.
    ''' </summary>
    Private NotInheritable Class MailServer
        Implements IDisposable
        ''' <summary>
        ''' Listens on loopback only, port 25, the SMTP port.
        ''' </summary>
        Private ReadOnly Listener As New TcpListener(IPAddress.Loopback, 25)
        ''' <summary>
        ''' Filled by the server thread and read by the test, so both sides lock on this list.
        ''' </summary>
        Public ReadOnly Messages As New List(Of String)

        Public Sub New()
            ' Listening starts before the thread, so a connection made right after the constructor
            ' returns is queued, not refused.
            Listener.Start()
            ' A background thread does not keep the process alive once the tests end.
            Dim t As New Thread(AddressOf Serve) With {.IsBackground = True}
            t.Start()
        End Sub

        Private Sub Serve()
            Try
                Do
                    ' Sessions are served one at a time. The next AcceptTcpClient waits until this
                    ' one ends.
                    Using client = Listener.AcceptTcpClient(), stream = client.GetStream(),
                          reader As New StreamReader(stream, Encoding.ASCII), writer As New StreamWriter(stream, Encoding.ASCII)
                        ' SMTP replies must end in CR LF.
                        writer.NewLine = vbCrLf
                        ' Each reply is sent at once. The client waits for it before sending its
                        ' next command.
                        writer.AutoFlush = True
                        ' The client waits for a 220 greeting before its first command.
                        writer.WriteLine("220 localhost ready")
                        ' Commands such as RCPT TO are kept along with the body, so the test can
                        ' check the recipient.
                        Dim message As New StringBuilder
                        Do
                            Dim line = reader.ReadLine()
                            If line Is Nothing Then Exit Do
                            message.AppendLine(line)
                            ' After 354 the body arrives line by line until a line holding only
                            ' ".".
                            If line.StartsWith("DATA", StringComparison.OrdinalIgnoreCase) Then
                                writer.WriteLine("354 go ahead")
                                Do
                                    line = reader.ReadLine()
                                    If line Is Nothing OrElse line = "." Then Exit Do
                                    message.AppendLine(line)
                                Loop
                                SyncLock Messages
                                    Messages.Add(message.ToString())
                                End SyncLock
                                ' The message is stored before 250 is sent, so it is in the list
                                ' by the time the client sees the send succeed.
                                writer.WriteLine("250 queued")
                            ElseIf line.StartsWith("QUIT", StringComparison.OrdinalIgnoreCase) Then
                                ' QUIT leaves the session loop. Using closes the connection and
                                ' the outer loop accepts the next client.
                                writer.WriteLine("221 bye")
                                Exit Do
                            Else
                                ' Every other command, such as the greeting or MAIL FROM, is
                                ' answered 250 so the client carries on.
                                writer.WriteLine("250 ok")
                            End If
                        Loop
                    End Using
                Loop
            Catch
                ' The listener was stopped.
            End Try
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            ' Stopping the listener makes AcceptTcpClient throw. Serve catches that and the thread
            ' ends.
            Listener.Stop()
        End Sub
    End Class

    ''' <summary>General Setup's mail fields, kept with its Save button.</summary>
    Private Shared Sub SaveMailSetup(ByVal server As String, ByVal returnAddress As String)
        ' The default instance of General Setup, the same one the program uses.
        Dim setup = Global.LifeTest.My.MyProject.Forms.frmPTSetup
        ' Shown before the fields are set, so anything its loading fills in comes before these
        ' values.
        setup.Show()
        setup.txtsmtpserver.Text = server
        setup.txtReturnAddress.Text = returnAddress
        ' The system name appears in the report's subject as "LifeTest Report from Rig 3".
        setup.txtSystemName.Text = "Rig 3"
        setup.CheckBox1.Checked = False
        ' The values are kept only through Save. Setting the text boxes alone would not reach the
        ' mailer.
        setup.btnSave.PerformClick()
        setup.Close()
    End Sub

    <Fact>
    Public Sub StoppingATestMailsTheBlockReportToItsReportingAddress()
        Dim main = Program.Main()
        ' The server listens before the run starts, so a mail sent when the test stops finds it.
        Using server As New MailServer()
            Ui.Run(Sub()
                       ' The SMTP host is the local server above. The return address should appear
                       ' in the mail.
                       SaveMailSetup("127.0.0.1", "lifetest@example.com")
                       Try
                           SetUpBlocks("RunJob5")
                           ' The first address slot, which SetUpBlocks cleared.
                           GlobalsMod.ReportingAddresses(0, 0) = "engineer@example.com"
                           ' A non-zero period turns on e-mail notices for block 0.
                           GlobalsMod.PT.EmailNotifyPeriod(0) = 60
                           GlobalsMod.PT.PartNum(0) = "PN-42"
                           ' Rewritten so the stored setup carries the address, the period and the
                           ' part number.
                           GlobalsMod.WriteTestSetupInfo()
                           main.cmbMainBlockSelector.SelectedIndex = 1
                           Dim errStart = ErrLogLength()
                           ' One step: one second after the run starts, the button, now reading
                           ' Stop, ends it, and stopping sends the report.
                           RunLifeTest(main, At(1.0, AddressOf main.Run_PowerTest.PerformClick))
                           Assert.Equal("", ErrorsLogged(errStart))
                       Finally
                           ' The mail fields are cleared even on failure, so later tests send no
                           ' mail.
                           SaveMailSetup("", "")
                       End Try
                   End Sub)
            Dim mails As List(Of String)
            ' Copied under the lock, because the server thread may still be adding a message.
            SyncLock server.Messages
                mails = server.Messages.ToList()
            End SyncLock
            Assert.NotEmpty(mails)
            ' Removes quoted-printable soft line breaks ("=" then CR LF), so long body lines match
            ' whole.
            Dim mail = mails(0).Replace("=" & vbCrLf, "")
            ' Present because the server keeps commands as well as the body.
            Assert.Contains("RCPT TO:<engineer@example.com>", mail)
            Assert.Contains("lifetest@example.com", mail)
            Assert.Contains("Subject: LifeTest Report from Rig 3", mail)
            Assert.Contains("Part Number: PN-42", mail)
            Assert.Contains("Ch 1->  OK/", mail)
            Assert.Contains("Ch 2->  OK/", mail)
        End Using
    End Sub

    <Fact>
    Public Sub SetupFileGivesBackWhatWriteTestSetupInfoWrote()
        Dim main = Program.Main()
        Ui.Run(Sub()
                   SetUpBlocks("RtSetupA", "RtSetupB")
                   With GlobalsMod.PT
                       ' Every field below gets a value other than SetUpBlocks' default, so a
                       ' field that was not written or read back would fail its assertion.
                       .TestLastTime(0) = 12.5 : .TotPauseTime(0) = 1.25 : .TestStartTime(0) = 0.5
                       .TimerPointNum(0) = 7 : .BlockMaxTimerPoint(0) = 7 : .SpkrID(0) = "Tweeter 1"
                       .Voltage(0) = 6.5! : .LowCurrentLimit(0) = 0.25 : .HighCurrentLimit(0) = 2.5
                       .NextDutyOffChangeInMinutes(0) = 33 : .Comment(0) = "runs hot"
                       ' Channel 3 differs from its block partner, so per-channel status is
                       ' checked separately.
                       .ChStatus(3) = GlobalsMod.PTStatus.PauseAll
                       .SignalName(1) = "Sweep.wav" : .TotTestTime(1) = 90 : .BlkVoltage(1) = 11.3!
                       .LogVoltage(1) = False : .UseDutyCycle(1) = True : .DutyOn(1) = 2 : .DutyOff(1) = 3
                       .CustName(1) = "Acme" : .EmailNotifyPeriod(1) = 30 : .BlockStatus(1) = 1
                       ' Only entry (1, 3) is set. The (1, 2) check below shows that neighbours
                       ' stay False.
                       .TrackThisSensorWithThisChannel(1, 3) = True
                   End With
                   GlobalsMod.ReportingAddresses(1, 0) = "a@example.com"
                   GlobalsMod.ReportingAddresses(1, 1) = "b@example.com"
                   GlobalsMod.PT2.PilotToneFreq(1) = 43.0664!
                   GlobalsMod.PT2.UseSignalList(1) = True
                   GlobalsMod.PT2.NumSignalsInList(1) = 2
                   GlobalsMod.SignalListArray(1, 0) = "Pink Noise.wav"
                   GlobalsMod.SignalListArray(1, 1) = "Sweep.wav"
                   GlobalsMod.WriteTestSetupInfo()

                   main.InitGlobals()
                   ' Blanked so the asserted names can only come from the file.
                   GlobalsMod.SignalListArray(1, 0) = "" : GlobalsMod.SignalListArray(1, 1) = ""
                   GlobalsMod.ReadTestSetupInfo()

                   With GlobalsMod.PT
                       Assert.Equal(2, .TotBlocks)
                       Assert.Equal({"RtSetupA", "RtSetupB"}, { .BlockName(0), .BlockName(1)})
                       Assert.Equal({12.5, 1.25, 0.5}, { .TestLastTime(0), .TotPauseTime(0), .TestStartTime(0)})
                       Assert.Equal(7, .TimerPointNum(0))
                       Assert.Equal(7, .BlockMaxTimerPoint(0))
                       Assert.Equal("Tweeter 1", .SpkrID(0))
                       Assert.Equal({6.5!, 0.25!, 2.5!, 33.0!}, { .Voltage(0), .LowCurrentLimit(0), .HighCurrentLimit(0), .NextDutyOffChangeInMinutes(0)})
                       Assert.Equal("runs hot", .Comment(0))
                       ' Channel 4 is free and keeps the marker maxchannels.
                       Assert.Equal({CShort(0), CShort(0), CShort(1), CShort(1), CShort(8)}, { .Block(0), .Block(1), .Block(2), .Block(3), .Block(4)})
                       ' Compared as raw Short values: channels 0 to 2 keep SetUpBlocks' status,
                       ' channel 3 the PauseAll set above, and channel 4 the free-channel status.
                       Assert.Equal({CShort(16), CShort(16), CShort(16), CShort(11), CShort(0)}, { .ChStatus(0), .ChStatus(1), .ChStatus(2), .ChStatus(3), .ChStatus(4)})
                       Assert.Equal("Sweep.wav", .SignalName(1))
                       Assert.Equal({90.0!, 11.3!, 8.0!}, { .TotTestTime(1), .BlkVoltage(1), .BlkVoltage(0)})
                       Assert.Equal({True, False}, { .LogVoltage(0), .LogVoltage(1)})
                       Assert.True(.UseDutyCycle(1))
                       Assert.Equal({2.0!, 3.0!}, { .DutyOn(1), .DutyOff(1)})
                       Assert.Equal("Acme", .CustName(1))
                       Assert.Equal(30.0!, .EmailNotifyPeriod(1))
                       Assert.Equal({CShort(2), CShort(1)}, { .BlockStatus(0), .BlockStatus(1)})
                       Assert.True(.TrackThisSensorWithThisChannel(1, 3))
                       Assert.False(.TrackThisSensorWithThisChannel(1, 2))
                   End With
                   ' The third slot was never set and reads back empty.
                   Assert.Equal({"a@example.com", "b@example.com", ""}, {GlobalsMod.ReportingAddresses(1, 0), GlobalsMod.ReportingAddresses(1, 1), GlobalsMod.ReportingAddresses(1, 2)})
                   Assert.Equal(43.0664!, GlobalsMod.PT2.PilotToneFreq(1))
                   Assert.True(GlobalsMod.PT2.UseSignalList(1))
                   ' Only block 1 was given a signal list.
                   Assert.False(GlobalsMod.PT2.UseSignalList(0))
                   Assert.Equal({"Pink Noise.wav", "Sweep.wav"}, {GlobalsMod.SignalListArray(1, 0), GlobalsMod.SignalListArray(1, 1)})
               End Sub)
    End Sub

    Private Shared Sub ClearPoints(ByVal ch As Integer)
        ' Zeroes trace 0 of this channel across the whole third dimension, plus its voltages, so a
        ' read-back cannot pass on leftover values.
        For k = 0 To UBound(GlobalsMod.XData, 3)
            GlobalsMod.XData(0, ch, k) = 0 : GlobalsMod.YData(0, ch, k) = 0
        Next
        For k = 0 To UBound(GlobalsMod.VData, 2)
            GlobalsMod.VData(ch, k) = 0
        Next
        ' Zeroed so that the count after reading comes only from the file.
        GlobalsMod.PT.TimerPointNum(ch) = 0
    End Sub

    <Fact>
    Public Sub LogFilesGiveBackWhatTheLogWritersWrote()
        Dim main = Program.Main()
        Ui.Run(Sub()
                   SetUpBlocks("RtLog")
                   ' Sizes XData, YData and VData for block 0, which InitializeData(0, 0, 0) left
                   ' empty.
                   main.RedimDataXYArrays(0)
                   ' Appended a point at a time, as the run loop writes them.
                   For k = 0 To 3
                       ' Point k is written with TimerPointNum = k, the index of the last point,
                       ' then appended alone. After four passes the file holds 4 pairs with header
                       ' 3.
                       GlobalsMod.XData(0, 0, k) = k * 0.5! : GlobalsMod.YData(0, 0, k) = 1 + k / 10.0! : GlobalsMod.VData(0, k) = 8 + k / 10.0!
                       GlobalsMod.PT.TimerPointNum(0) = k
                       GlobalsMod.WritePTLogFile(0)
                   Next
                   ClearPoints(0)
                   GlobalsMod.ReadPTLogFile(0)
                   ' The read-back count is the last index, 3, not the 4 points.
                   Assert.Equal(3, GlobalsMod.PT.TimerPointNum(0))
                   For k = 0 To 3
                       Assert.Equal({k * 0.5!, 1 + k / 10.0!, 8 + k / 10.0!}, {GlobalsMod.XData(0, 0, k), GlobalsMod.YData(0, 0, k), GlobalsMod.VData(0, k)})
                   Next
                   ' Channel 1 was never written and reads back empty.
                   Assert.Equal(0, GlobalsMod.PT.TimerPointNum(1))

                   ' A data reduction rewrites the whole log with the points left, and the run
                   ' appends after them.
                   GlobalsMod.XData(0, 0, 1) = 1.5! : GlobalsMod.YData(0, 0, 1) = 1.25! : GlobalsMod.VData(0, 1) = 8.25!
                   ' Only points 0 and 1 are kept: (0, 1, 8) and (1.5, 1.25, 8.25).
                   ' WriteNewPTLogFile replaces the whole file with them.
                   GlobalsMod.PT.TimerPointNum(0) = 1
                   GlobalsMod.WriteNewPTLogFile(0)
                   GlobalsMod.XData(0, 0, 2) = 2.0! : GlobalsMod.YData(0, 0, 2) = 1.5! : GlobalsMod.VData(0, 2) = 8.5!
                   ' Point 2 is appended after the rewritten pair, as the run would do.
                   GlobalsMod.PT.TimerPointNum(0) = 2
                   GlobalsMod.WritePTLogFile(0)
                   ClearPoints(0)
                   GlobalsMod.ReadPTLogFile(0)
                   ' Three points remain, so the last index is 2.
                   Assert.Equal(2, GlobalsMod.PT.TimerPointNum(0))
                   Assert.Equal({0.0!, 1.5!, 2.0!}, {GlobalsMod.XData(0, 0, 0), GlobalsMod.XData(0, 0, 1), GlobalsMod.XData(0, 0, 2)})
                   Assert.Equal({1.0!, 1.25!, 1.5!}, {GlobalsMod.YData(0, 0, 0), GlobalsMod.YData(0, 0, 1), GlobalsMod.YData(0, 0, 2)})
                   Assert.Equal({8.0!, 8.25!, 8.5!}, {GlobalsMod.VData(0, 0), GlobalsMod.VData(0, 1), GlobalsMod.VData(0, 2)})
                   ' 4 + 3 * 8 = 28 bytes for the .log and 4 + 3 * 4 = 16 for the .vlog. No trace
                   ' of the earlier four points is left.
                   Assert.Equal(4 + 3 * 8, New FileInfo(LogName("RtLog", 0, ".log")).Length)
                   Assert.Equal(4 + 3 * 4, New FileInfo(LogName("RtLog", 0, ".vlog")).Length)
               End Sub)
    End Sub

    <Fact>
    Public Sub SspAndPilotToneFilesGiveBackWhatTheirWritersWrote()
        Dim main = Program.Main()
        Ui.Run(Sub()
                   SetUpBlocks("RtSSP", "RtOther")
                   ' Only block 0 monitors SSPs. Its channels hold 2 and 1 as their last point
                   ' numbers before the arrays are sized.
                   GlobalsMod.PT.UseSSPMon(0) = 1
                   GlobalsMod.PT.SSPPntNumber(0) = 2 : GlobalsMod.PT.SSPPntNumber(1) = 1
                   main.ReDimSSPArrays()
                   ' Every value differs by channel, row and point. Row 0 gives 10p + ch (ch 1, p
                   ' 2 → 21); other rows give ch * 100 + y + p / 4 (ch 1, y 3, p 1 → 103.25).
                   Dim value = Function(ch As Integer, y As Integer, p As Integer) If(y = 0, 10.0! * p + ch, ch * 100 + y + p / 4.0!)
                   For ch = 0 To 1
                       ' Points run from 0 to SSPPntNumber inclusive, so channel 0 has 3 points
                       ' and channel 1 has 2.
                       For p = 0 To GlobalsMod.PT.SSPPntNumber(ch)
                           For y = 0 To GlobalsMod.PT.MaxSSPs
                               GlobalsMod.PT.SSPs(ch, y, p) = value(ch, y, p)
                           Next
                       Next
                   Next
                   ' Channel 2 belongs to the other block, so 77 must not come back through block
                   ' 0's file.
                   GlobalsMod.PT.SSPs(2, 1, 0) = 77
                   ' The saver takes a channel (here 1, in block 0, as the reset test passes 2 *
                   ' b). The reader below takes the block.
                   main.SaveSSPsToFile(1)
                   ' The array is remade with a single extra point and no data, so the read must
                   ' restore both size and values.
                   ReDim GlobalsMod.PT.SSPs(GlobalsMod.maxchannels - 1, GlobalsMod.PT.MaxSSPs, 1)
                   GlobalsMod.PT.SSPPntNumber(0) = 0 : GlobalsMod.PT.SSPPntNumber(1) = 0
                   main.ReadSSPsFromFile(0)
                   ' The reader also restores each channel's point number.
                   Assert.Equal({2, 1}, {GlobalsMod.PT.SSPPntNumber(0), GlobalsMod.PT.SSPPntNumber(1)})
                   For ch = 0 To 1
                       For p = 0 To GlobalsMod.PT.SSPPntNumber(ch)
                           For y = 0 To GlobalsMod.PT.MaxSSPs
                               Assert.Equal(value(ch, y, p), GlobalsMod.PT.SSPs(ch, y, p))
                           Next
                       Next
                   Next
                   Assert.Equal(0.0!, GlobalsMod.PT.SSPs(2, 1, 0))

                   ' Pilot-tone impedance: the start leaves PToneImp one point long, and the
                   ' reader grows it to the points in the file.
                   GlobalsMod.PT2.PilotTonePtNum(0) = 4 : GlobalsMod.PT2.PilotTonePtNum(1) = 3
                   ReDim Preserve GlobalsMod.PToneImp(GlobalsMod.maxchannels - 1, 1, 4)
                   ' Channel 2 is filled too, so values from outside block 0 can be told apart.
                   For ch = 0 To 2
                       For p = 0 To 4
                           GlobalsMod.PToneImp(ch, 0, p) = p * 2.0! + ch
                           GlobalsMod.PToneImp(ch, 1, p) = 6.5! + ch + p / 8.0!
                       Next
                   Next
                   main.SavePToneImpToFile(0)
                   ' Shrunk back to the size the start leaves.
                   ReDim GlobalsMod.PToneImp(GlobalsMod.maxchannels - 1, 1, 1)
                   GlobalsMod.PT2.PilotTonePtNum(0) = 0 : GlobalsMod.PT2.PilotTonePtNum(1) = 0
                   main.ReadPToneImpFromFile(0)
                   Assert.Equal({4S, 3S}, {GlobalsMod.PT2.PilotTonePtNum(0), GlobalsMod.PT2.PilotTonePtNum(1)})
                   ' The reader grew the point dimension to fit the longest channel in the file,
                   ' index 4.
                   Assert.Equal(4, UBound(GlobalsMod.PToneImp, 3))
                   For ch = 0 To 1
                       For p = 0 To 4
                           Assert.Equal({p * 2.0! + ch, 6.5! + ch + p / 8.0!}, {GlobalsMod.PToneImp(ch, 0, p), GlobalsMod.PToneImp(ch, 1, p)})
                       Next
                   Next
                   ' Channel 2's values are not in block 0's file, so they stay 0.
                   Assert.Equal(0.0!, GlobalsMod.PToneImp(2, 1, 3))

                   ' Without its files a block has no SSP or pilot-tone points yet.
                   File.Delete(Store & "\SSP Data\RtSSP-SSP.bin")
                   File.Delete(Store & "\SSP Data\RtSSP-PToneImp.bin")
                   main.ReadSSPsFromFile(0)
                   main.ReadPToneImpFromFile(0)
                   ' With both files gone the reader sets zero points, rather than keeping the
                   ' counts from the previous read.
                   Assert.Equal({0, 0}, {GlobalsMod.PT.SSPPntNumber(0), GlobalsMod.PT.SSPPntNumber(1)})
                   Assert.Equal({0S, 0S}, {GlobalsMod.PT2.PilotTonePtNum(0), GlobalsMod.PT2.PilotTonePtNum(1)})
               End Sub)
    End Sub

    <Fact>
    Public Sub ResettingABlockAlsoClearsItsSavedSSPs()
        Dim main = Program.Main()
        Ui.Run(Sub()
                   SetUpBlocks("RtResetA", "RtResetB")
                   ' Each block saves right after being filled, before the next ReDimSSPArrays
                   ' resizes the array.
                   For b = 0 To 1
                       GlobalsMod.PT.UseSSPMon(b) = 1
                       GlobalsMod.PT.SSPPntNumber(2 * b) = 2
                       main.ReDimSSPArrays()
                       For p = 0 To 2
                           ' Row 0 holds 1, 2 and 3 for points 0 to 2.
                           GlobalsMod.PT.SSPs(2 * b, 0, p) = p + 1
                       Next
                       main.SaveSSPsToFile(2 * b)
                   Next
                   ' Selects block A, so block control 1 acts on it.
                   main.cmbMainBlockSelector.SelectedIndex = 1
                   Ui.MessageBoxButton = "Yes"
                   Try
                       ' For a new block this button resets it, after the question asserted below.
                       main._cmdPTBlockControl_1.PerformClick()
                   Finally
                       Ui.MessageBoxButton = "OK"
                   End Try
                   Assert.Contains(Ui.TakeMessages(), Function(m) m.StartsWith("Are you sure you want to reset block RtResetA(1)"))

                   ' What the next start reads: block A has no SSP points left, block B keeps its own.
                   GlobalsMod.PT.SSPPntNumber(0) = 5 : GlobalsMod.PT.SSPPntNumber(2) = 5
                   ' Both counts are set to 5 first, so only a read can bring them to the asserted
                   ' values.
                   main.ReadSSPsFromFile(0)
                   main.ReadSSPsFromFile(1)
                   Assert.Equal(0, GlobalsMod.PT.SSPPntNumber(0))
                   Assert.Equal(2, GlobalsMod.PT.SSPPntNumber(2))
                   ' 3 is p + 1 for point 2, written for block B and kept through A's reset.
                   Assert.Equal(3.0!, GlobalsMod.PT.SSPs(2, 0, 2))
               End Sub)
    End Sub
End Class
