Option Strict Off
Option Explicit On
Imports System.Collections.Generic
Partial Friend Class PTMainForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Draws the curves of the main graph into Grph_BM(GN) over DrawGrid's grid, and shows it in
    ''' graph. For every channel shown (PT.View, set from the block selector and the channel list):
    ''' current against test time on Y axis 0 (voltage with PlotVData, V times I with PlotPower),
    ''' and the quantities picked by PT.ViewParameter1 and PT.ViewParameter2 on Y axes 1 and 2. Only
    ''' the axes set visible in GSU are drawn; times are scaled by XUM into the units on the X axis.
    ''' curve 99 draws every channel shown, another value only that channel, highlighted with wider
    ''' lines. The grid is drawn again, which clears the old curves, when force or RefreshPTGraph is
    ''' set; otherwise the curves are drawn again over the last picture, which adds the newest
    ''' points. AX is not used: the graph has one X axis, axis 0. RefreshPTGraph is cleared at the
    ''' end.
    ''' </summary>
    Public Sub PlotData(ByVal GN As Short, ByVal AX As Short, ByVal curve As Short, ByVal force As Boolean)
        Dim ch As Short
        Dim k As Integer
        Dim NewestX, XRange, X, Y, V, LineWidth As Single
        Dim Run As New List(Of PointF)

        Try
            ' Track Lead Edge keeps the width of the time window and moves its end to the newest
            ' point of the channels shown.
            If chkLeadEdge.Checked Then
                NewestX = 0
                For ch = 0 To maxchannels - 1
                    If PT.View(ch) Then
                        For k = Math.Min(PT.TimerPointNum(ch), UBound(XData, 3)) To 0 Step -1
                            If Not IsPlotMarker(XData(0, ch, k)) Then
                                If XData(0, ch, k) * GSU.XUM(GN, 0) > NewestX Then NewestX = XData(0, ch, k) * GSU.XUM(GN, 0)
                                Exit For
                            End If
                        Next k
                    End If
                Next ch
                If NewestX > 0 And NewestX <> GSU.XMax(GN, 0) Then
                    XRange = GSU.XMax(GN, 0) - GSU.XMin(GN, 0)
                    GSU.XMax(GN, 0) = NewestX
                    GSU.XMin(GN, 0) = NewestX - XRange
                    ' Set before the text changes, so the PTPlotXMax handler leaves the limits as
                    ' they are; it also has the grid drawn again for the new window.
                    RefreshPTGraph = True
                    PTPlotXMax.Text = GSU.XMax(GN, 0).ToString
                End If
            End If

            If force Or RefreshPTGraph Or myGraphic(GN) Is Nothing Then DrawGrid()

            For ch = 0 To maxchannels - 1
                If PT.View(ch) And (curve = 99 Or curve = ch) Then
                    If ch = curve Then
                        LineWidth = 3
                    Else
                        LineWidth = 1
                    End If

                    If GSU.YVisible(GN, 0) Then
                        Using P As New Pen(MypenY0.Color, LineWidth)
                            For k = 0 To Math.Min(PT.TimerPointNum(ch), UBound(XData, 3))
                                X = XData(0, ch, k)
                                Y = YData(0, ch, k)
                                If PlotVData Or PlotPower Then
                                    If k <= UBound(VData, 2) Then
                                        V = VData(ch, k)
                                    Else
                                        V = -9999
                                    End If
                                    If PlotVData Or IsPlotMarker(V) Then
                                        Y = V
                                    ElseIf Not IsPlotMarker(Y) Then
                                        Y = V * Y
                                    End If
                                End If
                                ' -9999 and -9998 mark gaps: the line is broken there.
                                If IsPlotMarker(X) Or IsPlotMarker(Y) Then
                                    EndGraphRun(myGraphic(GN), P, Run)
                                Else
                                    AddGraphPoint(myGraphic(GN), P, Run, GraphXPixel(GN, X * GSU.XUM(GN, 0), graph.Width), GraphYPixel(GN, 0, Y, graph.Height))
                                End If
                            Next k
                            EndGraphRun(myGraphic(GN), P, Run)
                        End Using
                    End If

                    If GSU.YVisible(GN, 1) Then
                        Using P As New Pen(MypenY1.Color, LineWidth)
                            PlotViewParameter(GN, 1, PT.ViewParameter1, ch, P, Run)
                        End Using
                    End If
                    If GSU.YVisible(GN, 2) Then
                        Using P As New Pen(MypenY2.Color, LineWidth)
                            PlotViewParameter(GN, 2, PT.ViewParameter2, ch, P, Run)
                        End Using
                    End If
                End If
            Next ch

            graph.Image = Grph_BM(GN)
            graph.Refresh()

        Catch ex As Exception
            LogError("Error PlotData  Error = " & ErrorToString(), True, 0, 0)
        End Try
        RefreshPTGraph = False
    End Sub

    ''' <summary>
    ''' Draws channel ch's curve of the quantity selected by view code Code on Y axis YAxis. Codes,
    ''' as the graph setup sets them: 1 to 99 SSP column, 100 + n temperature and 200 + n humidity
    ''' of sensor n, 300 pilot-tone reference impedance, 400 voice-coil temperature from that
    ''' impedance, 401 voice-coil temperature from the SSP Re. Other codes draw nothing.
    ''' </summary>
    Private Sub PlotViewParameter(ByVal GN As Short, ByVal YAxis As Short, ByVal Code As Short, ByVal ch As Short, ByVal P As Pen, ByVal Run As List(Of PointF))
        Dim k As Integer
        Dim s, blk As Short
        Dim R0, Y As Single

        blk = PT.Block(ch)
        Select Case Code
            Case 1 To 99
                ' Column 0 holds the time of each SSP row; -1000, -9998 and -9999 there mean the
                ' row has no time.
                If PT.SSPs Is Nothing Then Exit Sub
                If Code > UBound(PT.SSPs, 2) Then Exit Sub
                For k = 0 To Math.Min(PT.SSPPntNumber(ch), UBound(PT.SSPs, 3))
                    If PT.SSPs(ch, 0, k) < 0 Or IsPlotMarker(PT.SSPs(ch, Code, k)) Then
                        EndGraphRun(myGraphic(GN), P, Run)
                    Else
                        AddGraphPoint(myGraphic(GN), P, Run, GraphXPixel(GN, PT.SSPs(ch, 0, k) * GSU.XUM(GN, 0), graph.Width), GraphYPixel(GN, YAxis, PT.SSPs(ch, Code, k), graph.Height))
                    End If
                Next k

            Case 100 To 299
                ' Sensor s must be one that this channel tracks. Its readings are points 1 to
                ' THSensorPntNum of the channel's sensor table, whose column maxchannels holds the
                ' test time of each point.
                If Code < 200 Then
                    s = Code - 100
                Else
                    s = Code - 200
                End If
                If s >= maxchannels Then Exit Sub
                If Not PT.TrackThisSensorWithThisChannel(s, ch) Then Exit Sub
                For k = 1 To PT.THSensorPntNum(ch)
                    Y = GetSensorValue(ch, s, k)
                    If Code < 200 Then Y = CorF(Y)
                    AddGraphPoint(myGraphic(GN), P, Run, GraphXPixel(GN, GetSensorValue(ch, maxchannels, k) * GSU.XUM(GN, 0), graph.Width), GraphYPixel(GN, YAxis, Y, graph.Height))
                Next k

            Case 300, 400
                ' Rows 0 to PilotTonePtNum - 1 are complete readings. A negative time (-1000 after a
                ' reset) has no point. The temperature follows the resistance rise of the wire:
                ' T = (R / R0 - 1) / kT + VCT0, where R0 is the first reading when
                ' VCRO_FirstRefImpReading is 0.
                If PToneImp Is Nothing Then Exit Sub
                If Code = 400 Then
                    If PT.VCRO_FirstRefImpReading(blk) = 0 Then
                        R0 = PToneImp(ch, 1, 0)
                    Else
                        R0 = PT.VCR0(blk)
                    End If
                End If
                For k = 0 To Math.Min(PT2.PilotTonePtNum(ch) - 1, UBound(PToneImp, 3))
                    Y = PToneImp(ch, 1, k)
                    If Code = 400 Then Y = (Y / R0 - 1) / PT.VCWireTempCoef(blk) + PT.VCT0(blk)
                    If PToneImp(ch, 0, k) < 0 Then
                        EndGraphRun(myGraphic(GN), P, Run)
                    Else
                        AddGraphPoint(myGraphic(GN), P, Run, GraphXPixel(GN, PToneImp(ch, 0, k) * GSU.XUM(GN, 0), graph.Width), GraphYPixel(GN, YAxis, Y, graph.Height))
                    End If
                Next k

            Case 401
                ' The same temperature formula on the SSP Re in column 2. R0 is the first Re when
                ' VCRO_FirstReReading is 0.
                If PT.SSPs Is Nothing Then Exit Sub
                If PT.VCRO_FirstReReading(blk) = 0 Then
                    R0 = PT.SSPs(ch, 2, 0)
                Else
                    R0 = PT.VCR0(blk)
                End If
                For k = 0 To Math.Min(PT.SSPPntNumber(ch), UBound(PT.SSPs, 3))
                    If PT.SSPs(ch, 0, k) < 0 Or IsPlotMarker(PT.SSPs(ch, 2, k)) Then
                        EndGraphRun(myGraphic(GN), P, Run)
                    Else
                        Y = (PT.SSPs(ch, 2, k) / R0 - 1) / PT.VCWireTempCoef(blk) + PT.VCT0(blk)
                        AddGraphPoint(myGraphic(GN), P, Run, GraphXPixel(GN, PT.SSPs(ch, 0, k) * GSU.XUM(GN, 0), graph.Width), GraphYPixel(GN, YAxis, Y, graph.Height))
                    End If
                Next k
        End Select
        EndGraphRun(myGraphic(GN), P, Run)
    End Sub

    ''' <summary>
    ''' True for the gap markers -9999 and -9998 of the data arrays.
    ''' </summary>
    Private Function IsPlotMarker(ByVal Value As Single) As Boolean
        Return Value = -9999 Or Value = -9998
    End Function

End Class
