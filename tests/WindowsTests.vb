Imports System.IO
Imports System.Reflection

''' <summary>
''' The tool windows opened from the main window's menus and block setup: signal maker, sensor
''' setup and monitor, SSP monitor, export and the archive viewer, each driven through its own
''' controls and routines in demo mode.
''' </summary>
Public Class WindowsTests

    ''' <summary>Answers an InputBox (a plain form with a text box and OK) with the given text.</summary>
    Private Shared Function TypeIntoInputBox(ByVal f As Form, ByVal text As String) As Action
        If f.GetType() IsNot GetType(Form) Then Return Nothing
        Dim box = f.Controls.OfType(Of TextBox)().FirstOrDefault()
        Dim ok = f.Controls.OfType(Of Button)().FirstOrDefault(Function(b) b.Text = "OK")
        If box Is Nothing OrElse ok Is Nothing Then Return Nothing
        Return Sub()
                   box.Text = text
                   ok.PerformClick()
               End Sub
    End Function

    ''' <summary>Answers the program's file dialog as a person would: types the name and clicks Save/Open.</summary>
    Private Shared Function ChooseFile(ByVal f As Form, ByVal dialog As FileDialog, ByVal name As String) As Action
        If f.GetType().Name <> "DialogForm" Then Return Nothing
        Dim flags = BindingFlags.NonPublic Or BindingFlags.Instance
        Dim nameBox = CType(GetType(FileDialog).GetField("fileNameComboBox", flags).GetValue(dialog), ComboBox)
        Dim button = CType(GetType(FileDialog).GetField("openSaveButton", flags).GetValue(dialog), Button)
        Return Sub()
                   nameBox.Text = name
                   button.PerformClick()
               End Sub
    End Function

    ''' <summary>The program's default form instances (they belong to the UI thread).</summary>
    Private Shared ReadOnly Property Forms As Global.LifeTest.My.MyProject.MyForms
        Get
            Return Global.LifeTest.My.MyProject.Forms
        End Get
    End Property

    Private Shared Function Store(ByVal name As String) As String
        Return GlobalsMod.DataStoreRoot & "\" & name
    End Function

    Private Shared Function ErrLog() As String
        Return If(File.Exists(Store("Err Log.txt")), File.ReadAllText(Store("Err Log.txt")), "")
    End Function

    ''' <summary>The signal maker's sound buffer that Listen plays.</summary>
    Private Shared Function ListenBuffer(ByVal sm As frmSigMaker) As Microsoft.DirectX.DirectSound.SecondaryBuffer
        Return CType(sm.GetType().GetField("_buffer", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(sm), Microsoft.DirectX.DirectSound.SecondaryBuffer)
    End Function

    ''' <summary>A grid's filled rows, each as its cells' numbers joined with ";".</summary>
    Private Shared Function Rows(ByVal grid As DataGridView) As List(Of String)
        Return grid.Rows.Cast(Of DataGridViewRow)().Where(Function(r) Not r.IsNewRow).Select(Function(r) String.Join(";", r.Cells.Cast(Of DataGridViewCell)().Select(Function(c) Val(Convert.ToString(c.Value))))).ToList()
    End Function

    <Fact>
    Public Sub SignalMakerGeneratesListensSavesTheWaveAndItsSettings()
        Program.Main()
        Ui.Run(Sub()
                   Dim sm = Forms.frmSigMaker
                   sm.Show()
                   Ui.TakeMessages()
                   Try
                       ' A multitone: 1/3 octave tones from 100 Hz to 1 kHz at FFT order 16.
                       sm.cmbSpec.SelectedIndex = 1
                       sm.cmbMTFFTOrder.Text = "16"
                       sm.cmbMTFreqSpace.Text = "1/3 Octave"
                       sm.txtMTStartFreq.Text = "100"
                       sm.txtMTStopFreq.Text = "1000"
                       sm.btnAddMTRange.PerformClick()
                       Assert.True(sm.grdSpect.RowCount > 5)
                       ' With a bi-quad of 6 dB at 1 kHz, Q 2.
                       sm.grdBQ.Rows.Add(1, 6, 1000, 2)
                       sm.btnGenSig.PerformClick()
                       Assert.Empty(Ui.TakeMessages())
                       Assert.True(File.Exists(Store("Temp.wav")))

                       ' Listen plays the generated signal on the sound card and Stop ends it.
                       sm.btnListen.PerformClick()
                       Assert.Equal("Stop", sm.btnListen.Text)
                       Dim buffer = ListenBuffer(sm)
                       Assert.True(buffer.Status.Playing)
                       sm.btnListen.PerformClick()
                       Assert.Equal("Listen", sm.btnListen.Text)
                       Assert.False(buffer.Status.Playing)
                       Dim said = Ui.TakeMessages()
                       Assert.Single(said)
                       Assert.StartsWith("This will play the last generated signal", said(0))

                       ' File > Save Settings keeps the multitone setup.
                       Dim tones = Rows(sm.grdSpect)
                       Ui.Answer = Function(f) ChooseFile(f, sm.SaveFileDialog1, "multi7")
                       sm.SaveSettingsToolStripMenuItem.PerformClick()
                       Assert.True(File.Exists(sm.SaveFileDialog1.FileName))
                       Assert.EndsWith("multi7.sms", sm.SaveFileDialog1.FileName)

                       ' A tone burst: 5 cycles of 1 kHz every half second; Listen plays the new signal.
                       sm.cmbSpec.SelectedIndex = 2
                       sm.txtTBFreq.Text = "1000"
                       sm.txtTBCycles.Text = "5"
                       sm.txtTBRepeat.Text = "0.5"
                       sm.btnGenSig.PerformClick()
                       Assert.Empty(Ui.TakeMessages())
                       sm.btnListen.PerformClick()
                       buffer = ListenBuffer(sm)
                       Assert.True(buffer.Status.Playing)
                       sm.btnListen.PerformClick()
                       Assert.False(buffer.Status.Playing)
                       Ui.TakeMessages()

                       ' Save Wave asks for a name and stores the signal for block setup's signal list.
                       Ui.Answer = Function(f) TypeIntoInputBox(f, "Burst7")
                       sm.btnSaveWave.PerformClick()
                       Dim saved = Store("PTest Signals\TB-Burst7-1000Hz -5CF(dB)" & sm.lblMTActCF.Text & ".wav")
                       Assert.Equal({"The signal has been saved as " & saved}, Ui.TakeMessages())
                       Assert.True(File.Exists(saved))
                       Assert.False(File.Exists(Store("Temp.wav")))
                       Assert.Contains(Path.GetFileName(saved.Replace("\", "/")), Forms.PTBlock.cmbTestSignal.Items.Cast(Of String)())

                       ' Reopened, File > Recall Settings (twice) brings the multitone back (without generating it).
                       sm.Close()
                       sm = Forms.frmSigMaker
                       sm.Show()
                       Ui.MessageBoxButton = "No"
                       Ui.Answer = Function(f) ChooseFile(f, sm.OpenFileDialog1, "multi7.sms")
                       For recall = 1 To 2
                           sm.RecallSettingsToolStripMenuItem.PerformClick()
                           Assert.Equal({"Do you want to generate the signal now?"}, Ui.TakeMessages())
                       Next
                       Assert.Equal({"Tone(s)", "16", "1/3 Octave", "100", "1000"}, {sm.cmbSpec.Text, sm.cmbMTFFTOrder.Text, sm.cmbMTFreqSpace.Text, sm.txtMTStartFreq.Text, sm.txtMTStopFreq.Text})
                       ' Every tone row and the numbered bi-quad come back; generated on recall, the signal uses the bi-quad.
                       Assert.Equal(tones, Rows(sm.grdSpect))
                       Assert.Equal({"1", "6", "1000", "2"}, Rows(sm.grdBQ)(0).Split(";"c))
                       ' Another signal type empties the grid; recalled again, every row comes back.
                       sm.cmbSpec.SelectedIndex = 3
                       Assert.Equal(0, sm.grdSpect.RowCount)
                       sm.BQReady(0) = False
                       Ui.MessageBoxButton = "Yes"
                       sm.RecallSettingsToolStripMenuItem.PerformClick()
                       Assert.Equal({"Do you want to generate the signal now?"}, Ui.TakeMessages())
                       Assert.Equal(tones, Rows(sm.grdSpect))
                       Assert.True(sm.BQReady(0))
                       Assert.Equal(6.0F, sm.BQuadG(0))
                   Finally
                       Ui.Answer = Nothing
                       Ui.MessageBoxButton = "OK"
                       sm.Close()
                   End Try
               End Sub)
    End Sub

    Private Const SspCh As Short = 5
    Private Const SspBlock As Short = 7

    ''' <summary>
    ''' Channel 6 in a finished block with SSP monitoring, holding three SSP points and the measured
    ''' and model impedance curves as the run leaves them.
    ''' </summary>
    Private Shared Sub RecordSspPoints()
        PT.BlockName(SspBlock) = "SSPWin"
        PT.UseSSPMon(SspBlock) = 1
        PT2.Mms(SspBlock) = 10
        PT.Block(SspCh) = SspBlock
        PT.ChStatus(SspCh) = PTStatus.Finished
        PT.SSPPntNumber(SspCh) = 2
        Forms.PTMainForm.ReDimSSPArrays()
        For p = 0 To 2
            PT.SSPs(SspCh, 0, p) = 10 * p
            PT.SSPs(SspCh, 1, p) = 100 - p
            PT.SSPs(SspCh, 2, p) = 6.4! + p / 10
            For k = 3 To PT.MaxSSPs
                PT.SSPs(SspCh, k, p) = k
            Next
        Next
        If SSPImpMeas Is Nothing Then
            ReDim SSPImpMeas(maxchannels - 1, 1, 100)
            ReDim SSPImpModel(maxchannels - 1, 1, 100)
        End If
        For k = 1 To 20
            SSPImpMeas(SspCh, 0, k) = 100 * k
            SSPImpMeas(SspCh, 1, k) = 2 + k / 4
            SSPImpModel(SspCh, 0, k) = 100 * k
            SSPImpModel(SspCh, 1, k) = 2 + k / 4
        Next
    End Sub

    Private Shared Sub ForgetSspPoints()
        PT.ChStatus(SspCh) = PTStatus.NotUsed
        PT.SSPPntNumber(SspCh) = 0
        PT.UseSSPMon(SspBlock) = 0
        PT2.Mms(SspBlock) = 0
        PT.Block(SspCh) = 0
        For k = 0 To UBound(SSPImpMeas, 3)
            SSPImpMeas(SspCh, 0, k) = 0
        Next
        For k = 0 To UBound(SSPImpModel, 3)
            SSPImpModel(SspCh, 0, k) = 0
        Next
    End Sub

    Private Shared Function ColumnChoice(ByVal table As SSPTable) As Boolean()
        Return Enumerable.Range(0, 17).Select(Function(j) table.BoxIsChecked(CShort(j))).ToArray()
    End Function

    <Fact>
    Public Sub SspMonitorShowsAChannelsPointsAndKeepsTheColumnChoice()
        Dim main = Program.Main()
        Ui.Run(Sub()
                   Try
                       RecordSspPoints()
                       main.SSPMonitorToolStripMenuItem.PerformClick()
                       Dim table = Forms.SSPTable
                       Dim graph = Forms.frmSSPGraph
                       Assert.Single(table.ComboBox2.Items.Cast(Of String)(), "6")
                       Dim listed = table.ComboBox2.Items.IndexOf("6")
                       table.ComboBox2.SelectedIndex = listed
                       Assert.Equal(listed, graph.ComboBox2.SelectedIndex)

                       ' The table holds one row per point; the graph draws the channel's curves.
                       Assert.Equal(3, table.grdSSPs.RowCount)
                       Assert.Equal(Format(6.6!, FormatString(6.6!)), table.grdSSPs(2, 2).Value)
                       Assert.Equal("Kms", table.grdSSPs.Columns(15).HeaderText)
                       Assert.Equal(Format(17.0!, FormatString(17.0!)), table.grdSSPs(15, 2).Value)
                       Dim drawn = CType(graph.graph.Image, System.Drawing.Bitmap)
                       Dim curvePixels = 0
                       For x = 0 To drawn.Width - 1 Step 2
                           For y = 0 To drawn.Height - 1
                               If drawn.GetPixel(x, y).ToArgb() = MypenY0.Color.ToArgb() Then curvePixels += 1
                           Next
                       Next
                       Assert.True(curvePixels > 20, "measured impedance not drawn")

                       ' Measure, from the graph and from the table, without the USB box: no row,
                       ' and the channel and button are as before.
                       Dim duty = PT.DutyCycleOn(SspCh)
                       NoUSB = True
                       Try
                           For Each measure In {graph.Button2, table.Button2}
                               measure.PerformClick()
                               Assert.Equal(PTStatus.Finished, PT.ChStatus(SspCh))
                               Assert.Equal(duty, PT.DutyCycleOn(SspCh))
                           Next
                       Finally
                           NoUSB = False
                       End Try
                       Assert.True(graph.Button2.Enabled)
                       Assert.Equal("Measure", graph.Button2.Text)
                       Assert.Equal(3, table.grdSSPs.RowCount)
                       ' The block has no multitone response file, which each measurement reports.
                       Assert.Equal(2, Ui.TakeMessages().Where(Function(m) m.Contains("MTFR.bin")).Count())

                       ' A new point while no channel is chosen, and channel 1 unused, goes to the
                       ' channel in progress with SSP monitoring, which the list then shows.
                       Dim block0 = PT.Block(0)
                       PT.Block(0) = maxchannels
                       PT.ChStatus(SspCh) = PTStatus.InProgress
                       table.ComboBox2.SelectedIndex = -1
                       Try
                           table.AddNewMeasurement()
                       Finally
                           PT.Block(0) = block0
                           PT.ChStatus(SspCh) = PTStatus.Finished
                       End Try
                       Assert.Equal("6", table.ComboBox2.Text)

                       ' Choose the columns: Re on, ZMin off. The choice comes back on reopening.
                       table.CheckBox3.CheckState = CheckState.Checked
                       table.CheckBox4.CheckState = CheckState.Unchecked
                       Dim chosen = ColumnChoice(table)
                       Assert.True(table.grdSSPs.Columns(2).Visible)
                       Assert.False(table.grdSSPs.Columns(3).Visible)
                       Forms.SSPData_MDI.ExitToolStripMenuItem.PerformClick()
                       ' On a second PC (base channel 8) the list numbers the channel from there.
                       BaseChannel = 8
                       main.SSPMonitorToolStripMenuItem.PerformClick()
                       table = Forms.SSPTable
                       Assert.Equal(chosen, ColumnChoice(table))
                       Assert.False(table.grdSSPs.Columns(3).Visible)
                       table.ComboBox2.SelectedItem = "14"
                       table.CheckBox4.CheckState = CheckState.Checked
                       Assert.True(table.grdSSPs.Columns(3).Visible)

                       ' Arrange puts the graph beside the table; Clear empties the channel's table.
                       Forms.frmSSPGraph.Left = 0
                       Forms.SSPData_MDI.ArrangeToolStripMenuItem.PerformClick()
                       Assert.Equal(table.Width, Forms.frmSSPGraph.Left)
                       table.ComboBox2.SelectedIndex = listed
                       table.Button1.PerformClick()
                       Assert.Equal(0, table.grdSSPs.RowCount)
                       Assert.Equal(0, PT.SSPPntNumber(SspCh))
                       Assert.Empty(Ui.TakeMessages())
                   Finally
                       If Forms.SSPData_MDI.IsHandleCreated Then Forms.SSPData_MDI.Close()
                       BaseChannel = 0
                       ForgetSspPoints()
                   End Try
               End Sub)
    End Sub

    ''' <summary>
    ''' Adds a finished block of the given channels to the test as a run leaves it: five current
    ''' points a channel, at 0 to 40 minutes. Returns the block's index.
    ''' </summary>
    Private Shared Function AddFinishedBlock(ByVal name As String, ByVal channels As Short()) As Short
        Dim blk As Short = PT.TotBlocks
        PT.TotBlocks = blk + 1
        PT.BlockName(blk) = name
        PT.EngName(blk) = "Tester"
        PT.NomImp(blk) = 8
        PT.InitPower(blk) = 20
        For Each ch In channels
            PT.Block(ch) = blk
            PT.ChStatus(ch) = PTStatus.Finished
            PT.SpkrID(ch) = "DUT" & (ch + 1)
            PT.TimerPointNum(ch) = 4
            Forms.PTMainForm.RedimDataXYArrays(ch)
            For p = 0 To 4
                XData(0, ch, p) = 10 * p
                YData(0, ch, p) = 1 + ch / 10.0! + p / 100.0!
            Next
        Next
        UpDatecmbPTPlotControl()
        Return blk
    End Function

    Private Shared Sub RemoveBlock(ByVal blk As Short, ByVal channels As Short())
        For Each ch In channels
            PT.ChStatus(ch) = PTStatus.NotUsed
            PT.Block(ch) = 0
            PT.TimerPointNum(ch) = 0
        Next
        PT.TotBlocks = blk
        UpDatecmbPTPlotControl()
    End Sub

    ''' <summary>
    ''' Exports block blk as the main window's File > Export Selected Block does, into csv, with the
    ''' given point reduction (none if empty) and channel boxes (by channel index) unticked first.
    ''' Returns the lines of the file.
    ''' </summary>
    Private Shared Function ExportBlock(ByVal main As PTMainForm, ByVal blk As Short, ByVal csv As String, ByVal reduce As String, ParamArray untick As Short()) As String()
        main.cmbMainBlockSelector.SelectedIndex = blk + 1
        main.ExportSelectedBlockToolStripMenuItem.PerformClick()
        Dim export = Forms.ExportData
        Try
            Assert.Equal("Block To Export: " & PT.BlockName(blk), export.Label1.Text)
            If reduce <> "" Then export.ComboBox1.Text = reduce
            For Each ch In untick
                export.SetDUTCheckState(ch, False)
            Next
            Ui.Answer = Function(f) ChooseFile(f, export.SaveFileDialog1, csv)
            export.Button1.PerformClick()
            ' Explorer (the stand-in in the working folder) is shown the folder and the window closes.
            Assert.False(export.Visible)
        Finally
            Ui.Answer = Nothing
            export.Close()
        End Try
        Assert.Empty(Ui.TakeMessages())
        Return File.ReadAllLines(csv)
    End Function

    <Fact>
    Public Sub ExportWritesTheChosenChannelsOfABlockAsCsv()
        Dim main = Program.Main()
        Dim csv = Path.GetFullPath(Store("PT Data\ExportWin.csv"))
        Ui.Run(Sub()
                   Dim other = AddFinishedBlock("ExportOther", {5})
                   Dim blk = AddFinishedBlock("ExportWin", {6, 7})
                   PT.TotTestTime(other) = 60
                   PT.TotTestTime(blk) = 150
                   Try
                       ' The block's channels start ticked, the other block's channel does not.
                       main.cmbMainBlockSelector.SelectedIndex = blk + 1
                       main.ExportSelectedBlockToolStripMenuItem.PerformClick()
                       Assert.Equal({False, True, True}, {Forms.ExportData.CBox5.Checked, Forms.ExportData.CBox6.Checked, Forms.ExportData.CBox7.Checked})
                       Forms.ExportData.Close()
                       Dim lines = ExportBlock(main, blk, csv, "")

                       ' The block's header lines, the status and column rows, then one row a point.
                       Assert.Equal("Block:ExportWin", lines(0))
                       Assert.Equal("Engineer:Tester", lines(1))
                       Assert.Contains("Test Duration:2.50hrs", lines)
                       Assert.Contains("Test Completed: Yes", lines)
                       Dim header = Array.FindIndex(lines, Function(l) l.Contains("Ch:7[Mins],"))
                       Assert.Matches("Ch7:Done\s*,,\s*Ch8:Done", lines(header - 1))
                       Assert.Matches("Ch:7\[Mins\],\s*Ch:7\[Amps\],\s*Ch:8\[Mins\],\s*Ch:8\[Amps\],", lines(header))
                       Dim rows = lines.Skip(header + 1).Select(Function(l) l.Split(","c).Select(Function(v) v.Trim()).ToArray()).ToArray()
                       Assert.Equal(5, rows.Length)
                       Assert.Equal({"20.000", "1.620", "20.000", "1.720", ""}, rows(2))

                       ' A harmless mistake: with no channel ticked the form has no check of its
                       ' own, and the file holds the header lines with no data rows.
                       lines = ExportBlock(main, blk, csv.Replace("Win.csv", "None.csv"), "", 6, 7)
                       Assert.Equal("Block:ExportWin", lines(0))
                       Assert.DoesNotContain(lines, Function(l) l.Contains("1.620"))

                       ' Every twenty-fifth point of 61 gives points 0, 25 and 50.
                       PT.TimerPointNum(6) = 60
                       main.RedimDataXYArrays(6)
                       For p = 0 To 60
                           XData(0, 6, p) = p
                       Next
                       lines = ExportBlock(main, blk, csv.Replace("Win.csv", "25th.csv"), "Every Twenty Fifth Data Point", 7)
                       header = Array.FindIndex(lines, Function(l) l.Contains("Ch:7[Mins],"))
                       Assert.Equal({"0.000", "25.000", "50.000"}, lines.Skip(header + 1).Select(Function(l) l.Split(","c)(0).Trim()))
                   Finally
                       RemoveBlock(other, {5, 6, 7})
                   End Try
               End Sub)
    End Sub

    <Fact>
    Public Sub ArchivedBlockIsViewedFromTheMainWindowAndTheTestSetupRestored()
        Dim main = Program.Main()
        Dim arc = Path.GetFullPath(Store("Archived Data\ArcWin.arc"))
        Ui.Run(Sub()
                   ' Block setup's archive writer stores a finished block (block setup's Remove
                   ' calls it before removing the block); a block setup window of its own here
                   ' leaves the program's one alone.
                   Dim blk = AddFinishedBlock("ArcWin", {6, 7})
                   PT.TotTestTime(blk) = 150
                   PT2.Sd(blk) = 0.0133
                   PT2.Mms(blk) = 12.5
                   Dim setup As New PTBlock()
                   Try
                       For b = 0 To PT.TotBlocks - 1
                           setup.cmbBlockName.Items.Add(Trim(PT.BlockName(b)))
                       Next
                       setup.cmbBlockName.SelectedIndex = blk
                       GetType(PTBlock).GetMethod("ArchiveSelectedBlockR25", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(setup, Nothing)
                   Finally
                       setup.Dispose()
                       RemoveBlock(blk, {6, 7})
                       PT.SpkrID(7) = ""
                   End Try
                   Assert.True(File.Exists(arc))

                   ' File > View Archived Data: the file is chosen and the block is shown on its own.
                   Dim title = main.Text
                   Try
                       Ui.Answer = Function(f) ChooseFile(f, main.CommonDialog1Open, arc)
                       main.ViewArchivedDataToolStripMenuItem.PerformClick()
                       Ui.Answer = Nothing
                       ' Reading the archive starts the program's globals afresh, which repeats the
                       ' demo's missing-calibration notice.
                       Dim said = Ui.TakeMessages()
                       Assert.Equal("Select the data file you want to view\export", said(0))
                       Assert.All(said.Skip(1), Sub(m) Assert.StartsWith("EQ Table not found", m))
                       Assert.Equal("Archived Data Viewer: ArcWin", main.Label20.Text)
                       Assert.Equal(PTStatus.Finished, CType(PT.ChStatus(7), PTStatus))
                       Assert.Equal(4, PT.TimerPointNum(7))
                       Assert.Equal(30.0!, XData(0, 7, 3))
                       Assert.Equal(1.73!, YData(0, 7, 3))
                       Assert.Equal("DUT8", PT.SpkrID(7))
                       Assert.Equal("2.5", main.lblTestLength.Text)
                       Assert.Equal({0.0133!, 12.5!}, {PT2.Sd(0), PT2.Mms(0)})
                   Finally
                       Ui.Answer = Nothing
                       ' Restore Current Test Setup leaves the viewer for the test as it was.
                       If main.ViewArchivedDataToolStripMenuItem.Text = "Restore Current Test Setup" Then main.ViewArchivedDataToolStripMenuItem.PerformClick()
                       ' The restore leaves the window titled "LifeTest"; the start's title is put back.
                       main.Text = title
                   End Try
                   Assert.Equal("View Archived Data", main.ViewArchivedDataToolStripMenuItem.Text)
                   Assert.Equal("Run LifeTest", main.Run_PowerTest.Text)
                   Assert.Equal(PTStatus.NotUsed, CType(PT.ChStatus(7), PTStatus))
                   Assert.DoesNotContain("ArcWin(1)", main.cmbMainBlockSelector.Items.Cast(Of String)())
                   Assert.All(Ui.TakeMessages(), Sub(m) Assert.StartsWith("EQ Table not found", m))
               End Sub)
    End Sub

    <Fact>
    Public Sub SensorsAreNamedEnabledSavedReadBackAndMonitored()
        Program.Main()
        Ui.Run(Sub()
                   Try
                       ' Jacks 3 and 4 as a calibration leaves them (the demo has no sensor boards to
                       ' calibrate against): thermistors with a factor, saved with the setup.
                       Forms.frmTHSensors.Show()
                       For Each jack In {2, 3}
                           PT.SensorType(jack) = 0
                           PT.SensorCalVal(jack) = 0.4
                       Next
                       Forms.frmTHSensors.SaveSensorSetup()
                       Forms.frmTHSensors.Close()

                       ' Setup > Temp/Humid Sensor: the calibrated jacks can be named and enabled.
                       Dim setup = Forms.frmTHSensors
                       setup.Show()
                       Assert.True(setup.chkTHSensor_2.Enabled)
                       Assert.False(setup.chkTHSensor_1.Enabled)
                       setup.txtTHSensor_2.Text = "Oven"
                       setup.txtTHSensor_3.Text = "Room"
                       setup.chkTHSensor_2.Checked = True
                       setup.chkTHSensor_3.Checked = True
                       setup.cmbTempMonPeriod.Text = "5"
                       setup.RadioButton2.Checked = True
                       setup.ExitToolStripMenuItem.PerformClick()
                       Assert.False(setup.Visible)

                       ' A restart reads the setup back through the program's own reader.
                       For Each jack In {2, 3}
                           PT.THSensorID(jack) = ""
                           PT.SensorActive(jack) = False
                           PT.SensorCalVal(jack) = 0
                       Next
                       PT.TempPeriod = 0
                       Forms.frmTHSensors.ReadSensorSetup()
                       Assert.Equal({"Oven", "Room"}, {PT.THSensorID(2), PT.THSensorID(3)})
                       Assert.True(PT.SensorActive(2) And PT.SensorActive(3))
                       Assert.Equal(0.4!, PT.SensorCalVal(3))
                       Assert.Equal(5.0!, PT.TempPeriod)
                       Assert.False(TempUnitsInFarenheight)

                       ' Opening the setup again shows them loaded.
                       setup = Forms.frmTHSensors
                       setup.Show()
                       Assert.Equal("Room", setup.txtTHSensor_3.Text)
                       Assert.True(setup.chkTHSensor_3.Checked)
                       setup.Close()

                       ' The sensor monitor lists the two sensors; Update reads them (the demo's
                       ' simulated readings) and the units switch to Fahrenheit.
                       Dim monitor = Forms.frmTHSensorMon
                       monitor.Show()
                       Assert.Equal(2, monitor.grdTHValues.RowCount)
                       Assert.Equal("Oven", monitor.grdTHValues(0, 0).Value)
                       monitor.UpdateToolStripMenuItem.PerformClick()
                       Assert.Equal("29.2 Deg C", monitor.grdTHValues(1, 0).Value)
                       Assert.Equal("27.1 Deg C", monitor.grdTHValues(1, 1).Value)
                       monitor.TempUnitsCToolStripMenuItem.PerformClick()
                       Assert.Equal("84.6 Deg F", monitor.grdTHValues(1, 0).Value)
                       monitor.TempUnitsCToolStripMenuItem.PerformClick()
                       Assert.Equal("27.1 Deg C", monitor.grdTHValues(1, 1).Value)
                       Assert.Empty(Ui.TakeMessages())
                   Finally
                       If Forms.frmTHSensorMon.IsHandleCreated Then Forms.frmTHSensorMon.Close()
                       For Each jack In {2, 3}
                           PT.SensorActive(jack) = False
                           PT.SensorCalVal(jack) = 0
                           PT.THSensorID(jack) = ""
                       Next
                       File.Delete(Store("PTSetup\SensorSetup.bin"))
                   End Try
               End Sub)
    End Sub

    <Fact>
    Public Sub NoiseAndSineRampSignalsCanBeListenedTo()
        Program.Main()
        Ui.Run(Sub()
                   Dim sm = Forms.frmSigMaker
                   sm.Show()
                   Try
                       ' White noise at FFT order 14, then a 20 Hz to 2 kHz sine ramp of the same length.
                       sm.cmbSpec.SelectedIndex = 0
                       sm.cmbNoiseFFTOrder.Text = "14"
                       sm.btnGenSig.PerformClick()
                       Dim noise = ListenBuffer(sm)
                       sm.btnListen.PerformClick()
                       Assert.True(noise.Status.Playing)
                       sm.btnListen.PerformClick()

                       sm.cmbSpec.SelectedIndex = 3
                       sm.cmbSRFFTOrder.Text = "14"
                       sm.txtSRLowFreq.Text = "20"
                       sm.txtSRHighFreq.Text = "2000"
                       sm.btnGenSig.PerformClick()
                       Dim ramp = ListenBuffer(sm)
                       Assert.NotSame(noise, ramp)
                       Assert.True(noise.Disposed)
                       sm.btnListen.PerformClick()
                       Assert.True(ramp.Status.Playing)
                       sm.btnListen.PerformClick()
                       Assert.False(ramp.Status.Playing)
                       Assert.All(Ui.TakeMessages(), Sub(m) Assert.StartsWith("This will play the last generated signal", m))
                   Finally
                       sm.Close()
                   End Try
               End Sub)
    End Sub

    <Fact>
    Public Sub SaveWaveAsksAgainForANameWithATypeMarkAndNeverOverwrites()
        Program.Main()
        Ui.Run(Sub()
                   Dim sm = Forms.frmSigMaker
                   sm.Show()
                   Dim names As New Queue(Of String)({"MTRamp", "Ramp9", "Ramp9"})
                   Try
                       File.Delete(Store("Temp.wav"))
                       sm.btnSaveWave.PerformClick()
                       Assert.Equal({"The signal has not yet been created or the file has already been saved.  Click Generate and then Save Wave"}, Ui.TakeMessages())

                       sm.cmbSpec.SelectedIndex = 3
                       sm.cmbSRFFTOrder.Text = "13"
                       sm.txtSRLowFreq.Text = "50"
                       sm.txtSRHighFreq.Text = "500"
                       sm.btnGenSig.PerformClick()
                       Ui.Answer = Function(f)
                                       If names.Count = 0 Then Return Nothing
                                       Dim act = TypeIntoInputBox(f, names.Peek())
                                       If act IsNot Nothing Then names.Dequeue()
                                       Return act
                                   End Function
                       sm.btnSaveWave.PerformClick()
                       Dim saved = Store("PTest Signals\SR-Ramp9.wav")
                       Dim said = Ui.TakeMessages()
                       Assert.StartsWith("Signal Names cannot include 'TB', 'MT', or 'SR'.", said(0))
                       Assert.Equal("The signal has been saved as " & saved, said(1))
                       Dim first = File.ReadAllBytes(saved)

                       ' The same name again: the saved signal is kept and nothing is copied.
                       sm.txtSRHighFreq.Text = "800"
                       sm.btnGenSig.PerformClick()
                       sm.btnSaveWave.PerformClick()
                       Assert.Equal({"The signal file " & saved & " already exists and cannot be overwritten.  Delete the file manually if you want to change the signal."}, Ui.TakeMessages())
                       Assert.Equal(first, File.ReadAllBytes(saved))
                       Assert.True(File.Exists(Store("Temp.wav")))
                   Finally
                       Ui.Answer = Nothing
                       sm.Close()
                   End Try
               End Sub)
    End Sub

    <Fact>
    Public Sub SspGraphAutoscaleTakesItsAxesFromTheData()
        Program.Main()
        Ui.Run(Sub()
                   Dim keptX = XData, keptY = YData
                   Try
                       ' Channel 1's times run 5 to 45 minutes; the currents peak at 3.5 A on channel
                       ' 2, and the other channels hold none.
                       ReDim XData(2, maxchannels - 1, 20)
                       ReDim YData(2, maxchannels - 1, 20)
                       For p = 0 To 4
                           XData(0, 0, p) = 5 + 10 * p
                           YData(0, 0, p) = 1 + p / 2.0!
                           YData(0, 1, p) = 1.5! + p / 2.0!
                       Next
                       XData(0, 0, 5) = -9999
                       YData(0, 0, 5) = -9999
                       YData(0, 1, 5) = -9999
                       GSU.XAutoScale(2, 0) = True
                       GSU.YAutoScale(2, 0) = True
                       Dim logBefore = ErrLog()
                       Forms.frmSSPGraph.DrawGrid()
                       Assert.Equal({5.0!, 45.0!}, {GSU.XMin(2, 0), GSU.XMax(2, 0)})
                       Assert.Equal({0.0!, 3.5!}, {GSU.YMin(2, 0), GSU.YMax(2, 0)})
                       Assert.Equal(logBefore, ErrLog())
                   Finally
                       XData = keptX
                       YData = keptY
                       GSU.XAutoScale(2, 0) = False
                       GSU.YAutoScale(2, 0) = False
                       ReadGraphSettings(2)
                   End Try
               End Sub)
    End Sub

    <Fact>
    Public Sub SensorUpdateDuringARunIsLeftToTheRunLoop()
        Program.Main()
        Ui.Run(Sub()
                   Dim status = PT.TestStatus
                   Try
                       PT.SensorActive(4) = True
                       SensorValues(4) = 0
                       Forms.frmTHSensorMon.Show()
                       PT.TestStatus = TestState.Running
                       Forms.frmTHSensorMon.UpdateToolStripMenuItem.PerformClick()
                       Assert.True(UpDateSensorsNow)
                       Assert.Equal(0.0!, SensorValues(4))
                   Finally
                       PT.TestStatus = status
                       UpDateSensorsNow = False
                       PT.SensorActive(4) = False
                       Forms.frmTHSensorMon.Close()
                   End Try
               End Sub)
    End Sub

End Class
