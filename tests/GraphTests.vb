Imports System.Drawing

''' <summary>
''' The graphs: the main window's plot of the logged data and its controls, Graph Setup and its
''' settings file, the signal maker's spectrum and the SSP monitor's impedance graph.
''' </summary>
Public Class GraphTests

    ''' <summary>
    ''' Blocks GraphA (channel 0, 2 A) and GraphB (channel 1, 8 A), ten minutes of flat current
    ''' each, on a graph of 0 to 10 minutes and 0 to 10 A with only the left axis shown. Returns
    ''' what puts the program back as it was.
    ''' </summary>
    Private Shared Function TwoBlocks(ByVal main As PTMainForm) As Action
        ' The settings file of graph 0 is kept as raw bytes so the returned action can write it
        ' back unchanged after WriteGraphSettings below overwrites it.
        Dim file = GlobalsMod.DataStoreRoot & "\Settings\0_Settings.tti"
        Dim settings = IO.File.ReadAllBytes(file)
        ' The tuple holds references to the current arrays. The ReDims below allocate new arrays
        ' rather than clearing these, so the logged data found on entry survives for the restore.
        Dim data = (GlobalsMod.XData, GlobalsMod.YData, GlobalsMod.VData)
        Dim saved As (Short, String, String, Short, Short, GlobalsMod.PTStatus, GlobalsMod.PTStatus, Integer, Integer)
        ' PT is a structure, so it is changed in place through With.
        With GlobalsMod.PT
            ' Captured before any field changes, because PT is modified in place and the restore
            ' action needs the values it had on entry.
            saved = (.TotBlocks, .BlockName(0), .BlockName(1), .Block(0), .Block(1), .ChStatus(0), .ChStatus(1), .TimerPointNum(0), .TimerPointNum(1))
            .TotBlocks = 2
            .BlockName(0) = "GraphA" : .BlockName(1) = "GraphB"
            ' Channel 0 goes into block 0 (GraphA) and channel 1 into block 1 (GraphB).
            .Block(0) = 0 : .Block(1) = 1
            .ChStatus(0) = GlobalsMod.PTStatus.Finished : .ChStatus(1) = GlobalsMod.PTStatus.Finished
            .TimerPointNum(0) = 10 : .TimerPointNum(1) = 10
        End With
        ' Only index 0 of the first dimension is filled. The last dimension has 21 slots, 0 to 20,
        ' of which 0 to 10 get points and the rest stay 0.
        ReDim GlobalsMod.XData(2, GlobalsMod.maxchannels - 1, 20)
        ReDim GlobalsMod.YData(2, GlobalsMod.maxchannels - 1, 20)
        ReDim GlobalsMod.VData(GlobalsMod.maxchannels - 1, 20)
        For k = 0 To 10
            ' Point k sits at minute k, so both channels run flat from minute 0 to 10, channel 0
            ' at 2 A and channel 1 at 8 A.
            GlobalsMod.XData(0, 0, k) = k : GlobalsMod.YData(0, 0, k) = 2
            GlobalsMod.XData(0, 1, k) = k : GlobalsMod.YData(0, 1, k) = 8
        Next
        With GlobalsMod.GSU
            ' The x axis covers exactly the data's 0 to 10 minutes on a linear scale, so fraction
            ' 0.5 of the width in MainHits is minute 5.
            .XMin(0, 0) = 0 : .XMax(0, 0) = 10 : .XLog(0, 0) = False : .XUM(0, 0) = 1
            ' On 0 to 10 A, 2 A plots 0.8 of the height down and 8 A 0.2 down. They are far enough
            ' apart that a seven-row search at one never finds the other.
            .YMin(0, 0) = 0 : .YMax(0, 0) = 10
            .YVisible(0, 0) = True : .YVisible(0, 1) = False : .YVisible(0, 2) = False
        End With
        ' Both flags are cleared here and again by the restore, so each test starts from, and
        ' leaves, the plain current view.
        GlobalsMod.PlotVData = False : GlobalsMod.PlotPower = False
        ' Written to the file so that anything reading graph 0's settings during a test sees these
        ' values rather than the ones saved on entry.
        GlobalsMod.WriteGraphSettings(0)
        GlobalsMod.UpDatecmbPTPlotControl()
        ' The returned action runs once, after the test, inside the same Ui.Run body. It restores
        ' PT, the data arrays and the settings file, then redraws the graph from them.
        Return Sub()
                   With GlobalsMod.PT
                       .TotBlocks = saved.Item1 : .BlockName(0) = saved.Item2 : .BlockName(1) = saved.Item3
                       .Block(0) = saved.Item4 : .Block(1) = saved.Item5 : .ChStatus(0) = saved.Item6 : .ChStatus(1) = saved.Item7
                       .TimerPointNum(0) = saved.Item8 : .TimerPointNum(1) = saved.Item9
                   End With
                   ' The arrays captured on entry are put back by reference, which undoes the
                   ' ReDims.
                   GlobalsMod.XData = data.Item1 : GlobalsMod.YData = data.Item2 : GlobalsMod.VData = data.Item3
                   ' The bytes go back first so that ReadGraphSettings reloads GSU from the
                   ' original file rather than from the test values.
                   IO.File.WriteAllBytes(file, settings)
                   GlobalsMod.ReadGraphSettings(0)
                   GlobalsMod.PlotVData = False : GlobalsMod.PlotPower = False
                   ' ReadingSettings is True only while the two text boxes are written from the
                   ' reloaded GSU. It is lowered before the combo box and the graph are refreshed.
                   GlobalsMod.ReadingSettings = True
                   main.PTPlotXMax.Text = GlobalsMod.GSU.XMax(0, 0).ToString
                   main.PTPlotRange.Text = (GlobalsMod.GSU.XMax(0, 0) - GlobalsMod.GSU.XMin(0, 0)).ToString
                   GlobalsMod.ReadingSettings = False
                   GlobalsMod.UpDatecmbPTPlotControl()
                   ' A final redraw, so Grph_BM(0) and the window show the restored data.
                   main.PlotData(0, 0, 99, True)
               End Sub
    End Function

    ''' <summary>Pixels of colour c in column x of bm, rows fromRow to toRow.</summary>
    Private Shared Function Hits(ByVal bm As Bitmap, ByVal x As Single, ByVal fromRow As Integer, ByVal toRow As Integer, ByVal c As Color) As Integer
        ' Rows are clamped to the bitmap, so a search centred near the top or bottom edge counts
        ' only the rows that exist instead of reading outside it.
        For row = Math.Max(fromRow, 0) To Math.Min(toRow, bm.Height - 1)
            ' Colours are compared by their full ARGB value, so only pixels of exactly the pen
            ' colour count. CInt rounds x to the nearest column, with halves going to even.
            If bm.GetPixel(CInt(x), row).ToArgb = c.ToArgb Then Hits += 1
        Next
    End Function

    ''' <summary>Pixels of colour c in column x of bm, within 3 pixels of row y.</summary>
    Private Shared Function Hits(ByVal bm As Bitmap, ByVal x As Single, ByVal y As Single, ByVal c As Color) As Integer
        ' Searches seven rows, y-3 to y+3, so a line drawn a pixel or two off the computed row is
        ' still found. The tests read 1 or 2 hits as a thin line and 3 or 4 as a highlighted one.
        Return Hits(bm, x, CInt(y) - 3, CInt(y) + 3, c)
    End Function

    ''' <summary>Pixels of colour c at value Y of the main graph's axis YAxis, a fraction fx across.</summary>
    Private Shared Function MainHits(ByVal main As PTMainForm, ByVal fx As Single, ByVal YAxis As Short, ByVal Y As Single, ByVal c As Color) As Integer
        With GlobalsMod.GSU
            ' Maps Y linearly from the axis range to a row, with YMax at the top. Example: YMin 0,
            ' YMax 10 and Y 2 on a graph 300 pixels high give 300 × (1 − 0.2) = 240. The column is
            ' fx times main.graph's width, and pixels are read from Grph_BM(0).
            Return Hits(GlobalsMod.Grph_BM(0), fx * main.graph.Width, main.graph.Height * (1 - (Y - .YMin(0, YAxis)) / (.YMax(0, YAxis) - .YMin(0, YAxis))), c)
        End With
    End Function

    <Fact>
    Public Sub MainGraphShowsTheSelectedBlockAndFollowsThePlotControls()
        Dim main = Program.Main()
        ' All form work runs inside Ui.Run, on the UI thread.
        Ui.Run(Sub()
                   Dim restore = TwoBlocks(main)
                   ' The left-axis pen's colour, which the current lines are drawn in.
                   Dim Y0 = GlobalsMod.MypenY0.Color
                   Try
                       ' Index 0 of the selector is all blocks, so 1 picks GraphA and 2 picks
                       ' GraphB. Each entry shows the block name with its number.
                       main.cmbMainBlockSelector.SelectedIndex = 1
                       Assert.Equal("GraphA(1)", main.cmbMainBlockSelector.Text)
                       ' At fx 0.5 the column is minute 5. GraphA's 2 A line must be there and
                       ' thin, and GraphB's 8 A line must be absent.
                       Assert.InRange(MainHits(main, 0.5, 0, 2, Y0), 1, 2)
                       Assert.Equal(0, MainHits(main, 0.5, 0, 8, Y0))

                       main.cmbMainBlockSelector.SelectedIndex = 2
                       Assert.Equal(0, MainHits(main, 0.5, 0, 2, Y0))
                       Assert.InRange(MainHits(main, 0.5, 0, 8, Y0), 1, 2)

                       ' All blocks, then the DUT filter keeps channel 2 alone, highlighted.
                       main.cmbMainBlockSelector.SelectedIndex = 0
                       Assert.InRange(MainHits(main, 0.5, 0, 2, Y0), 1, 2)
                       ' Filter index 2 keeps the second channel, GraphB's channel index 1. Its 8
                       ' A line is drawn 3 to 4 pixels thick and GraphA's line disappears.
                       main.cmbMainMeasFilter.SelectedIndex = 2
                       Assert.Equal(0, MainHits(main, 0.5, 0, 2, Y0))
                       Assert.InRange(MainHits(main, 0.5, 0, 8, Y0), 3, 4)

                       ' The window 10 to 20 minutes starts where the data ends.
                       main.PTPlotRange.Text = "10"
                       ' Setting XMax after the range gives XMin = 20 − 10 = 10, so the window
                       ' starts at the data's last point. Its middle, minute 15, has no line.
                       main.PTPlotXMax.Text = "20"
                       Assert.Equal(10, GlobalsMod.GSU.XMin(0, 0))
                       Assert.Equal(0, MainHits(main, 0.5, 0, 8, Y0))

                       ' In hours the ten minutes span the window of 0.167 hours again.
                       main.PTPlotXMax.Text = "10"
                       ' With XMax back at 10 minutes, switching to hours converts the shown
                       ' limit: 10/60 = 0.1667, displayed to three places as 0.167. The middle
                       ' column is again minute 5.
                       main.XUnitsBtn.PerformClick()
                       Assert.Equal("hours", main.XUnitsBtn.Text)
                       Assert.Equal("0.167", main.PTPlotXMax.Text)
                       Assert.InRange(MainHits(main, 0.5, 0, 8, Y0), 1, 2)
                       ' A second click returns the graph to minutes.
                       main.XUnitsBtn.PerformClick()
                       Assert.Equal("minutes", main.XUnitsBtn.Text)
                   Finally
                       ' Runs whether or not an assertion failed, so a failing test still leaves
                       ' PT, the data and the settings file as found.
                       restore()
                   End Try
               End Sub)
    End Sub

    <Fact>
    Public Sub GraphSetupChangesTheGraphAndItsSettingsComeBackAfterARestart()
        Dim main = Program.Main()
        Ui.Run(Sub()
                   Dim restore = TwoBlocks(main)
                   ' The pilot-tone values and ViewParameter1 are saved here because TwoBlocks's
                   ' restore does not cover them.
                   Dim saved = (GlobalsMod.PT2.CheckImpWithPilotTone(0), GlobalsMod.PToneImp, GlobalsMod.PT2.PilotTonePtNum(0), GlobalsMod.PT.ViewParameter1)
                   Try
                       ' Channel 1's pilot-tone impedance, 6 ohms from minute 1 on.
                       GlobalsMod.PT2.CheckImpWithPilotTone(0) = True
                       ' PToneImp(channel, 0, k) holds the minute and (channel, 1, k) the
                       ' impedance. Point k is at minute k + 1, so points 0 to 10 span minutes 1
                       ' to 11, all at 6 ohms.
                       ReDim GlobalsMod.PToneImp(GlobalsMod.maxchannels - 1, 1, 20)
                       For k = 0 To 10
                           GlobalsMod.PToneImp(0, 0, k) = k + 1 : GlobalsMod.PToneImp(0, 1, k) = 6
                       Next
                       GlobalsMod.PT2.PilotTonePtNum(0) = 10
                       main.cmbMainBlockSelector.SelectedIndex = 1

                       main.GraphToolStripMenuItem.PerformClick()
                       ' The default form instance is the one the menu item shows, so its controls
                       ' can be set directly.
                       Dim setup = Global.LifeTest.My.MyProject.Forms.PTGraphSetup
                       Assert.True(setup.Visible)
                       ' Picks the reference impedance for the right axis. The label and view
                       ' parameter this sets are checked after the re-read below.
                       setup.ComboBox1.SelectedItem = "RefImp[Ohms]"
                       setup.chkY1AxisVisible.Checked = True
                       setup.Y1AxisMin.Text = "0" : setup.Y1AxisMax.Text = "12"
                       setup.chkY2AxisVisible.Checked = True
                       setup.Y2AxisMin.Text = "0" : setup.Y2AxisMax.Text = "150"
                       setup.XAxisMin.Text = "1" : setup.XAxisMax.Text = "100"
                       setup.chkXLog.Checked = True
                       ' Applying closes the form and redraws the main graph with the new axes.
                       ' The re-read below finds these settings in graph 0's file.
                       setup._Command1_0.PerformClick()
                       Assert.False(setup.Visible)

                       ' On the log scale of 1 to 100 minutes, 0.45 of the width is minute 8;
                       ' minute 63, at 0.9, has no data.
                       Assert.InRange(MainHits(main, 0.45, 1, 6, GlobalsMod.MypenY1.Color), 1, 2)
                       Assert.InRange(MainHits(main, 0.45, 0, 2, GlobalsMod.MypenY0.Color), 1, 2)
                       ' The current data stop at minute 10, so nothing is drawn at minute 63.
                       Assert.Equal(0, MainHits(main, 0.9, 0, 2, GlobalsMod.MypenY0.Color))

                       ' A restart reads the settings file back.
                       With GlobalsMod.GSU
                           ' Each value is overwritten with something the file does not hold. The
                           ' assertions below can then only pass if ReadGraphSettings takes them
                           ' from the file.
                           .XLog(0, 0) = False : .XMin(0, 0) = 0 : .YMax(0, 1) = 0 : .YVisible(0, 2) = False : .YMax(0, 2) = 0
                       End With
                       GlobalsMod.PT.ViewParameter1 = 0
                       GlobalsMod.ReadGraphSettings(0)
                       With GlobalsMod.GSU
                           Assert.True(.XLog(0, 0))
                           Assert.Equal(1, .XMin(0, 0))
                           Assert.Equal(100, .XMax(0, 0))
                           Assert.Equal(12, .YMax(0, 1))
                           Assert.True(.YVisible(0, 1))
                           Assert.True(.YVisible(0, 2))
                           Assert.Equal(150, .YMax(0, 2))
                           Assert.Equal("RI(Ohms)", .YLabel(0, 1))
                       End With
                       ' ViewParameter1 was zeroed before the read, so 300 can only have come from
                       ' the file Graph Setup wrote.
                       Assert.Equal(300, GlobalsMod.PT.ViewParameter1)
                   Finally
                       ' Put back before restore, whose redraw then uses the original pilot-tone
                       ' data.
                       GlobalsMod.PT2.CheckImpWithPilotTone(0) = saved.Item1 : GlobalsMod.PToneImp = saved.Item2
                       GlobalsMod.PT2.PilotTonePtNum(0) = saved.Item3 : GlobalsMod.PT.ViewParameter1 = saved.Item4
                       restore()
                   End Try
               End Sub)
    End Sub

    <Fact>
    Public Sub SignalMakerShowsTheGeneratedSpectrumOnLogAndLinearScales()
        ' Called only for the program's start-up; the main window is not used here.
        Program.Main()
        Ui.Run(Sub()
                   Dim maker = Global.LifeTest.My.MyProject.Forms.frmSigMaker
                   Try
                       maker.Show()
                       ' The x axis spans 10 Hz to 20 kHz, a ratio of 2000, which logX below uses.
                       maker.XAxisMin.Text = "10" : maker.XAxisMax.Text = "20000"
                       ' On −90 to 10 dB, 0 dB is a tenth of the height down (top) and −40 dB half
                       ' way down.
                       maker.Y0AxisMin.Text = "-90" : maker.Y0AxisMax.Text = "10"
                       maker.chkXLog.Checked = True
                       ' A 1 kHz burst of 100 cycles: its spectrum peaks at 0 dB at 1 kHz.
                       maker.cmbSpec.Text = "Tone Burst"
                       maker.txtTBFreq.Text = "1000" : maker.txtTBCycles.Text = "100" : maker.txtTBRepeat.Text = "1"
                       maker.chkUseTBHeatingTone.Checked = False
                       ' Clears messages queued by earlier steps, so the check after the button
                       ' sees only what generation reported.
                       Ui.TakeMessages()
                       maker.btnGenSig.PerformClick()
                       Assert.Empty(Ui.TakeMessages())
                       Dim top = 0.1F * maker.graph.Height
                       ' Log mapping from the axis limits: x = Width × ln(f/10)/ln(2000). 1 kHz
                       ' gives ln 100/ln 2000 ≈ 0.61 of the width, 100 Hz ≈ 0.30 and 10 kHz ≈
                       ' 0.91.
                       Dim logX = Function(f As Single) maker.graph.Width * CSng(Math.Log(f / 10) / Math.Log(2000))
                       ' The peak shows as red within three rows of the 0 dB row at 1 kHz.
                       Assert.True(Hits(maker.Grph_BM, logX(1000), top, Color.Red) > 0)
                       ' Nothing above -40 dB a decade away.
                       Assert.Equal(0, Hits(maker.Grph_BM, logX(100), 0, maker.graph.Height \ 2, Color.Red))
                       Assert.Equal(0, Hits(maker.Grph_BM, logX(10000), 0, maker.graph.Height \ 2, Color.Red))

                       ' On a linear scale the peak sits near the left edge, and no line runs back
                       ' from the last bin to the unfilled bins at 0 Hz: 10 kHz, half way, is empty.
                       maker.chkXLog.Checked = False
                       ' Linear mapping: (1000 − 10)/19990 ≈ 0.0495 of the width.
                       Dim linX = maker.graph.Width * (1000 - 10) / 19990.0F
                       ' Five columns, linX−2 to linX+2, allow for rounding of the peak's column.
                       Assert.True(Enumerable.Range(CInt(linX) - 2, 5).Any(Function(x) Hits(maker.Grph_BM, x, top, Color.Red) > 0))
                       ' The whole column at half width, about 10005 Hz, is searched from top to
                       ' bottom.
                       Assert.Equal(0, Hits(maker.Grph_BM, maker.graph.Width / 2, 0, maker.graph.Height, Color.Red))
                   Finally
                       ' The default form instance keeps its state, so the log box is checked
                       ' again before closing.
                       maker.chkXLog.Checked = True
                       maker.Close()
                   End Try
               End Sub)
    End Sub

    <Fact>
    Public Sub SSPMonitorGraphShowsTheChannelsMeasuredAndModelImpedance()
        Dim main = Program.Main()
        Ui.Run(Sub()
                   Dim restore = TwoBlocks(main)
                   ' These values are outside what TwoBlocks saves and restores.
                   Dim saved = (GlobalsMod.PT.UseSSPMon(0), GlobalsMod.PT.Block(1), GlobalsMod.SSPImpMeas, GlobalsMod.SSPImpModel)
                   Try
                       ' Channels 1 and 2 in one SSP block: measured 4 and 8 ohms at 100 to 1000
                       ' Hz, models at 5 and 9 ohms.
                       GlobalsMod.PT.UseSSPMon(0) = 1
                       ' Channel index 1 leaves GraphB's block and joins channel index 0 in block
                       ' 0.
                       GlobalsMod.PT.Block(1) = 0
                       ReDim GlobalsMod.SSPImpMeas(GlobalsMod.maxchannels - 1, 1, 100)
                       ReDim GlobalsMod.SSPImpModel(GlobalsMod.maxchannels - 1, 1, 100)
                       ' Slots 1 to 10 are filled and slot 0 is left at 0. For channel ch the
                       ' measured value is 4 + 4ch and the model 5 + 4ch: 4 and 5 ohms for channel
                       ' 1, 8 and 9 for channel 2.
                       For k = 1 To 10
                           For ch = 0 To 1
                               GlobalsMod.SSPImpMeas(ch, 0, k) = k * 100 : GlobalsMod.SSPImpMeas(ch, 1, k) = 4 + 4 * ch
                               GlobalsMod.SSPImpModel(ch, 0, k) = k * 100 : GlobalsMod.SSPImpModel(ch, 1, k) = 5 + 4 * ch
                           Next
                       Next
                       main.SSPMonitorToolStripMenuItem.PerformClick()
                       Dim graph = Global.LifeTest.My.MyProject.Forms.frmSSPGraph
                       With GlobalsMod.GSU
                           ' Graph 2's axes are set after the window opens and before the channel
                           ' choice: 0 to 2000 Hz and 0 to 10 ohms.
                           .XLog(2, 0) = False : .XMin(2, 0) = 0 : .XMax(2, 0) = 2000 : .YMin(2, 0) = 0 : .YMax(2, 0) = 10
                       End With
                       ' Choosing channel 2 here is what draws the picture the checks below read
                       ' from Grph_BM(2).
                       graph.ComboBox2.SelectedItem = "2"

                       Dim bm = GlobalsMod.Grph_BM(2)
                       ' Maps frequency and ohms to a pixel: column Width × f/2000 and row Height
                       ' × (1 − z/10). For example, at(550, 9) is 0.275 of the width across and
                       ' 0.1 of the height down.
                       Dim at = Function(f As Single, z As Single, c As Color) Hits(bm, graph.graph.Width * f / 2000, graph.graph.Height * (1 - z / 10), c)
                       ' Channel 2 highlighted, channel 1 thin; nothing at 7 ohms or past 1 kHz.
                       Assert.InRange(at(550, 9, GlobalsMod.MypenY1.Color), 3, 4)
                       Assert.InRange(at(550, 5, GlobalsMod.MypenY1.Color), 1, 2)
                       ' Measured values are checked at a data frequency, 500 Hz, in the Y0 pen
                       ' colour. Channel 2's 8 ohms needs at least 3 pixels, channel 1's 4 ohms
                       ' any at all.
                       Assert.True(at(500, 8, GlobalsMod.MypenY0.Color) >= 3)
                       Assert.True(at(500, 4, GlobalsMod.MypenY0.Color) > 0)
                       ' 7 ohms lies between every curve, so neither pen may be found there.
                       Assert.Equal(0, at(550, 7, GlobalsMod.MypenY1.Color) + at(550, 7, GlobalsMod.MypenY0.Color))
                       ' 1500 Hz is past the last point at 1000 Hz.
                       Assert.Equal(0, at(1500, 9, GlobalsMod.MypenY1.Color))
                   Finally
                       ' The SSP data window is closed before the globals are put back.
                       Global.LifeTest.My.MyProject.Forms.SSPData_MDI.Close()
                       GlobalsMod.PT.UseSSPMon(0) = saved.Item1 : GlobalsMod.PT.Block(1) = saved.Item2
                       GlobalsMod.SSPImpMeas = saved.Item3 : GlobalsMod.SSPImpModel = saved.Item4
                       restore()
                   End Try
               End Sub)
    End Sub

    <Fact>
    Public Sub TrackLeadEdgeMovesTheTimeWindowToTheNewestPoint()
        Dim main = Program.Main()
        Ui.Run(Sub()
                   Dim restore = TwoBlocks(main)
                   Try
                       ' Channel 1 has run 30 minutes; the slot of its next point holds the -9999
                       ' marker, as in a running test.
                       ReDim Preserve GlobalsMod.XData(2, GlobalsMod.maxchannels - 1, 40)
                       ReDim Preserve GlobalsMod.YData(2, GlobalsMod.maxchannels - 1, 40)
                       ' Minutes 11 to 30 continue channel 0 flat at 2 A.
                       For k = 11 To 30
                           GlobalsMod.XData(0, 0, k) = k : GlobalsMod.YData(0, 0, k) = 2
                       Next
                       GlobalsMod.XData(0, 0, 31) = -9999 : GlobalsMod.YData(0, 0, 31) = -9999
                       GlobalsMod.PT.TimerPointNum(0) = 31
                       main.cmbMainBlockSelector.SelectedIndex = 1
                       ' A 10-minute window ending at minute 10, set before tracking is turned on.
                       main.PTPlotRange.Text = "10"
                       main.PTPlotXMax.Text = "10"

                       main.chkLeadEdge.Checked = True
                       ' With lead edge on, the redraw moves XMax to the newest point, minute 30,
                       ' not the −9999 slot 31. It keeps the 10-minute range, so XMin is 20 and
                       ' the middle column is minute 25.
                       main.PlotData(0, 0, 99, False)
                       Assert.Equal(30, GlobalsMod.GSU.XMax(0, 0))
                       Assert.Equal(20, GlobalsMod.GSU.XMin(0, 0))
                       Assert.Equal("30", main.PTPlotXMax.Text)
                       Assert.InRange(MainHits(main, 0.5, 0, 2, GlobalsMod.MypenY0.Color), 1, 2)
                   Finally
                       main.chkLeadEdge.Checked = False
                       restore()
                   End Try
               End Sub)
    End Sub

    <Fact>
    Public Sub MissingSettingsFileIsMadeWithDefaultsThatReadBackTheSame()
        Program.Main()
        Ui.Run(Sub()
                   ' Graph 1's settings file, separate from graph 0's file used by TwoBlocks.
                   Dim file = GlobalsMod.DataStoreRoot & "\Settings\1_Settings.tti"
                   ' Nothing is kept if the file did not exist. In that case the Finally leaves
                   ' the newly made default file in place.
                   Dim saved = If(IO.File.Exists(file), IO.File.ReadAllBytes(file), Nothing)
                   Try
                       ' File.Delete does not throw when the file is absent.
                       IO.File.Delete(file)
                       ' Reading a missing file makes it. The assertions after the second read
                       ' check what that file holds.
                       GlobalsMod.ReadGraphSettings(1)
                       Assert.True(IO.File.Exists(file))
                       ' The defaults come from the file, not from what making it left in memory.
                       With GlobalsMod.GSU
                           For a = 0 To 2
                               .YMax(1, a) = 0 : .YMin(1, a) = 0 : .YVisible(1, a) = False : .YUnits(1, a) = ""
                           Next
                           .XMax(1, 0) = 0 : .XMin(1, 0) = 0 : .XLabel(1, 0) = ""
                           GlobalsMod.PT.ViewParameter2 = 0
                           GlobalsMod.ReadGraphSettings(1)
                           For a = 0 To 2
                               Assert.Equal(10, .YMax(1, a))
                               Assert.Equal(-90, .YMin(1, a))
                               Assert.True(.YVisible(1, a))
                               Assert.Equal("I[Amps]", .YUnits(1, a))
                           Next
                           Assert.Equal(20, .XMin(1, 0))
                           Assert.Equal(20000, .XMax(1, 0))
                           Assert.False(.XLog(1, 0))
                           Assert.Equal("Frequency [Hz]", .XLabel(1, 0))
                       End With
                       ' ViewParameter2 was zeroed before the read, so 10000 comes from the
                       ' default file.
                       Assert.Equal(10000, GlobalsMod.PT.ViewParameter2)
                   Finally
                       If saved IsNot Nothing Then IO.File.WriteAllBytes(file, saved)
                       ' Graph 1 is re-read from the restored file, or from the default file when
                       ' there was none.
                       GlobalsMod.ReadGraphSettings(1)
                       ' The view parameters and PlotVData belong to the main graph's file.
                       GlobalsMod.ReadGraphSettings(0)
                   End Try
               End Sub)
    End Sub

    <Fact>
    Public Sub LeftAxisShowsVoltageOrPowerOnlyWhenABlockLogsVoltage()
        Dim main = Program.Main()
        Ui.Run(Sub()
                   Dim restore = TwoBlocks(main)
                   ' The LogVoltage flags are outside TwoBlocks's restore.
                   Dim logs = (GlobalsMod.PT.LogVoltage(0), GlobalsMod.PT.LogVoltage(1))
                   Dim setup As PTGraphSetup = Nothing
                   Try
                       ' Channel 1 at 2 A and 5 V, so 10 W.
                       For k = 0 To 10
                           ' Only channel 0's voltage, VData(0, k), is set: 5 V at each of points
                           ' 0 to 10. Its power is therefore 2 A × 5 V = 10 W.
                           GlobalsMod.VData(0, k) = 5
                       Next
                       ' YMax 20 fits both values: 10 W lands half way down and 5 V three quarters
                       ' down.
                       GlobalsMod.GSU.YMax(0, 0) = 20
                       ' Saved to graph 0's file, as TwoBlocks does, so the file matches GSU
                       ' before Graph Setup opens.
                       GlobalsMod.WriteGraphSettings(0)
                       main.cmbMainBlockSelector.SelectedIndex = 1
                       GlobalsMod.PT.LogVoltage(0) = False
                       GlobalsMod.PT.LogVoltage(1) = False
                       main.GraphToolStripMenuItem.PerformClick()
                       setup = Global.LifeTest.My.MyProject.Forms.PTGraphSetup

                       ' With no block logging voltage, the voltage choice is refused. The current
                       ' choice stays checked, PlotVData stays False, a message box explains, and
                       ' the 2 A line is still drawn.
                       setup.RadioButton1.Checked = True
                       Assert.True(setup.RadioButton2.Checked)
                       Assert.False(GlobalsMod.PlotVData)
                       Assert.StartsWith("Voltage must be set", Global.LifeTest.My.MyProject.Forms.frmMyOKBox.Label1.Text)
                       Assert.InRange(MainHits(main, 0.5, 0, 2, GlobalsMod.MypenY0.Color), 1, 2)

                       ' Once channel 0's block logs voltage, the same choice goes through. The
                       ' left axis then shows 5 V instead of 2 A.
                       GlobalsMod.PT.LogVoltage(0) = True
                       setup.RadioButton1.Checked = True
                       Assert.Equal("Vrms(V)", GlobalsMod.GSU.YLabel(0, 0))
                       Assert.InRange(MainHits(main, 0.5, 0, 5, GlobalsMod.MypenY0.Color), 1, 2)
                       Assert.Equal(0, MainHits(main, 0.5, 0, 2, GlobalsMod.MypenY0.Color))
                       ' Power is current times voltage, so the line moves to 10 W and the 5 V
                       ' line is gone.
                       setup.RadioButton3.Checked = True
                       Assert.Equal("Pwr(W)", GlobalsMod.GSU.YLabel(0, 0))
                       Assert.InRange(MainHits(main, 0.5, 0, 10, GlobalsMod.MypenY0.Color), 1, 2)
                       Assert.Equal(0, MainHits(main, 0.5, 0, 5, GlobalsMod.MypenY0.Color))

                       ' Auto-scaled over all blocks, the current axis reaches GraphB's 8 A, though
                       ' GraphA's points end at the end marker.
                       setup.RadioButton2.Checked = True
                       main.cmbMainBlockSelector.SelectedIndex = 0
                       GlobalsMod.YData(0, 0, 10) = -9999
                       setup.AutoSetY0.PerformClick()
                       ' The expected 8.8 is 0.8 above GraphB's 8 A maximum.
                       Assert.Equal("8.8", setup.Y0AxisMax.Text)
                   Finally
                       ' setup is Nothing if the test failed before Graph Setup opened, hence the
                       ' check.
                       If setup IsNot Nothing Then setup.Close()
                       Global.LifeTest.My.MyProject.Forms.frmMyOKBox.Close()
                       GlobalsMod.PT.LogVoltage(0) = logs.Item1
                       GlobalsMod.PT.LogVoltage(1) = logs.Item2
                       restore()
                   End Try
               End Sub)
    End Sub

    <Fact>
    Public Sub RightAxisTemperatureFollowsTheChannelsSensorInTheChosenUnits()
        Dim main = Program.Main()
        Ui.Run(Sub()
                   Dim restore = TwoBlocks(main)
                   ' The sensor fields and ViewParameter1 are outside TwoBlocks's restore.
                   Dim saved = (GlobalsMod.PT.SensorActive(0), GlobalsMod.PT.SensorType(0), GlobalsMod.PT.THSensorID(0), GlobalsMod.PT.TrackThisSensorWithThisChannel(0, 0), GlobalsMod.PT.THSensorPntNum(0), GlobalsMod.PT.ViewParameter1)
                   Dim setup As PTGraphSetup = Nothing
                   Try
                       ' Sensor 1, tracked by channel 1, read 25 C from minute 1 to 10.
                       GlobalsMod.PT.SensorActive(0) = True : GlobalsMod.PT.SensorType(0) = 0 : GlobalsMod.PT.THSensorID(0) = "T1"
                       GlobalsMod.PT.TrackThisSensorWithThisChannel(0, 0) = True
                       GlobalsMod.PT.THSensorPntNum(0) = 10
                       ' Sizes the sensor arrays for the settings above, before SetSensorValue
                       ' writes into them.
                       main.ReDimTHSensorArrays()
                       For k = 1 To 10
                           GlobalsMod.SetSensorValue(0, 0, k, 25)
                           ' Slots 1 to 10 of sensor 0 get 25. Row maxchannels of the same slots
                           ' gets 1 to 10.
                           GlobalsMod.SetSensorValue(0, GlobalsMod.maxchannels, k, k)
                       Next
                       With GlobalsMod.GSU
                           ' Right axis 0 to 100, so 25 sits three quarters of the height down.
                           .YVisible(0, 1) = True : .YMin(0, 1) = 0 : .YMax(0, 1) = 100
                       End With
                       GlobalsMod.WriteGraphSettings(0)
                       main.cmbMainBlockSelector.SelectedIndex = 1
                       main.GraphToolStripMenuItem.PerformClick()
                       setup = Global.LifeTest.My.MyProject.Forms.PTGraphSetup

                       ' The item's text carries the sensor number and its ID, T1.
                       setup.ComboBox1.SelectedItem = "Temp(1) -T1"
                       Assert.Equal(100, GlobalsMod.PT.ViewParameter1)
                       Assert.InRange(MainHits(main, 0.5, 1, 25, GlobalsMod.MypenY1.Color), 1, 2)
                       ' 25 °C is 25 × 9/5 + 32 = 77 °F, so the line moves to 77 on the same 0 to
                       ' 100 axis and nothing remains at 25.
                       setup.btnTempUnits.PerformClick()
                       Assert.True(GlobalsMod.TempUnitsInFarenheight)
                       Assert.Equal("Deg F(1)", GlobalsMod.GSU.YLabel(0, 1))
                       Assert.InRange(MainHits(main, 0.5, 1, 77, GlobalsMod.MypenY1.Color), 1, 2)
                       Assert.Equal(0, MainHits(main, 0.5, 1, 25, GlobalsMod.MypenY1.Color))
                   Finally
                       If setup IsNot Nothing Then setup.Close()
                       ' The units flag is global, so it is set back to False whatever the click
                       ' left.
                       GlobalsMod.TempUnitsInFarenheight = False
                       GlobalsMod.PT.SensorActive(0) = saved.Item1 : GlobalsMod.PT.SensorType(0) = saved.Item2 : GlobalsMod.PT.THSensorID(0) = saved.Item3
                       GlobalsMod.PT.TrackThisSensorWithThisChannel(0, 0) = saved.Item4 : GlobalsMod.PT.THSensorPntNum(0) = saved.Item5
                       GlobalsMod.PT.ViewParameter1 = saved.Item6
                       restore()
                   End Try
               End Sub)
    End Sub
End Class
