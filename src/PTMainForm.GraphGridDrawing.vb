' Sets up and draws the axis labels and grid for the main form's graph (graph number 0), using the
' shared GSU settings arrays and the XData/YData sample arrays. DimGraphArrays sizes the bitmap
' and GSU arrays. SetGraphBoundaries then creates bitmaps matching the current sizes of the
' picture boxes. DrawGrid fills those bitmaps and assigns them to graph, X0, X1 and Y0 to Y2, so
' it needs both earlier steps to have run: a Y axis whose bitmap is still Nothing is hidden
' instead of drawn. Auto-scaling in DrawGrid writes the new limits back into GSU, so later drawing
' code sees the scaled ranges.
Partial Friend Class PTMainForm
    Inherits System.Windows.Forms.Form

    Public Sub InitializeGSU(ByVal GN As Short, ByVal AX As Short)
        ' Both graphs' settings are loaded before the two axis labels are overwritten. The
        ' following writes therefore save the loaded values together with these labels. The GN and
        ' AX arguments are not used.
        ReadGraphSettings(0)
        ReadGraphSettings(1)

        GSU.XLabel(0, 0) = "Time [minutes]"
        GSU.XLabel(1, 1) = "Frequency [Hz]"

        WriteGraphSettings(0)
        WriteGraphSettings(1)

    End Sub
    Public Sub SetGraphBoundaries(ByVal GN As Short)
        Dim YY As Boolean

        ' Each bitmap takes the size of the control that will show it, because DrawGrid computes
        ' its text and line positions from those same control sizes.
        Grph_BM(GN) = New Bitmap(graph.Width, graph.Height)

        Y_BM(GN, 0) = New Bitmap(Y0.Width, Y0.Height)
        Y_BM(GN, 1) = New Bitmap(Y1.Width, Y1.Height)
        ' YY is set to True and then to False, so Y2 gets a bitmap and Y3 does not; DrawGrid only
        ' loops over Y axes 0 to 2.
        YY = True
        If YY Then Y_BM(GN, 2) = New Bitmap(Y2.Width, Y2.Height)
        YY = False
        If YY Then Y_BM(GN, 3) = New Bitmap(Y3.Width, Y3.Height)

        X_BM(GN, 0) = New Bitmap(X0.Width, X0.Height)
        X_BM(GN, 1) = New Bitmap(X1.Width, X1.Height)

    End Sub
    Public Function DimGraphArrays() As Short
        ' Index 2 is the highest graph or axis slot that SetGraphBoundaries and DrawGrid address.
        ' Preserve keeps existing contents, but it can only grow the last dimension of a
        ' multi-dimensional array. The Boolean return value converts to a Short of 0.
        ReDim Preserve Grph_BM(2), Y_BM(2, 2), X_BM(2, 2)
        ReDim Preserve GSU.NMeas(2, 2), GSU.ShowLowerLimits(2, 2), GSU.ShowUpperLimits(2, 2), GSU.YAutoScale(2, 2), GSU.Highlight(2, 2, 24), GSU.XAutoScale(2, 2)
        ReDim Preserve GSU.YVisible(2, 2), GSU.X1Visible(2), GSU.XMax(2, 2), GSU.XMin(2, 2), GSU.YMax(2, 2), GSU.YMin(2, 2), GSU.YVisible(2, 2), GSU.YUnits(2, 2)
        ReDim Preserve GSU.X1Visible(2), GSU.YLabel(2, 4), GSU.XLabel(2, 2), GSU.XLog(2, 2), GSU.XMaxTime(2, 2), GSU.XMinTime(2, 2)
        ReDim Preserve GSU.XLastMaxFreq(2, 2), GSU.XLastMinFreq(2, 2), GSU.XLastMaxTime(2, 2), GSU.XLastMinTime(2, 2), GSU.XUnits(2, 2), GSU.XUM(2, 2)
        Return False
    End Function

    Private Sub graph_MouseUp1(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles graph.MouseUp
        If e.Button = System.Windows.Forms.MouseButtons.Right Then
            ' An instance that is already open is closed before the form is shown again with a new
            ' title and brought to the front.
            If PTGraphSetup.IsHandleCreated Then PTGraphSetup.Close()
            GNN = 0
            PTGraphSetup.Text = HeaderLabel + " Graph Setup - Main Form"
            PTGraphSetup.Show()
            PTGraphSetup.BringToFront()
        End If
    End Sub
    ''' <summary>
    ''' Converts Celsius to Fahrenheit only when TempUnitsInFarenheight is set; otherwise the value
    ''' is returned unchanged. Examples: 25 becomes 77, and 0 becomes 32.
    ''' </summary>
    Private Function CorF(ByVal TVal As Single) As Single
        If TempUnitsInFarenheight Then
            Return 1.8 * TVal + 32
        Else
            Return TVal
        End If
    End Function

    ''' <summary>
    ''' Repaints everything except the data: X tick labels for axis 0 and for axis 1 (axis 1 only if
    ''' it is visible), tick labels for visible Y axes 0 to 2, then the background grid. Auto-scaled
    ''' axes get their GSU limits recomputed from the data first.
    ''' </summary>
    Public Sub DrawGrid()

        Dim X0XAxis, YUM As Single
        Dim ANum, J, Ch As Integer
        Dim i As Single
        Dim TempstringVal As String

        Dim X1XAxis As Single
        Dim GrphX1Left As Single
        Dim GrphY1Top As Single
        Dim XGraph As Graphics
        Dim StepsizeX, StepSizeY, ConFac As Single
        Dim XM As Single = 0
        Dim XDisplacement As Single
        Dim FT As Font
        Dim MypenY1 As Pens
        Dim FT1 As Font
        Dim MypenY01 As Pens
        Dim MinCurCH1, MaxCurCH1 As Single
        Dim MaxCurCH0, MinCurCH0 As Integer
        Dim MaxIndex As Integer
        Dim IW As Single
        Dim MinIndex As Integer
        Dim Ls, LsMax As Integer
        Dim SF As SizeF
        Dim Chan As Integer
        Dim GraphReadInd As Integer
        GN = 0
        Try
            ' XUM(GN, 0) is the scale factor applied to raw X samples for both X axes during
            ' auto-scaling.
            YUM = GSU.XUM(GN, 0)
            lblAxisY0.Visible = False
            lblAxisY1.Visible = False
            lblAxisY2.Visible = False
            lblAxisY3.Visible = False
            lblAxisX0.Visible = False
            lblAxisX1.Visible = False

            For ANum = 0 To 1
                If ANum = 0 Or GSU.X1Visible(GN) = True Then
                    Select Case ANum
                        Case 0
                            lblAxisX0.Text = GSU.XLabel(GN, 0)
                            lblAxisX0.Visible = False
                            ' With a second X axis shown, the axis 0 label is centred at one third
                            ' of the graph width instead of at half. Example: graph width 600 and
                            ' label width 60 give 170 instead of 270.
                            lblAxisX0.Left = IIf(GSU.X1Visible(GN), Me.graph.Width / 3 - lblAxisX0.Width / 2, Me.graph.Width / 2 - lblAxisX0.Width / 2)
                            lblAxisX0.Top = IIf(GSU.X1Visible(GN), X0.Top, X1.Top)
                        Case 1
                            lblAxisX1.Text = GSU.XLabel(GN, 1)
                            lblAxisX1.Visible = True
                            lblAxisX1.Left = Me.graph.Width * 2 / 3
                            lblAxisX1.Top = X1.Top + X1.Height
                    End Select

                    ' X auto-scaling needs more than three slots, since UBound must exceed 2.
                    ' GraphReadInd is never assigned, so row 0 of XData is scanned. The scan stops
                    ' at the first -9999 or -9998. If the very first value is a marker, XMin stays
                    ' at 1E7 and XMax at -1E7.
                    If GSU.XAutoScale(GN, ANum) And UBound(XData, 3) > 2 Then
                        X0XAxis = -10000000.0
                        X1XAxis = 10000000.0
                        MaxIndex = UBound(XData, 3)
                        For J = 0 To MaxIndex
                            If XData(ANum, GraphReadInd, J) = -9999 Or XData(ANum, GraphReadInd, J) = -9998 Then
                                Exit For
                            Else
                                ' X0XAxis collects the maximum and X1XAxis the minimum, both after
                                ' scaling by YUM. Example: samples 2, 5, 3 with YUM 60 give XMin
                                ' 120 and XMax 300.
                                If YUM * XData(ANum, GraphReadInd, J) > X0XAxis Then X0XAxis = YUM * XData(ANum, GraphReadInd, J)
                                If YUM * XData(ANum, GraphReadInd, J) < X1XAxis Then X1XAxis = YUM * XData(ANum, GraphReadInd, J)
                            End If
                        Next J
                        GSU.XMin(GN, ANum) = X1XAxis
                        GSU.XMax(GN, ANum) = X0XAxis
                    End If

                    XGraph = Graphics.FromImage(X_BM(GN, ANum))
                    XGraph.Clear(Me.BackColor)
                    XGraph.TextRenderingHint = System.Drawing.Text.TextRenderingHint.AntiAliasGridFit
                    StepsizeX = GSU.XMax(GN, ANum) - GSU.XMin(GN, ANum)
                    StepSizeY = Choose(ANum + 1, X0.Height, X1.Height)
                    ' Ticks are spread over only 96 % of the box width so the last label has room
                    ' to the right. Example: a width of 500 gives ConFac 480, which puts the 0.5
                    ' tick at x = 240.
                    ConFac = 0.96 * Choose(ANum + 1, X0.Width, X1.Width)
                    Choose(ANum + 1, X0.Width, X1.Width)
                    FT = New Font("arial", 10, FontStyle.Regular, GraphicsUnit.Pixel)

                    Try
                        ' The log setting of X axis 0 decides the style for both X axes. Log ticks
                        ' are placed by GetLogPlotFreq, which returns the next frequency and the
                        ' position fraction XM. The loop also ends once a frequency reaches
                        ' 100000.
                        If GSU.XLog(GN, 0) Then
                            SetXMinToGoodLogValues(GN)
                            SetXMaxToGoodLogValues(GN)
                            IW = GSU.XMin(GN, 0)
                            XGraph.DrawString(FormattedFreq(IW), FT, Brushes.Black, 0, StepSizeY / 10)

                            Do While IW <= GSU.XMax(GN, 0)
                                XGraph.DrawString(FormattedFreq(IW), FT, Brushes.Black, XM * ConFac, StepSizeY / 10)
                                IW = GetLogPlotFreq(GN, 0, IW, XM)
                                If IW >= 100000 Then Exit Do
                            Loop
                        Else
                            ' The 1.01 bound makes sure the last of the 11 ticks (0, 0.1 … 1.0) is
                            ' still drawn even if adding 0.1 ten times in Single lands slightly
                            ' above 1. Each label shows XMin + range * i, so XMin 0 and XMax 60
                            ' give 0, 6 … 60.
                            For i = 0 To 1.01 Step 0.1
                                Select Case ANum
                                    Case 0
                                        XGraph.DrawString(FormatedString(GSU.XMin(GN, 0) + StepsizeX * i), FT, Brushes.Black, i * ConFac, StepSizeY / 10)
                                    Case 1
                                        XGraph.DrawString(FormatedString(GSU.XMin(GN, 1) + StepsizeX * i), FT, Brushes.Blue, i * ConFac, StepSizeY / 10)
                                End Select
                            Next i
                        End If
                    Finally
                        If Not (FT Is Nothing) Then FT.Dispose()
                    End Try
                    XGraph.DrawImage(X_BM(GN, ANum), GrphX1Left, GrphY1Top)
                    XGraph.Dispose()


                    Select Case ANum
                        Case 0
                            X0.Image = X_BM(GN, ANum)
                        Case 1
                            X1.Image = X_BM(GN, ANum)
                    End Select

                End If
            Next

            ' When Y1 is hidden and Y2 is shown, Y2 moves into Y1's position. Otherwise it sits 5
            ' % of Y1's width past Y1's right edge. Example: Y1.Left 40 and width 60 give 103.
            If Not GSU.YVisible(GN, 1) And GSU.YVisible(GN, 2) Then
                Y2.Left = Y1.Left
            Else
                Y2.Left = Y1.Left + Y1.Width * 1.05
            End If

            For ANum = 0 To 2
                ' An axis is drawn only if it is marked visible and SetGraphBoundaries created its
                ' bitmap. Otherwise the matching picture box is hidden.
                If GSU.YVisible(GN, ANum) And Not Y_BM(GN, ANum) Is Nothing Then
                    Select Case ANum
                        Case 0
                            lblAxisY0.Text = GSU.YLabel(GN, 0)
                            lblAxisY0.Visible = True
                            lblAxisY0.ForeColor = Color.Blue
                            lblAxisY0.Left = Y0.Left + Y0.Width * 0.1
                            lblAxisY0.Top = Y0.Top - lblAxisY0.Height * 1.2

                        Case 1
                            lblAxisY1.Text = GSU.YLabel(GN, 1)
                            lblAxisY1.Visible = True
                            lblAxisY1.ForeColor = Color.Red
                            lblAxisY1.Left = Y1.Left + Y1.Width * 0.9 - lblAxisY1.Width
                            lblAxisY1.Top = Y1.Top - lblAxisY1.Height * 1.2


                        Case 2
                            lblAxisY2.Text = GSU.YLabel(GN, 2)
                            lblAxisY2.Visible = True
                            lblAxisY2.ForeColor = Color.Green
                            lblAxisY2.Left = Y2.Left + Y2.Width * 0.1
                            lblAxisY2.Top = Y2.Top - lblAxisY2.Height * 1.2

                        Case 3
                            lblAxisY3.Text = GSU.YLabel(GN, 3)
                            lblAxisY3.Visible = True
                            lblAxisY3.ForeColor = Color.Green
                            lblAxisY3.Left = Y3.Left
                            lblAxisY3.Top = Y3.Top - lblAxisY3.Height * 1.2

                        Case Else
                            MypenY1 = MypenY0.Clone
                            GrphY1Top = 0.95 * Y0.Height

                    End Select

                    ' Y limits come from all channels together, so all curves on one axis share a
                    ' single range. If every channel starts with -9999, YMin stays above YMax.
                    If GSU.YAutoScale(GN, ANum) And UBound(YData, 3) >= 2 Then
                        MaxCurCH1 = -10000000.0
                        MinCurCH1 = 10000000.0
                        MaxIndex = UBound(YData, 3)
                        ' With fewer than three Y points auto-scaling is skipped for this axis,
                        ' and every axis is still drawn.
                        For Ch = 0 To maxchannels - 1
                            For J = 0 To MaxIndex
                                ' Each channel stops at its first -9999; -9998 is not treated as a
                                ' marker here. J ends at MaxIndex, so the last element is
                                ' scanned too.
                                If YData(ANum, Ch, J) = -9999 Then Exit For
                                If YData(ANum, Ch, J) > MaxCurCH1 Then MaxCurCH1 = YData(ANum, Ch, J)
                                If YData(ANum, Ch, J) < MinCurCH1 Then MinCurCH1 = YData(ANum, Ch, J)
                            Next J
                        Next Ch

                        GSU.YMin(GN, ANum) = MinCurCH1
                        GSU.YMax(GN, ANum) = MaxCurCH1
                    End If

                    XGraph = Graphics.FromImage(Y_BM(GN, ANum))
                    XGraph.Clear(Me.BackColor)
                    StepSizeY = (GSU.YMax(GN, ANum) - GSU.YMin(GN, ANum))

                    ' The value range runs from y = 0.95 * height (YMin) up to y = 0 (YMax), which
                    ' leaves 5 % below for the lowest label. Example: height 400 puts the 0.5 tick
                    ' at y = 190.
                    GrphY1Top = 0.95 * Choose(ANum + 1, Y0.Height, Y1.Height, Y2.Height, Y3.Height)
                    GrphX1Left = 0.95 * Choose(ANum + 1, Y0.Width, Y1.Width, Y2.Width, Y3.Width)
                    XGraph.TextRenderingHint = System.Drawing.Text.TextRenderingHint.AntiAliasGridFit
                    FT1 = New Font("arial", 10, FontStyle.Regular, GraphicsUnit.Pixel)
                    Try
                        For i = 0 To 1.01 Step 0.1
                            TempstringVal = FormatedString(StepSizeY * i + GSU.YMin(GN, ANum))
                            Select Case ANum
                                Case 0
                                    ' Axes 0 and 2 right-align their text by subtracting its
                                    ' measured width from their box width. Axes 1 and 3 start at x = 0.
                                    XGraph.DrawString(TempstringVal, FT1, Brushes.Blue, Y0.Width - XGraph.MeasureString(TempstringVal, FT1).Width, GrphY1Top * (1 - i))
                                Case 1
                                    XGraph.DrawString(TempstringVal, FT1, Brushes.Red, 0, GrphY1Top * (1 - i))
                                Case 2
                                    XGraph.DrawString(TempstringVal, FT1, Brushes.Green, Y2.Width - XGraph.MeasureString(TempstringVal, FT1).Width, GrphY1Top * (1 - i))
                                Case 3
                                    XGraph.DrawString(TempstringVal, FT1, Brushes.Green, 0, GrphY1Top * (1 - i))
                                Case Else

                                    MypenY01 = MypenY0.Clone
                                    GrphY1Top = 0.95 * Y0.Height
                            End Select
                        Next i
                    Finally
                        If Not (FT1 Is Nothing) Then FT1.Dispose()
                    End Try

                    XGraph.DrawImage(Y_BM(GN, ANum), GrphX1Left, GrphY1Top)
                    XGraph.Dispose()

                    Select Case ANum
                        Case 0
                            Y0.Image = Y_BM(GN, ANum)
                            Y0.Visible = True
                        Case 1
                            Y1.Image = Y_BM(GN, ANum)
                            Y1.Visible = True
                        Case 2
                            Y2.Image = Y_BM(GN, ANum)
                            Y2.Visible = True
                        Case 3
                            Y3.Image = Y_BM(GN, ANum)
                            Y3.Visible = True
                    End Select
                Else
                    Select Case ANum
                        Case 0
                            Y0.Visible = False
                        Case 1
                            Y1.Visible = False
                        Case 2
                            Y2.Visible = False
                        Case 3
                            Y3.Visible = False
                    End Select
                End If
            Next
            ' The previous Graphics object for the graph bitmap is disposed before a new one is
            ' created, so repeated calls do not pile up undisposed objects.
            If Not (myGraphic(GN) Is Nothing) Then myGraphic(GN).Dispose()
            myGraphic(GN) = Graphics.FromImage(Grph_BM(GN))
            myGraphic(GN).Clear(Color.WhiteSmoke)
            ' Draws lines at 10 % to 100 % of the width and height. Example: a height of 300 gives
            ' horizontal lines at 30, 60 … 300. In log mode, vertical lines are placed at the XM
            ' fractions from GetLogPlotFreqForLines instead of at i.
            For i = 0.1 To 1.01 Step 0.1
                If GSU.XLog(GN, 0) Then

                    IW = GetLogPlotFreqForLines(GN, 0, GSU.XMin(GN, 0), XM)
                    Do While IW <= GSU.XMax(GN, 0)
                        myGraphic(GN).DrawLine(System.Drawing.Pens.LightGray, graph.Width * XM, 0, XM * graph.Width, graph.Height)
                        IW = GetLogPlotFreqForLines(GN, 0, IW, XM)
                    Loop
                Else
                    XDisplacement = i * graph.Width
                End If
                myGraphic(GN).DrawLine(System.Drawing.Pens.LightGray, XDisplacement, 0, XDisplacement, graph.Height)
                myGraphic(GN).DrawLine(System.Drawing.Pens.LightGray, 0, i * graph.Height, graph.Width, i * graph.Height)
            Next
            graph.Image = Grph_BM(GN)

        Catch ex As Exception
            LogError("Error DrawGrid  Error = " & ErrorToString(), True, 0, 0)
        End Try
    End Sub
    Public Sub UpdateHighLight()
    End Sub

    Private Sub AboutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutToolStripMenuItem.Click
        frmabout.Show()
    End Sub

    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        ' Exit from the menu goes through the same mnuExit_Click routine as other exit paths.
        mnuExit_Click()
    End Sub


End Class
