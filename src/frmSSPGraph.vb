''' <summary>
''' Shows a graph of impedance against frequency for one channel chosen in ComboBox2, and lets the
''' user start a manual measurement on that channel. On load the form fills the combo box with the
''' channels that pass the monitor-enable test, reads the settings for graph slot 2 and draws an
''' empty grid. DrawGrid redraws the X labels, Y labels and grid lines into fresh bitmaps for slot
''' 2, using the shared GSU limits (auto-scaled from XData or YData when enabled). Changing the
''' combo box or clicking Button2 leads to PlotData for slot 2. A measurement saves the channel's
''' status and duty flag, changes them, and always puts them back in Finally before the result is
''' added to SSPTable and plotted.
''' </summary>
Public Class frmSSPGraph
    Dim DeltaT As Single = 2.2675737E-05!
    Dim FFTOrder As Integer
    Dim MinFFTOrder As Integer = 12
    Dim MaxFFTOrder As Integer = 30
    Dim MaxBin As Integer
    Dim MaxGridBin As Integer
    Dim DeltaF As Single
    'Dont really need these now
    Dim SFData(,,) As Single
    Dim SYDataMag(,,) As Single
    Dim SYDataPhas(,,) As Single
    ''' <summary>
    ''' Graph slot passed to PlotData from graph_Click; it holds 2, the same block number that is
    ''' written as a literal everywhere else in this form.
    ''' </summary>
    Dim GN As Short = 2
    Dim MTBins() As Integer
    Dim MTPhase() As Single
    Dim MTLevel() As Single
    Dim ChangingGrid As Boolean = False
    ''' <summary>
    ''' Set to True only for the length of the PlotData call that follows a successful manual
    ''' measurement in Button2_Click.
    ''' </summary>
    Dim ManualSSPMeas As Boolean = False
    Private Sub SSPGraph_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        PTMainForm.BringToFront()
    End Sub
    ''' <summary>
    ''' Rebuilds the axis and grid bitmaps for block 2 from the current GSU limits. Call it after
    ''' the limits or the control sizes change, because each bitmap is sized to its picture box when
    ''' it is created. Any exception is logged and the rest of the drawing is skipped.
    ''' </summary>
    Sub DrawGrid()
        Try
            Dim jj, j As Integer
            Dim MidPointY As Single
            Dim MidPointX As Single
            Dim n As Integer
            Dim MajorAxisCP As Single
            Dim MajorAxisCP2 As Single
            Dim SNGFreq As Single
            Dim MidRange As Single
            Dim BlockNumber As Short
            Dim AxisGraphic As Graphics
            n = 0
            BlockNumber = 2
            Dim offset As Single = GSU.XMin(BlockNumber, 0) / 2
            Dim PosRange As Single = GSU.XMax(BlockNumber, 0)
            MidRange = PosRange - offset
            lblAxisY0.Visible = False
            lblAxisX0.Visible = True
            GSU.YLabel(BlockNumber, 0) = "Imp [Ohms]"
            GSU.XLabel(2, 0) = "Frequency [kHz]"
            ' New bitmaps are made on each redraw, so a resized graph, Y0 or X0 control gets a
            ' matching image.
            Grph_BM(BlockNumber) = New Bitmap(graph.Width, graph.Height)
            Y_BM(BlockNumber, 0) = New Bitmap(Y0.Width, Y0.Height)
            X_BM(BlockNumber, 0) = New Bitmap(X0.Width, X0.Height)
            For JJ = 0 To 0
                If JJ = 0 Or GSU.X1Visible(BlockNumber) Then
                    If JJ = 0 Then
                        lblAxisX0.Text = GSU.XLabel(BlockNumber, 0)
                        lblAxisX0.Visible = True
                        lblAxisX0.Left = graph.Width / 2 + lblAxisX0.Width
                        lblAxisX0.Top = X0.Top + X0.Height * 1.1
                        lblAxisX0.BackColor = BackColor
                    End If
                    ' Auto-scaling scans trace 0, series 0 of XData up to the first -9999 or -9998
                    ' end marker. It runs only when the third dimension holds more than three
                    ' points, so a short buffer keeps the stored limits.
                    If GSU.XAutoScale(BlockNumber, jj) And UBound(XData, 3) > 2 Then 'Changed this so it only updates when redrawing and not when new data comes in as it may still be collecting
                        Dim hh As Single
                        Dim jjj As Integer
                        Dim lll As Single
                        lll = -10000000
                        hh = 10000000
                        jjj = UBound(XData, 3)
                        For j = 0 To jjj
                            If XData(jj, n, j) = -9999! Or XData(jj, n, j) = -9998! Then Exit For
                            If XData(jj, n, j) > lll Then lll = XData(jj, n, j)
                            If XData(jj, n, j) < hh Then hh = XData(jj, n, j)
                        Next j
                        GSU.XMin(BlockNumber, jj) = hh
                        GSU.XMax(BlockNumber, jj) = lll
                    End If
                    AxisGraphic = Graphics.FromImage(X_BM(BlockNumber, jj))
                    AxisGraphic.Clear(Me.BackColor)
                    AxisGraphic.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAliasGridFit

                    Dim RngX, LabelHt, LabelWd As Single
                    RngX = GSU.XMax(BlockNumber, jj) - GSU.XMin(BlockNumber, jj)
                    LabelHt = X0.Height
                    LabelWd = 0.96 * X0.Width
                    Dim FreqTextFont As Font = New Font("arial", 10, FontStyle.Regular, GraphicsUnit.Pixel)
                    Using FreqTextFont
                        ' On a log axis the limits are first snapped by
                        ' SetXMin/SetXMaxToGoodLogValues. Then each call to GetLogPlotFreq returns
                        ' the next frequency and is the only source of MajorAxisCP2, the label
                        ' position as a fraction of the usable width. A return of 100000 ends the
                        ' loop even if XMax has not been passed.
                        If GSU.XLog(BlockNumber, 0) Then
                            SetXMinToGoodLogValues(BlockNumber)
                            SetXMaxToGoodLogValues(BlockNumber)
                            SNGFreq = GSU.XMin(BlockNumber, 0)
                            AxisGraphic.DrawString(FormattedFreq(SNGFreq), FreqTextFont, Brushes.Black, 0, LabelHt / 10)
                            Do Until SNGFreq > GSU.XMax(BlockNumber, 0)
                                AxisGraphic.DrawString(FormattedFreq(SNGFreq), FreqTextFont, Brushes.Black, MajorAxisCP2 * LabelWd, LabelHt / 10)
                                SNGFreq = GetLogPlotFreq(BlockNumber, 0, SNGFreq, MajorAxisCP2)
                                If SNGFreq = 100000 Then Exit Do
                            Loop
                        Else
                            Dim I As Single
                            For I = 0 To 1.01 Step 0.1
                                Select Case JJ
                                    Case 0
                                        AxisGraphic.DrawString(FormattedFreq(GSU.XMin(BlockNumber, 0) + RngX * I), FreqTextFont, Brushes.Black, I * LabelWd, LabelHt / 10)
                                    Case 1
                                        AxisGraphic.DrawString(FormattedFreq(GSU.XMin(BlockNumber, 1) + RngX * I), FreqTextFont, Brushes.Blue, I * LabelWd, LabelHt / 10)
                                End Select
                            Next I
                        End If
                    End Using
                    AxisGraphic.DrawImage(X_BM(BlockNumber, jj), MidPointX, MidPointY)
                    Select Case JJ
                        Case Is = 0
                            X0.Image = X_BM(BlockNumber, jj)
                    End Select
                End If
            Next JJ
            'Set Y label text
            For JJ = 0 To 0
                If Not Y_BM(BlockNumber, jj) Is Nothing Then
                    Select Case jj
                        Case 0
                            lblAxisY0.Text = GSU.YLabel(BlockNumber, 0)
                            lblAxisY0.Visible = True
                            lblAxisY0.ForeColor = Color.Black
                            lblAxisY0.Left = Y0.Left
                            lblAxisY0.BackColor = BackColor
                        Case Else
                            Dim LabelPen As Pen = MypenY0.Clone
                            MidPointY = 0.95 * Y0.Height
                    End Select
                    ' Y auto-scale takes the minimum and maximum of trace jj over every channel
                    ' from 0 to maxchannels-1. Each channel's scan stops at its first -9999.
                    If GSU.YAutoScale(BlockNumber, jj) And UBound(XData, 3) > 2 Then
                        Dim lll As Single
                        Dim hh As Single
                        Dim jjj As Integer
                        lll = -10000000
                        hh = 10000000
                        jjj = UBound(YData, 3)
                        Dim ii As Integer
                        For ii = 0 To maxchannels - 1
                            For j = 0 To jjj - 1
                                If YData(jj, ii, j) = -9999! Then Exit For
                                If YData(jj, ii, j) > lll Then lll = YData(jj, ii, j)
                                If YData(jj, ii, j) < hh Then hh = YData(jj, ii, j)
                            Next j
                        Next ii
                        GSU.YMin(BlockNumber, jj) = hh
                        GSU.YMax(BlockNumber, jj) = lll
                    End If
                    AxisGraphic = Graphics.FromImage(Y_BM(BlockNumber, jj))
                    AxisGraphic.Clear(Me.BackColor)
                    Dim Rngy As Single
                    ' Rngy can be zero or negative if YMax is not above YMin. In that case all
                    ' eleven labels show the same value or run downward.
                    Rngy = GSU.YMax(BlockNumber, jj) - GSU.YMin(BlockNumber, jj)
                    MidPointY = 0.95 * Y0.Height
                    MidPointX = 0.95 * Y0.Width
                    AxisGraphic.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAliasGridFit
                    Dim YLabelFont As Font = New Font("arial", 10, FontStyle.Regular, GraphicsUnit.Pixel)
                    Using YLabelFont
                        Dim I As Single
                        Dim SNGV As Single
                        ' Value and height run opposite ways. I = 0 puts YMin at 95% of the Y0
                        ' height (the bottom), and I = 1 puts YMax at the top. For example, YMin 0
                        ' and YMax 50 at I = 0.2 draws "10" at 0.76 of the height.
                        For I = 0 To 1.01 Step 0.1
                            SNGV = Rngy * I + GSU.YMin(BlockNumber, jj)
                            Dim YV As String = FormatedString(SNGV)
                            Select Case jj
                                Case 0 'trace 1
                                    ' Trace 0 labels are right-aligned against the graph by
                                    ' subtracting their measured width from the Y0 width.
                                    AxisGraphic.DrawString(YV, YLabelFont, Brushes.Black, Y0.Width - AxisGraphic.MeasureString(YV, YLabelFont).Width, MidPointY * (1 - I))
                                Case 1 'trace 2 post dB
                                    AxisGraphic.DrawString(YV, YLabelFont, Brushes.Red, 0, MidPointY * (1 - I))
                                Case 2 'trace 3
                                    AxisGraphic.DrawString(YV, YLabelFont, Brushes.Magenta, Y0.Width - AxisGraphic.MeasureString(YV, YLabelFont).Width, MidPointY * (1 - I))
                                Case 3 'Trace 4 Post DB
                                    AxisGraphic.DrawString(YV, YLabelFont, Brushes.Green, 0, MidPointY * (1 - I))
                                Case Else
                                    Dim TracePen As Pen = MypenY0.Clone
                                    MidPointY = 0.95 * Y0.Height
                            End Select
                        Next I
                    End Using
                    AxisGraphic.DrawImage(Y_BM(BlockNumber, jj), MidPointX, MidPointY)
                    Select Case jj
                        Case Is = 0
                            Y0.Image = Y_BM(BlockNumber, jj)
                    End Select
                End If
            Next jj
            myGraphic(BlockNumber) = Graphics.FromImage(Grph_BM(BlockNumber))
            myGraphic(BlockNumber).Clear(Color.WhiteSmoke)

            ' Vertical grid lines follow the same scale as the X labels. GetLogPlotFreqForLines
            ' gives each line's frequency and fraction of the graph width, with the same 100000
            ' stop value.
            If GSU.XLog(BlockNumber, 0) Then
                SNGFreq = GetLogPlotFreqForLines(BlockNumber, 0, GSU.XMin(BlockNumber, 0), MajorAxisCP2)
                Do Until SNGFreq > GSU.XMax(BlockNumber, 0)
                    myGraphic(BlockNumber).DrawLine(Pens.LightGray, graph.Width * MajorAxisCP2, 0, MajorAxisCP2 * graph.Width, graph.Height)
                    SNGFreq = GetLogPlotFreqForLines(BlockNumber, 0, SNGFreq, MajorAxisCP2)
                    If SNGFreq = 100000 Then Exit Do
                Loop
            Else
                Dim i As Single
                For i = 0 To 1.01 Step 0.1
                    MajorAxisCP = i * graph.Width
                    myGraphic(BlockNumber).DrawLine(Pens.LightGray, MajorAxisCP, 0, MajorAxisCP, graph.Height)
                Next i
            End If
            Dim i2 As Single
            ' Eleven horizontal lines at tenths of the graph height, for both linear and log X
            ' axes.
            For i2 = 0 To 1.01 Step 0.1
                myGraphic(BlockNumber).DrawLine(Pens.LightGray, 0, i2 * graph.Height, graph.Width, i2 * graph.Height)
            Next i2
            graph.Image = Grph_BM(BlockNumber)
        Catch
            LogError("Error SigMaker DrawGrid  Error = " & ErrorToString(), True, 0, 0)
        End Try
    End Sub
    ''' <summary>
    ''' The combo box lists 1-based channel numbers offset by BaseChannel. Handlers convert them
    ''' back with Val(text) - 1 - BaseChannel. If no channel qualifies the user is told, but the
    ''' grid is still drawn.
    ''' </summary>
    Private Sub frmSSPGraph_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        MdiParent = SSPData_MDI
        Text = HeaderLabel + " SSP Monitor"
        Dim I As Short
        For I = 0 To maxchannels - 1
            If PT.UseSSPMon(PT.Block(I)) = 1 And PT.ChStatus(I) <> PTStatus.NotUsed Then ComboBox2.Items.Add((I + 1 + BaseChannel).ToString)
        Next I
        If ComboBox2.Items.Count = 0 Then MsgBox("You must first enable and setup the SSP Monitor in the Block Setup and save the block before you can make/view SSP Measurements.")
        ' ReadGraphSettings must run before DrawGrid so the GSU limits and labels for slot 2 are
        ' loaded first.
        ReadGraphSettings(2)
        Grph_BM(2) = New Bitmap(graph.Width, graph.Height)
        Y_BM(2, 0) = New Bitmap(Y0.Width, Y0.Height)
        X_BM(2, 0) = New Bitmap(X0.Width, X0.Height)
        DrawGrid()
    End Sub
    Private Sub ComboBox2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Converts the shown channel number back to a zero-based index; see the example in
        ' Button2_Click.
        PlotData(2, 0, Val(ComboBox2.Text) - 1 - BaseChannel, True) 'set the page number to be plotted
    End Sub
    ''' <summary>
    ''' Runs one manual measurement on the selected channel. It is refused while the main form's run
    ''' button reads "Stop".
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        If PTMainForm.Run_PowerTest.Text.Contains("Stop") Then
            frmMyMsgBox.Label1.Text = "Cannot measure SSPs while LifeTest is running"
            Exit Sub
        End If
        ' Keeps SSPTable on the same channel, but only if that form's window already exists.
        If SSPTable.IsHandleCreated Then SSPTable.ComboBox2.SelectedIndex = ComboBox2.SelectedIndex
        ' For example, with BaseChannel 8 the item "9" maps to index 0. An empty selection gives
        ' Val 0, so ch becomes -1 - BaseChannel.
        Dim ch As Short = Val(ComboBox2.Text) - 1 - BaseChannel
        If ch < 0 Then Exit Sub
        Button2.Enabled = False
        Button2.Text = "Measuring"
        ' The channel's status and duty flag are saved so that Finally can restore them on every
        ' path, including both Exit Sub lines in the Try and Catch blocks.
        Dim Status As Short = PT.ChStatus(ch)
        Dim Duty As Boolean = PT.DutyCycleOn(ch)
        Try
            ' The duty flag and in-progress status are set before the frequency response is loaded
            ' and the relay is switched, so they apply for the whole measurement.
            PT.DutyCycleOn(ch) = True
            PT.ChStatus(ch) = PTStatus.InProgress
            LoadMTFreqResponse(PT.Block(ch))
            SetRelayToRecVandI(ch)
            'Pause as need to give the relay 
            PauseTimer(0.25)
            PTMainForm.GetSSP(ch)
            ' When the USB link is missing, Finally still restores the channel and the button, but
            ' no measurement is added or plotted.
            If NoUSB Then Exit Sub
        Catch
            'Whatever error it gets just End the measurment
            LogError("Error frmSSPGraph Measure Error = " & ErrorToString(), True, ch + 1, PT.Block(ch))
            Exit Sub
        Finally
            PT.ChStatus(ch) = Status
            PT.DutyCycleOn(ch) = Duty
            Button2.Enabled = True
            Button2.Text = "Measure"
        End Try


        ' This runs only for a measurement that neither threw nor lost the USB connection.
        SSPTable.AddNewMeasurement()

        ' The flag is raised only around this one PlotData call, so any other PlotData call from
        ' this form sees it as False.
        ManualSSPMeas = True
        PlotData(2, 0, ch, True) 'set the page number to be plotted
        ManualSSPMeas = False
    End Sub

    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' This is the handler that is actually wired to ComboBox2. It keeps SSPTable on the same entry
    ''' and replots slot 2, passing 99 as the channel argument instead of the selected index.
    ''' </summary>
    Private Sub ComboBox2_SelectedIndexChanged_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox2.SelectedIndexChanged
        SSPTable.ComboBox2.SelectedIndex = ComboBox2.SelectedIndex
        PlotData(2, 0, 99, True) 'set the page number to be plotted
    End Sub

    Private Sub graph_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles graph.Click
        ' GNN is set to 2 before PTGraphSetup opens, and the setup form is closed and shown again,
        ' so it appears with the SSP Monitor title on top. The graph is then replotted with False
        ' as the last argument.
        GNN = 2
        If PTGraphSetup.IsHandleCreated Then PTGraphSetup.Close()
        PTGraphSetup.Show()
        PTGraphSetup.Text = "Graph Setup - SSP Monitor"
        PTGraphSetup.BringToFront()
        PlotData(GN, 0, 99, False) 'set the page number to be plotted
    End Sub
    ''' <summary>
    ''' Focus on either the form or the graph brings this MDI child to the front.
    ''' </summary>
    Private Sub frmSSPGraph_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.GotFocus
        BringToFront()
    End Sub
    Private Sub graph_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles graph.GotFocus
        BringToFront()
    End Sub
End Class
