Option Strict Off
Option Explicit On
Imports System.Collections.Generic
Partial Public Class frmSigMaker
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Curve rows drawn by the last PlotData call that named them; curve 99 draws these again.
    ''' </summary>
    Private LastPlotCurve As Short = 2

    ''' <summary>
    ''' Draws the spectrum curves over a fresh grid: row r of SYDataMag (dB) against row r of SFData
    ''' (Hz), for rows 0 to curve. Row 0 is the signal's spectrum (the target spectrum when the
    ''' later rows are shown), row 1 the spectrum of the generated signal and row 2 the third-octave
    ''' levels. curve 99 draws the rows of the last call again, as after a change of scale. -9999
    ''' ends a row. A frequency at or below 0 gets no point: the DC bin has no place on a log axis,
    ''' and the bins past the end of a spectrum are left at 0 Hz. The form has one graph, so GN
    ''' does not pick anything; AX is the axis whose GSU limits are used. The grid is
    ''' drawn again on every call, so force needs nothing more.
    ''' </summary>
    Public Sub PlotData(ByVal GN As Short, ByVal AX As Short, ByVal curve As Short, ByVal force As Boolean)
        Dim Row As Short
        Dim k As Integer
        Dim XPix, YPix As Single
        Dim Run As New List(Of PointF)
        Dim CurveColor As Color

        If curve <> 99 Then LastPlotCurve = curve
        DrawGrid()
        Try
            ' No signal has been made yet.
            If SFData Is Nothing Or SYDataMag Is Nothing Then Exit Sub

            For Row = 0 To Math.Min(LastPlotCurve, UBound(SFData, 2))
                ' The colours of the legend labels as the generators leave them: red for row 0
                ' (lblTargSpect, or lblActSpectrum when row 0 is shown alone), green for row 1
                ' (lblActSpectrum) and dark blue for row 2 (lbl3rdOctInt).
                Select Case Row
                    Case 0
                        CurveColor = Color.Red
                    Case 1
                        CurveColor = Color.Green
                    Case Else
                        CurveColor = Color.FromArgb(0, 0, 192)
                End Select
                Using P As New Pen(CurveColor)
                    For k = 0 To Math.Min(UBound(SFData, 3), UBound(SYDataMag, 3))
                        If SFData(0, Row, k) = -9999 Or SYDataMag(0, Row, k) = -9999 Then Exit For
                        If SFData(0, Row, k) <= 0 Then
                            XPix = Single.NaN
                        ElseIf GSU.XLog(AX) Then
                            XPix = graph.Width * GetLogXPos(SFData(0, Row, k), GN, GSU.XMax(AX), GSU.XMin(AX))
                        Else
                            XPix = graph.Width * (SFData(0, Row, k) - GSU.XMin(AX)) / (GSU.XMax(AX) - GSU.XMin(AX))
                        End If
                        YPix = graph.Height * (1 - (SYDataMag(0, Row, k) - GSU.YMin(AX)) / (GSU.YMax(AX) - GSU.YMin(AX)))
                        AddGraphPoint(myGraphic, P, Run, XPix, YPix)
                    Next k
                    EndGraphRun(myGraphic, P, Run)
                End Using
            Next Row

            graph.Image = Grph_BM
            graph.Refresh()

        Catch
            MsgBox("Error SigMaker PlotData  Error = " & ErrorToString(), MsgBoxStyle.OkOnly)
        End Try
    End Sub

End Class
