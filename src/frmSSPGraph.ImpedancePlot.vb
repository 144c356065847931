Option Strict Off
Option Explicit On
Imports System.Collections.Generic
Partial Class frmSSPGraph

    ''' <summary>
    ''' Draws the impedance curves of the SSP measurements over a fresh grid: for each channel the
    ''' measured impedance at the multitone frequencies (SSPImpMeas) as small squares, and the fitted
    ''' model (SSPImpModel) as a line, against frequency in Hz on graph 2's axes. curve 99 draws
    ''' every channel listed in ComboBox2, with the one selected there highlighted; another value
    ''' draws only that channel, highlighted. The grid is drawn again on every call, so force needs
    ''' nothing more. This form has only graph 2 (see DrawGrid), so GN and AX do not pick anything.
    ''' </summary>
    Public Sub PlotData(ByVal GN As Short, ByVal AX As Short, ByVal curve As Short, ByVal force As Boolean)
        Dim ch, SelectedCh As Short
        Dim k As Integer
        Dim LineWidth As Single
        Dim Run As New List(Of PointF)
        Const BlockNumber As Short = 2

        Try
            DrawGrid()
            ' Nothing has been measured yet.
            If SSPImpMeas Is Nothing Or SSPImpModel Is Nothing Then Exit Sub

            SelectedCh = Val(ComboBox2.Text) - 1 - BaseChannel
            For ch = 0 To Math.Min(maxchannels - 1, UBound(SSPImpMeas, 1))
                ' The same channels that Load lists in ComboBox2.
                If (curve = 99 And PT.UseSSPMon(PT.Block(ch)) = 1 And PT.ChStatus(ch) <> PTStatus.NotUsed) Or curve = ch Then
                    If ch = curve Or (curve = 99 And ch = SelectedCh) Then
                        LineWidth = 3
                    Else
                        LineWidth = 1
                    End If

                    ' Measured points run from index 1; index 0 and unused indices hold frequency 0.
                    Using P As New Pen(MypenY0.Color, LineWidth)
                        For k = 1 To UBound(SSPImpMeas, 3)
                            If SSPImpMeas(ch, 0, k) > 0 Then
                                AddGraphPoint(myGraphic(BlockNumber), P, Run, GraphXPixel(BlockNumber, SSPImpMeas(ch, 0, k), graph.Width), GraphYPixel(BlockNumber, 0, SSPImpMeas(ch, 1, k), graph.Height))
                                EndGraphRun(myGraphic(BlockNumber), P, Run)
                            End If
                        Next k
                    End Using

                    ' The model's frequencies are 0 where no model point was stored.
                    Using P As New Pen(MypenY1.Color, LineWidth)
                        For k = 0 To UBound(SSPImpModel, 3)
                            If SSPImpModel(ch, 0, k) > 0 Then
                                AddGraphPoint(myGraphic(BlockNumber), P, Run, GraphXPixel(BlockNumber, SSPImpModel(ch, 0, k), graph.Width), GraphYPixel(BlockNumber, 0, SSPImpModel(ch, 1, k), graph.Height))
                            Else
                                EndGraphRun(myGraphic(BlockNumber), P, Run)
                            End If
                        Next k
                        EndGraphRun(myGraphic(BlockNumber), P, Run)
                    End Using
                End If
            Next ch

            graph.Image = Grph_BM(BlockNumber)
            graph.Refresh()

        Catch
            LogError("Error SSPGraph PlotData  Error = " & ErrorToString(), True, 0, 0)
        End Try
    End Sub

End Class
