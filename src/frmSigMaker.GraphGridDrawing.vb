' Saves the first plot axis's settings to a binary file, redraws the plot's axis labels and grid
' lines, formats numbers for labels, and looks up amplitudes from dB response tables. DrawGrid
' reads axis ranges from GSU, draws frequency labels into X_BM, level labels into Y_BM and grid
' lines into Grph_BM, then shows them in the X0, Y0 and graph picture boxes. The bitmaps the boxes
' held before are disposed only after the new ones are shown. GetAmp picks a table from two radio
' buttons and interpolates it, and a field shared across its calls keeps its place between calls.
Partial Public Class frmSigMaker
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes only axis 0 in a fixed order: NMeas, YMax, YMin, then XLog, XMax, XMin. Anything that
    ''' reads SMGS.tti must read the same types in the same order, because binary records carry no
    ''' field names.
    ''' </summary>
    Public Sub WriteGraphSettings()
        Dim iAx As Short
        Dim strSettingDir As String
        Dim strFile As String
        Dim FreeFileNum As Integer()
        strSettingDir = DataStoreRoot & "\Settings"
        strFile = strSettingDir & "\SMGS.tti"
        Try
            If Not My.Computer.FileSystem.DirectoryExists(strSettingDir) Then
                My.Computer.FileSystem.CreateDirectory(strSettingDir)
            End If
            ' File number 1 is fixed rather than taken from FreeFile, so it fails if number 1 is
            ' already open elsewhere. Any failure here or in the writes goes to the Catch message
            ' box.
            FileOpen(1, strFile, OpenMode.Binary, OpenAccess.Default, OpenShare.Default)
            For iAx = 0 To 0         'lod only first axis; assumes all X axes identical
                FilePut(1, GSU.NMeas(iAx))
                FilePut(1, GSU.YMax(iAx))
                FilePut(1, GSU.YMin(iAx))
            Next iAx
            For iAx = 0 To 0        'lod only first axis; assumes all X axes identical
                FilePut(1, GSU.XLog(iAx))
                FilePut(1, GSU.XMax(iAx))
                FilePut(1, GSU.XMin(iAx))
            Next iAx
        Catch
            MsgBox("Error WriteSetting Error = " & ErrorToString(), MsgBoxStyle.OkOnly)
        End Try
        ' The close is outside the Try, so it runs whether or not the writes succeeded.
        ReDim FreeFileNum(0)
        FreeFileNum(0) = 1
        FileClose(FreeFileNum)
    End Sub

    Public Sub DrawGrid()
        '******************************************************************
        Dim iAx As Short
        Dim Freq, logPlotValue, XPx, YPx, YPxStep As Single
        Dim strText As String
        Dim s0, s1, s2, s3, s4, Tmps As Single
        Dim MypenY1, MypenY2 As Pens

        ' Only the first axis is drawn. X labels, Y labels and the grid all use index 0.
        iAx = 0
        Tmps = (CSng(GSU.XMin(iAx)) / 2)
        s0 = CSng(GSU.XMax(iAx))
        s1 = s0 - Tmps
        ' FONT / TEXT_SECTION
        Try
            GSU.XLabel(1) = "Frequency [Hz]"
            ' The current bitmaps are kept so they can be disposed at the end, after the controls
            ' hold the new ones. If an exception occurs first, they are not disposed.
            Dim oldGrphBM As Image = Grph_BM
            Dim oldYBM As Image = Y_BM(iAx)
            Dim oldXBM As Image = X_BM(iAx)
            Grph_BM = New Bitmap(graph.Width, graph.Height)
            Y_BM(iAx) = New Bitmap(Y0.Width, Y0.Height) 'initialize bitmap and scale to pic
            X_BM(iAx) = New Bitmap(X0.Width, X0.Height) 'initialize bitmap and scale to pic
            ' This loop runs once with i = 0, so only the Case 0 branches below take effect.
            For i As Integer = 0 To 0
                If i = 0 Or GSU.X1Visible Then
                    Select Case i
                        Case 0
                            lblAxisX0.Text = "Frequency"
                            lblAxisX0.Visible = True
                    End Select
                    Dim g As Graphics = Graphics.FromImage(X_BM(iAx))   'attach bitmap to graphic device
                    g.Clear(Me.BackColor)
                    g.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAliasGridFit
                    Dim XPlotRange, YPlotRange, leftX, leftY As Single
                    YPlotRange = GSU.XMax(iAx) - GSU.XMin(iAx)     'yrange in unit of plot sections
                    YPxStep = CSng(X0.Height)
                    ' Label positions are a 0 to 1 fraction times 96% of the X0 width, which keeps
                    ' the rightmost label inside the box.
                    leftY = CSng(0.96 * X0.Width)
                    Using sFont As New Font("arial", 10, FontStyle.Regular, GraphicsUnit.Pixel)
                        If GSU.XLog(iAx) Then
                            ' XMin is snapped before XMax because the XMax call is also given the
                            ' XMin value.
                            Call SetXMinToGoodLogValues(iAx, GSU.XMin(0))
                            Call SetXMaxToGoodLogValues(iAx, GSU.XMax(0), GSU.XMin(0))
                            Freq = GSU.XMin(iAx)
                            ' The XMin label is drawn at x = 0. On the first loop pass XPx still
                            ' holds 0, and each later position comes from the XPx passed to
                            ' GetLogPlotFreq, scaled by leftY. The loop stops once the returned
                            ' frequency exceeds XMax.
                            g.DrawString(FormattedFreq(Freq), sFont, System.Drawing.Brushes.Black, 0, YPxStep / 10) '10% offset text
                            Do While Freq <= GSU.XMax(iAx)
                                g.DrawString(FormattedFreq(Freq), sFont, System.Drawing.Brushes.Black, XPx * leftY, YPxStep / 10) '10% offset text
                                Freq = GetLogPlotFreq(iAx, Freq, XPx)
                            Loop
                        Else
                            ' Linear labels go at fractions 0, 0.1 … 1.0. The 1.01 limit lets the
                            ' last Single step still reach 1.0 despite rounding. Example: XMin 20
                            ' and XMax 20020 give a range of 20000, so fraction 0.5 labels 10020,
                            ' which FormattedFreq shows as "10k".
                            For logPlotValue = 0 To 1.01 Step 0.1
                                Select Case i
                                    Case 0 : g.DrawString(FormattedFreq(GSU.XMin(iAx) + YPlotRange * logPlotValue), sFont, System.Drawing.Brushes.Black, logPlotValue * leftY, YPxStep / 10) '10% offset text
                                    Case 1 : g.DrawString(FormattedFreq(GSU.XMin(iAx) + YPlotRange * logPlotValue), sFont, System.Drawing.Brushes.Blue, logPlotValue * leftY, YPxStep / 10)
                                End Select
                            Next
                        End If
                    End Using
                    g.DrawImage(X_BM(iAx), s2, s3)
                    g.Dispose()
                    Select Case i
                        Case 0
                            ' Assigning the bitmap to X0 makes the labels visible. The old bitmap
                            ' is disposed at the end of the method.
                            X0.Image = X_BM(iAx)
                            '**************************************************
                    End Select

                End If
            Next i
            For i As Integer = 0 To 0
                If Not Y_BM(iAx) Is Nothing Then
                    Select Case i
                        Case 0 'canvas for drawing to form
                        Case Else   'drawing object of exciter amplitude
                            MypenY1 = DirectCast(MypenY0.Clone, Pens)
                            s3 = CSng(0.95 * Y0.Height)
                    End Select
                    Dim G As Graphics = Graphics.FromImage(Y_BM(iAx))  'attach bitmap to graphic device
                    G.Clear(Me.BackColor)
                    s4 = GSU.YMax(iAx) - GSU.YMin(iAx)
                    ' Y labels run from YMin at the bottom up to YMax, at y = s3 × (1 − fraction),
                    ' where s3 is 95% of the Y0 height.
                    s3 = CSng(0.95 * Y0.Height)
                    s2 = CSng(0.95 * Y0.Width)
                    G.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAliasGridFit
                    Using sFont As New Font("arial", 10, FontStyle.Regular, GraphicsUnit.Pixel)
                        For logPlotValue = 0 To 1.01 Step 0.1
                            strText = FormatedString(s4 * logPlotValue + GSU.YMin(iAx))
                            Select Case i  ' D i r t y   b i t s 
                                ' Each label is right-aligned against the Y0 edge by subtracting
                                ' its measured width. Example: YMin 0 and YMax 100 at fraction 0.3
                                ' give 30, printed as "30.0" at 70% of s3.
                                Case 0 : G.DrawString(strText, sFont, System.Drawing.Brushes.Black, Y0.Width - G.MeasureString(strText, sFont).Width, s3 * (1 - logPlotValue))
                                Case 1 : G.DrawString(strText, sFont, System.Drawing.Brushes.Red, 0, s3 * (1 - logPlotValue))
                                Case 2 : G.DrawString(strText, sFont, System.Drawing.Brushes.Magenta, Y0.Width - G.MeasureString(strText, sFont).Width, s3 * (1 - logPlotValue))
                                Case 3 : G.DrawString(strText, sFont, System.Drawing.Brushes.Green, 0, s3 * (1 - logPlotValue))
                                Case Else
                                    MypenY2 = DirectCast(MypenY0.Clone, Pens)
                                    s3 = CSng(0.95 * Y0.Height)

                            End Select
                        Next
                    End Using
                    G.DrawImage(Y_BM(iAx), s2, s3)    'may not be necessary
                    G.Dispose()
                    Select Case i
                        Case 0
                            Y0.Image = Y_BM(iAx)
                    End Select
                End If
            Next i
            'Grid at x0 
            'DRAW GRID
            If myGraphic IsNot Nothing Then myGraphic.Dispose()
            ' The grid graphics object is a field reused across redraws, so the previous one is
            ' disposed first. It draws onto the new Grph_BM.
            myGraphic = Graphics.FromImage(Grph_BM)
            myGraphic.Clear(Color.WhiteSmoke)
            'X-grid********
            Freq = GSU.XMin(0)

            If GSU.XLog(iAx) Then          'log scaling
                ' XPx is multiplied by graph.Width to get the line's pixel column, so it acts as a
                ' fraction of the width. Each call also returns the next frequency that gets a
                ' line.
                Freq = GetLogPlotFreqForLines(0, Freq, XPx)
                Do While Freq <= GSU.XMax(iAx)
                    myGraphic.DrawLine(System.Drawing.Pens.LightGray, graph.Width * XPx, 0, XPx * graph.Width, graph.Height)
                    Freq = GetLogPlotFreqForLines(0, Freq, XPx)
                Loop
            Else
                ' In linear mode there are 11 vertical lines at equal tenths of the width.
                For logPlotValue = 0 To 1.01 Step 0.1
                    XPx = logPlotValue * graph.Width
                    myGraphic.DrawLine(System.Drawing.Pens.LightGray, XPx, 0, XPx, graph.Height) 'x grids
                Next
            End If
            ' Horizontal lines are always linear, at 11 equal tenths of the height, whatever the X
            ' scaling.
            For logPlotValue = 0 To 1.01 Step 0.1
                myGraphic.DrawLine(System.Drawing.Pens.LightGray, 0, logPlotValue * graph.Height, graph.Width, (logPlotValue * graph.Height))
            Next
            graph.Image = Grph_BM
            ' Old bitmaps are released only now, after graph, X0 and Y0 show the new ones.
            If oldGrphBM IsNot Nothing Then oldGrphBM.Dispose()
            If oldYBM IsNot Nothing Then oldYBM.Dispose()
            If oldXBM IsNot Nothing Then oldXBM.Dispose()
        Catch
            MsgBox("Error SigMaker DrawGrid  Error = " & ErrorToString(), MsgBoxStyle.OkOnly)
        End Try
        '****************************************************************

    End Sub

    ''' <summary>
    ''' Returns a format pattern rather than formatted text, chosen by the value's range. For
    ''' example, 50 gives "#0.0" and 0.05 gives "0.00#". Values outside every branch, such as −5000,
    ''' get "####". Number is not modified despite ByRef.
    ''' </summary>
    Public Function FormatString(ByRef Number As Single) As String

        Try
            If Number >= 1000 Then
                FormatString = "####.#"
            ElseIf Number > 99.5 And Number < 1000 Then
                FormatString = "###.0"
            ElseIf Number > 9.9 And Number < 100 Then
                FormatString = "#0.0"
            ElseIf Number > 0.1 And Number < 10 Then
                FormatString = "0.0#"
            ElseIf Number > 0 And Number <= 0.1 Then
                FormatString = "0.00#"
            ElseIf Number < -99.5 And Number > -1000 Then
                FormatString = "###"
            ElseIf Number < -9.9 And Number > -100 Then
                FormatString = "#0.0"
            ElseIf Number <= 0 And Number > -0.1 Then
                FormatString = "0.0#"
            ElseIf Number <= -0.1 And Number > -10 Then
                FormatString = "0.0#"
            Else
                FormatString = "####"
            End If

        Catch
            MsgBox("Error FormatString Error = " & ErrorToString(), MsgBoxStyle.OkOnly)
            FormatString = "#"
        End Try
    End Function
    ''' <summary>
    ''' Returns the value formatted for a Y-axis label. Exactly 0 gives "0.0". From 1000 up, the
    ''' value is shown in thousands with a k: 2500 becomes "2.5k" and 1500000 becomes "1500k". The
    ''' value 0.5 becomes "0.50". Values that match no branch use "####".
    ''' </summary>
    Public Function FormatedString(ByRef Number As Single) As String
        Try
            If Number = 0 Then
                FormatedString = Format(0, "0.0")
            ElseIf Number >= 1000000 Then
                FormatedString = Format(Number / 1000, "####k")
            ElseIf Number >= 1000 Then
                FormatedString = Format(Number / 1000, "###.0k")
            ElseIf Number > 99.5 And Number < 1000 Then
                FormatedString = Format(Number, "###.0")
            ElseIf Number > 9.9 And Number < 100 Then
                FormatedString = Format(Number, "#0.0")
            ElseIf Number >= 1 And Number < 100 Then
                FormatedString = Format(Number, "#0.0")
            ElseIf Number > 0.1 And Number < 0.99 Then
                FormatedString = Format(Number, "#0.00")
            ElseIf Number > 0 And Number <= 0.1 Then
                FormatedString = Format(Number, "0.00")
            ElseIf Number < -99.5 And Number > -1000 Then
                FormatedString = Format(Number, "###")
            ElseIf Number < -9.9 And Number > -100 Then
                FormatedString = Format(Number, "###.#")
            ElseIf Number <= 0 And Number > -0.1 Then
                FormatedString = Format(Number, "0.00")
            ElseIf Number <= -0.1 And Number > -10 Then
                FormatedString = Format(Number, "0.0")
            Else
                FormatedString = Format(Number, "####")
            End If

        Catch
            MsgBox("Error FormatedString Error = " & ErrorToString(), MsgBoxStyle.OkOnly)
            FormatedString = Format(Number, "####")
        End Try
    End Function
    ''' <summary>
    ''' Frequencies of 1000 and above are divided by 1000 with a k suffix and no decimals, so 12000
    ''' gives "12k". From 1 to 999 the frequency is a whole number: 150 gives "150". Below that, two
    ''' decimals are used, so 0.5 gives "0.50".
    ''' </summary>
    Public Function FormattedFreq(ByRef Number As Single) As String
        Try
            If Number >= 1000000 Then
                FormattedFreq = Format(Number / 1000, "0k")
            ElseIf Number >= 100000 Then
                FormattedFreq = Format(Number / 1000, "0k")
            ElseIf Number >= 10000 Then
                FormattedFreq = Format(Number / 1000, "0k")
            ElseIf Number >= 1000 And Number < 10000 Then
                FormattedFreq = Format(Number / 1000, "0k")
            ElseIf Number > 99.99 And Number < 1000 Then
                FormattedFreq = Format(Number, "0")
            ElseIf Number > 9.99 And Number < 100 Then
                FormattedFreq = Format(Number, "0")
            ElseIf Number > 0.99 And Number <= 9.99 Then
                FormattedFreq = Format(Number, "0")
            ElseIf Number > 0.09 And Number <= 0.99 Then
                FormattedFreq = Format(Number, "0.00")
            Else
                FormattedFreq = Format(Number, "0.00")
            End If
        Catch
            MsgBox("Error FormatFreqSTring Error = " & ErrorToString(), MsgBoxStyle.OkOnly)
            FormattedFreq = "#"
        End Try
    End Function
    ''' <summary>
    ''' Search cursor shared by every call to GetAmp. The scan below moves it forward, and a
    ''' frequency at or below row af - 1 sends it back to row 0, so an ascending frequency sweep
    ''' does not rescan the table from its first row on each call.
    ''' </summary>
    Private af As Single

    ''' <summary>
    ''' Tables are read with column 1 as frequency and column 2 as level in dB. The dB level is
    ''' turned into an amplitude with 10^(dB/20). If neither radio button is checked, the function
    ''' returns 0.
    ''' </summary>
    Private Overloads Function GetAmp(ByVal Freq As Single) As Double
        Dim slope As Single
        ' A zero frequency is treated as 1 Hz, which avoids dividing by √0 at the end.
        If Freq = 0 Then
            Freq = 1
        End If

        ' The reset check compares the cursor with the last row of RS426BResp, even when the
        ' IEC268_1 table is the one selected.
        If af >= UBound(RS426BResp) Then
            af = 0
        End If
        If RadioButton4.Checked = True Then
            Dim fBand As Object
            fBand = Freq * 1.122462048309373 - Freq / 1.122462048309373
            ' The cursor goes back to row 0 when the requested frequency is not above the row
            ' before it. The scan then moves forward to the first row whose frequency is at least
            ' Freq, or stops at the last row.
            If af > 0 AndAlso RS426BResp(af - 1, 1) >= Freq Then af = 0
            While RS426BResp(af, 1) < Freq And af < UBound(RS426BResp)
                af += 1
            End While
            ' When the scan stops at row 1, the row 1 level is used as is, with no interpolation.
            If af = 1 Then
                GetAmp = 10 ^ (RS426BResp(1, 2) / 20)
            ElseIf Freq > RS426BResp(UBound(RS426BResp), 1) Then
                GetAmp = 10 ^ (RS426BResp(UBound(RS426BResp), 2) / 20)
            Else
                ' Interpolates linearly in dB between rows af − 1 and af. Example: rows (100 Hz, 0
                ' dB) and (200 Hz, −6 dB) with Freq 150 give a slope of −0.06 dB/Hz, so −3 dB, and
                ' 10^(−0.15) ≈ 0.708.
                slope = (RS426BResp(af, 2) - RS426BResp(af - 1, 2)) / (RS426BResp(af, 1) - RS426BResp(af - 1, 1))
                GetAmp = 10 ^ ((slope * (Freq - RS426BResp(af - 1, 1)) + RS426BResp(af - 1, 2)) / 20)
                If Freq > 1000 Then
                    Freq = Freq
                End If
            End If
            ' Dividing by √Freq halves the amplitude for every fourfold rise in frequency. In the
            ' example above, 0.708 / √150 ≈ 0.058.
            GetAmp /= (Freq) ^ 0.5
        ElseIf RadioButton5.Checked = True Then
            ' Uses the same scan and interpolation on IEC268_1, sharing the same cursor af.
            If af > 0 AndAlso IEC268_1(af - 1, 1) >= Freq Then af = 0
            While IEC268_1(af, 1) < Freq And af < UBound(IEC268_1)
                af += 1
            End While
            If af = 1 Then
                GetAmp = 10 ^ (IEC268_1(1, 2) / 20)
            ElseIf Freq > IEC268_1(UBound(IEC268_1), 1) Then
                GetAmp = 10 ^ (IEC268_1(UBound(IEC268_1), 2) / 20)
            Else
                slope = (IEC268_1(af, 2) - IEC268_1(af - 1, 2)) / (IEC268_1(af, 1) - IEC268_1(af - 1, 1))
                GetAmp = 10 ^ ((slope * (Freq - IEC268_1(af - 1, 1)) + IEC268_1(af - 1, 2)) / 20)
                If Freq > 799 Then
                    Freq = Freq
                End If
            End If
            GetAmp /= (Freq) ^ 0.5
        End If

    End Function

    ''' <summary>
    ''' Returns 1 for every frequency, so multiplying by it leaves a value unchanged.
    ''' </summary>
    Public Function RS426BClipCompensation(ByVal Freq As Single) As Single
        Return 1
    End Function

End Class
