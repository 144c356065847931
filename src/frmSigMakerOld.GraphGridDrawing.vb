' Draws the frequency labels, value labels and background grid for graph slot 1 of the form into
' new bitmaps, and provides frequency-dependent amplitude factors. DrawGrid first loads the slot's
' settings into GSU. It can then autoscale the X and Y ranges from XData and YData, skipping the
' sentinel values of points not yet taken. The ranges it writes back into GSU are what the later
' label and grid steps read, so autoscaling has to come before drawing. GetAmp turns a frequency
' into a relative amplitude for the spectrum chosen in cmbSpec, and RS426BClipCompensation gives a
' smooth attenuation factor for a frequency.
Partial Public Class frmSigMakerOld
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region

#Region " Draw Graph Method "

    Public Sub DrawGrid()
        'Purpose: Draw axes and grids for FRA YData and XData.
        'Notes: Method will probably have to be modified for each different data object.
        Dim i As Integer, _
            k As Integer, _
            XScaleFactor As Single, _
            Xt As Single, _
            Xb As Single, _
            FreqSpan As Single, _
            Df As Single, _
            XPercent As Single, _
            nTot As Integer, _
            XPoints As Integer, _
            tSize As SizeF, _
            j As Short, _
            boxwidth As Single, _
            boxheight As Single, _
            r As Single, _
            f As Font

        Dim mypenGrid As Pens


        Dim Xstring As String
        Dim boxleft As Single
        Dim boxtop As Single
        Dim XBoxWidth As Single
        Dim XBoxHeight As Single
        Dim XBackFont As Font
        Dim myPenX As Pens
        Dim BackFontY As Font
        Dim myPenY As Pens
        Dim YBoxWidth As Single
        Dim YBoxHeight As Single
        Dim gr As Graphics
        Dim s As Single
        Dim XVal As Single

        ' Settings for slot 1 must be loaded before any GSU value is read, and j is set to that
        ' same slot index for every GSU, bitmap and myGraphic access below.
        ReadGraphSettings(1)
        j = 1

        Dim Fmin As Single = GSU.XMin(j, 0) / 2
        Dim Fmax As Single = GSU.XMax(j, 0)
        Dim FreqSpank As Single = Fmax - Fmin

        Try
            lblAxisY0.Visible = False
            lblAxisX0.Visible = True
            GSU.XLabel(1, 0) = "Frequency [Hz]"

            ' The bitmaps take the controls' current sizes, so after a resize DrawGrid has to run
            ' again for the images to match.
            Grph_BM(j) = New Bitmap(graph.Width, graph.Height)
            Y_BM(j, 0) = New Bitmap(Y0.Width, Y0.Height)
            X_BM(j, 0) = New Bitmap(X0.Width, X0.Height)


            For i = 0 To 0
                If i <> 0 And GSU.X1Visible(j) = False Then Exit For
                Select Case i
                    Case 0
                        lblAxisX0.Text = GSU.XLabel(j, 0)
                        lblAxisX0.Visible = True
                        ' The label sits right of the graph's centre by its own width, e.g. a
                        ' graph 600 wide and a label 100 wide give Left = 400.
                        lblAxisX0.Left = graph.Width / 2 + lblAxisX0.Width
                        lblAxisX0.Top = X0.Top + X0.Height * 1.1
                        lblAxisX0.BackColor = Me.BackColor


                End Select

                If GSU.XAutoScale(j, i) = True And UBound(XData, 3) > 2 Then
                    'Auto-scale the data if AutoScale is active AND there are more
                    'than two frequencies selected for testing.
                    Dim DataMax As Single = -10000000
                    ' The minimum starts high and the maximum starts low, so the first real point
                    ' replaces both; with no real point DataMin stays above DataMax, which the
                    ' check below relies on.
                    Dim DataMin As Single = 10000000

                    nTot = UBound(XData, 4)
                    For k = 0 To nTot     'Step through all data
                        If XData(i, 0, k) = -9999 Or XData(i, 0, k) = -9998 Then Continue For 'This puts in place to ignore datapoints that are not yet taken.
                        If XData(i, 0, k) > DataMax Then DataMax = XData(i, 0, k)
                        If XData(i, 0, k) < DataMin Then DataMin = XData(i, 0, k)
                    Next k
' Not-yet-taken points are skipped and the rest are still scanned. If no point has been taken
' yet, XMin and XMax keep their previous values.
EndOfThisLoop:
                    If DataMin <= DataMax Then
                        GSU.XMin(j, i) = DataMin
                        GSU.XMax(j, i) = DataMax
                    End If

                End If

                gr = Graphics.FromImage(X_BM(j, i))
                gr.Clear(Me.BackColor)
                gr.TextRenderingHint = System.Drawing.Text.TextRenderingHint.AntiAliasGridFit

                ' The span is taken after any autoscaling. Df is 96% of the strip width, so a
                ' label at fraction 1 starts a little short of the right edge; e.g. X0 500 wide
                ' gives Df 480.
                FreqSpan = GSU.XMax(j, i) - GSU.XMin(j, i)
                boxtop = X0.Height
                Df = 0.96 * X0.Width


                f = New Font("arial", 10, FontStyle.Regular, GraphicsUnit.Pixel)

                Try

                    ' In log mode both range ends are adjusted before s is read, so the first
                    ' label and the loop bound use the adjusted XMin and XMax.
                    If GSU.XLog(j, 0) = True Then
                        SetXMinToGoodLogValues(j)
                        SetXMaxToGoodLogValues(j)

                        s = GSU.XMin(j, 0)
                        gr.DrawString(
                                 FormattedFreq(s),
                            f, Brushes.Black, 0, boxtop / 10)
                        ' The loop ends only once the value returned by GetLogPlotFreq exceeds
                        ' XMax, and each label's position is XVal as a fraction of Df.
                        While s <= GSU.XMax(j, 0)
                            gr.DrawString(
                               FormattedFreq(s),
                           f, Brushes.Black, XVal * Df, boxtop / 10)
                            s = GetLogPlotFreq(j, 0, s, XVal)
                        End While

                    Else

                        ' Linear labels go at fractions 0, 0.1 … 1.0. The 1.01 bound lets the last
                        ' step through even though repeated Single additions of 0.1 can land
                        ' slightly above 1. E.g. XMin 20, XMax 20020 and fraction 0.3 label 6020
                        ' at 0.3·Df.
                        XScaleFactor = 0
                        While (XScaleFactor <= 1.01)
                            Select Case i
                                Case 0

                                    gr.DrawString(
                                        FormattedFreq(GSU.XMin(j, 0) + FreqSpan * XScaleFactor),
                                        f, Brushes.Black, XScaleFactor * Df, boxtop / 10)
                                Case 1

                                    gr.DrawString(
                                        FormattedFreq(GSU.XMin(j, 1) + FreqSpan * XScaleFactor),
                                        f, Brushes.Blue, XScaleFactor * Df, boxtop / 10)

                            End Select
                            XScaleFactor = XScaleFactor + 0.1
                        End While
                    End If

                Finally
                    ' The Finally disposes the font even when a DrawString throws.
                    If Not (f Is Nothing) Then CType(f, IDisposable).Dispose()
                End Try


                gr.DrawImage(X_BM(j, i), YBoxWidth, boxleft)
                gr.Dispose()
                Select Case i
                    Case 0
                        X0.Image = X_BM(j, i)
                End Select

            Next i


            For i = 0 To 0
                ' Y0's bitmap was just created above, so for i = 0 this check passes.
                If Not Y_BM(j, i) Is Nothing Then

                    Select Case i
                        Case 0
                            lblAxisY0.Text = GSU.YLabel(j, 0)
                            lblAxisY0.Visible = True
                            lblAxisY0.ForeColor = Color.Black
                            lblAxisY0.Left = Y0.Left - lblAxisY0.Width * 1.1

                            lblAxisY0.BackColor = Me.BackColor
                        Case Else
                            myPenX = MypenY0.Clone
                            boxleft = 0.95 * Y0.Height
                    End Select

                    ' Y autoscaling scans every channel from 0 to maxchannels − 1 and keeps one
                    ' shared minimum and maximum across them. A -9999 ends the scan of that
                    ' channel, so points after its first untaken one are not considered.
                    If GSU.YAutoScale(j, i) = True And UBound(XData, 3) > 2 Then
                        'Auto-scale the data if AutoScale is active AND there are more 
                        'than one datavalues
                        Dim DataMax As Single = -10000000
                        Dim DataMin As Single = 10000000

                        nTot = UBound(YData, 4)
                        For c As Integer = 0 To maxchannels - 1
                            For k = 0 To nTot     'Step through all data
                                If YData(i, c, k) = -9999 Then GoTo EndOfThisYLoop 'This puts in place to ignore datapoints that are not yet taken.
                                If YData(i, c, k) > DataMax Then DataMax = YData(i, c, k)
                                If YData(i, c, k) < DataMin Then DataMin = YData(i, c, k)
                            Next k
EndOfThisYLoop:
                        Next c
                        GSU.YMin(j, i) = DataMin
                        GSU.YMax(j, i) = DataMax


                    End If

                    gr = Graphics.FromImage(Y_BM(j, i))
                    gr.Clear(Me.BackColor)
                    ' YBoxHeight holds the value span, not a pixel size. boxleft is reused as the
                    ' vertical pixel extent, 95% of Y0's height.
                    YBoxHeight = GSU.YMax(j, i) - GSU.YMin(j, i)
                    boxleft = 0.95 * Y0.Height
                    YBoxWidth = 0.95 * Y0.Width
                    gr.TextRenderingHint = System.Drawing.Text.TextRenderingHint.AntiAliasGridFit

                    BackFontY = New System.Drawing.Font("arial", 10, FontStyle.Regular, GraphicsUnit.Pixel)
                    Try

                        XScaleFactor = 0
                        While (XScaleFactor <= 1.01)

                            Xstring = FormatedString(YBoxHeight * XScaleFactor + GSU.YMin(j, i))
                            Select Case i
                                Case 0
                                    ' Labels are right-aligned by subtracting the measured text
                                    ' width, and y = boxleft·(1 − fraction) puts YMin at the
                                    ' bottom. E.g. height 400 gives boxleft 380, and YMin 0, YMax
                                    ' 100 at fraction 0.2 puts the label for 20 at y = 304.
                                    gr.DrawString(Xstring, BackFontY, Brushes.Black,
                                    Y0.Width - gr.MeasureString(Xstring, BackFontY).Width, boxleft * (1 - XScaleFactor))
                                Case 1
                                    gr.DrawString(Xstring, BackFontY, Brushes.Red,
                                    0, boxleft * (1 - XScaleFactor))
                                Case 2
                                    gr.DrawString(Xstring, BackFontY, Brushes.Magenta,
                                    Y0.Width - gr.MeasureString(Xstring, BackFontY).Width, boxleft * (1 - XScaleFactor))

                                Case 3
                                    gr.DrawString(Xstring, BackFontY, Brushes.Green,
                                    0, boxleft * (1 - XScaleFactor))

                                Case Else
                                    myPenY = MypenY0.Clone
                                    boxleft = 0.95 * Y0.Height

                            End Select

                            XScaleFactor = XScaleFactor + 0.1
                        End While
                    Finally
                        If Not (BackFontY Is Nothing) Then CType(BackFontY, IDisposable).Dispose()
                    End Try

                    gr.DrawImage(Y_BM(j, i), YBoxWidth, boxleft)
                    gr.Dispose()

                    Select Case i
                        Case 0
                            Y0.Image = Y_BM(j, i)
                    End Select

                End If

            Next i
            'plotting backgrounds
            If Not myGraphic(j) Is Nothing Then myGraphic(j).Dispose()
            ' The slot's previous Graphics is disposed before it is replaced, so repeated calls
            ' don't keep old ones open.
            myGraphic(j) = Graphics.FromImage(Grph_BM(j))
            myGraphic(j).Clear(Color.WhiteSmoke)

            'Draw vertical lines 
            If GSU.XLog(j, 0) = True Then
                ' Log-mode vertical lines go at XVal·graph.Width for each frequency stepped by
                ' GetLogPlotFreqForLines, until that frequency passes XMax.
                s = GetLogPlotFreqForLines(j, 0, GSU.XMin(j, 0), XVal)

                While s <= GSU.XMax(j, 0)
                    myGraphic(j).DrawLine(Pens.LightGray, graph.Width * XVal, 0, XVal * graph.Width, graph.Height)
                    s = GetLogPlotFreqForLines(j, 0, s, XVal)
                End While

            Else

                XScaleFactor = 0
                While (XScaleFactor <= 1.01)
                    ' Linear mode draws eleven vertical lines at tenths of the width, both edges
                    ' included.
                    Xt = XScaleFactor * graph.Width
                    myGraphic(j).DrawLine(Pens.LightGray, Xt, 0, Xt, graph.Height)
                    XScaleFactor = XScaleFactor + 0.1
                End While
            End If
            XScaleFactor = 0
            ' Horizontal lines go at tenths of the full graph height, with the same 1.01 bound as
            ' the label loops.
            While XScaleFactor <= 1.01
                myGraphic(j).DrawLine(Pens.LightGray, 0, XScaleFactor * graph.Height, graph.Width, XScaleFactor * graph.Height)
                XScaleFactor = XScaleFactor + 0.1
            End While
            graph.Image = Grph_BM(j)

        Catch
        End Try

    End Sub

#End Region


    ''' <summary>
    ''' A zero frequency becomes 1 so the 1/Freq forms stay finite. Spectrum names with no
    ''' assignment, and unmatched text, return the Double default 0. E.g. at 100 Hz, Pink gives 0.1
    ''' and -6dB/Octave gives 0.01.
    ''' </summary>
    Private Function GetAmp(ByVal Freq As Single) As Double
        If Freq = 0 Then Freq = 1
        Select Case cmbSpec.Text
            Case "Gaussian Noise"
                GetAmp = 1
                If RadioButton4.Checked Then
                    ' The amplitude is the product of four square-rooted roll-off terms. The third
                    ' term is a steep cut below 40 Hz and the fourth a steep cut near 1/0.00011
                    ' Hz. At 40 Hz the terms are about 0.447, 0.990, 0.707 and 1, a product of
                    ' about 0.313.
                    GetAmp = 1 / (1 + Freq / 10) ^ 0.5 / (1 + Freq / 2000) ^ 0.5 * (1 / (1 + (40 / Freq) ^ 30) ^ 0.5) * (1 / (1 + (0.00011 * Freq) ^ 36) ^ 0.5)
                End If
            Case "Pink (-3dB/Octave)"
                GetAmp = 1 / Freq ^ 0.5
            Case "(-6db/Octave)"
                GetAmp = 1 / Freq
            Case "RS426A", "EIA()", "IEC()", "AES()"

        End Select

    End Function

    Public Function RS426BClipCompensation(ByVal Freq As Single) As Single
        ' The factor is 1 at 0 Hz and falls as frequency rises, e.g. 2400 Hz gives 1/√2 ≈ 0.707.
        RS426BClipCompensation = 1 / (1 + (Freq / 2400) ^ 0.5) ^ 0.5
    End Function

End Class
