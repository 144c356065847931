Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.Compatibility
Imports Microsoft.DirectX.DirectSound
Partial Friend Class PTMainForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sets a channel's high current limit from the peak of its logged readings plus its block's
    ''' percent margin.
    ''' </summary>
    Sub ResetHighCurrentLimits(ByVal chn As Object)

        Dim tpnt As Long
        Dim tmpHiLim As Single

        tmpHiLim = 0

        Try
            ' TimerPointNum is the index of the last point, so the loop includes it.
            For tpnt = 0 To PT.TimerPointNum(chn)
                ' -9999 marks the end of the logged data, so slots beyond it are never counted.
                If YData(0, chn, tpnt) = -9999 Then Exit For
                If YData(0, chn, tpnt) > tmpHiLim Then
                    tmpHiLim = YData(0, chn, tpnt)
                End If
            Next
            ' Limit is the peak plus the block's percent margin. A 2.0 peak with a 10 margin gives
            ' 2.2. With no valid readings the limit becomes 0.
            PT.HighCurrentLimit(chn) = tmpHiLim * (1 + PT.PercentOverCurrentAdjust(PT.Block(chn)) / 100)

            ' Moves the next adjust time out to 1E12, so the reset is not due again until that
            ' time is set anew.
            PT.NextCurrentLimitAdustTime(chn) = 1000000000000.0#

        Catch ex As Exception
            ' The channel number is logged as chn + 1, one-based.
            LogError("Error ResetHighCurrentLimits Error = " & ErrorToString, True, CShort(chn + 1), CShort(PT.Block(chn)))
        End Try
    End Sub

    Function GetTemp(ByVal chn As Short, ByRef FFTData() As Exocortex.DSP.Complex) As Object
        ' only used for OBT

        Try
        Catch ex As Exception
            LogError("Error GetTemp Error = " & ErrorToString, True, CShort(chn + 1), CShort(PT.Block(chn)))
            FileClose()
        End Try

    End Function

    Private Sub Stop_PT()
        Dim ch As Short
        ' turns off press test
        ' this is to stop when goes past stop time, or commanded from GV operator

        Try

            If Not PTDBug Then Play_Rec.StopWaves(99)

            PTSetStatus("Run LifeTest")

            Text = "LifeTest - Stopping Test..." & KTString

            LogError("Stopping Power Test")

            ' Disabled before the final writes, so the timer does not tick while logs and reports
            ' are written.
            TempTimer.Enabled = False

            For ch = 0 To maxchannels - 1
                If ResetMeas(ch) Then ResetMeas(ch) = False
                If PT.TimerPointNum(ch) > 0 Then
                    ' A final write happens only if points were added since the last write and at
                    ' least one write has already happened. The newest point must also not be the
                    ' -9999 terminator.
                    If (PT.TimerPointNum(ch) <> LastPTLogFileWritePoint(ch)) And LastPTLogFileWritePoint(ch) <> 0 And YData(0, ch, PT.TimerPointNum(ch)) <> (-9999) Then
                        ' this is to allow final write
                        WritePTLogFile(ch)
                    End If
                End If
            Next
            ' Reports go out once per block, not per channel.
            For ch = 0 To PT.TotBlocks - 1
                If PT.EmailNotifyPeriod(ch) > 0 Then
                    Text = "LifeTest - Sending Email Message." & KTString
                    SendEmailReport(ch)
                End If

                ' The extra parentheses pass a copy of ch, so the callee cannot change the loop
                ' counter.
                If PT.RemoteReportPeriod(ch) > 0 Then UpdateRemoteData((ch))
            Next ch
            If Not PTDBug Then Play_Rec.StopWaves(99)
            PTSetStatus("Run LifeTest")

            Text = HeaderLabel & " - Main. (Idle)" & KTString

            WriteTestSetupInfo()

            ' these commands will only error out by turning an unloaded form on
            If frmSSPGraph.IsHandleCreated Then frmSSPGraph.Button2.Enabled = True
            If SSPTable.IsHandleCreated Then
                SSPTable.Button2.Enabled = True
                SSPTable.Button1.Enabled = True
            End If
            WriteDutyCycleFailDebug("Stopping PT")
            If Not PTDBug And NoUSB Then LogError("Connection to LT Box Lost.  Unplug/plug the USB cable and restart the software (Stop_PT)", True, "99", "99")
            If Not PTDBug And SoundCardFailure Then
                LogError("System was stopped due to unresponsiveness of the audio interface.  Power down/up the audio interfaces (s) and restart the software.(Stop_PT)", True, "99", "99")
            End If

        Catch ex As Exception
            LogError("Error Stop PT Error = " & ErrorToString, True)
            PTSetStatus("Run LifeTest")
        End Try
    End Sub

    ''' <summary>
    ''' Collapses the readings logged since the last reduction into one point, shifts the later
    ''' points down, and rewrites the log file.
    ''' </summary>
    Public Sub DataReduce(ByVal chn As Short)

        'We are going to attempt to reduce the number of data points by averaging them.
        'One of our major concerns with reducing the number of data points on the graph is the loss of peak
        'magnitude information.  This is how lifecycler software handled the data reduction (lost peak information).
        'Since it may be important to see the behavior of the audio during the duty cycle, we would like to take
        'the average of the magnitude, as well as store the peak values.

        Dim CntSameTime As Integer 'number of data points taken at the same approx time
        Dim FirstPoint As Integer 'first point in the series
        Dim LastPoint As Integer 'last point in the series
        Dim AvgMagn As Single
        Dim m As Single
        Dim Vm As Single
        Dim tstr As String
        Dim pnt As Integer
        Dim tMagn() As Single
        ReDim tMagn(PT.MaxSSPs)
        Dim tcntatSSP() As Single
        ReDim tcntatSSP(PT.MaxSSPs)
        Dim i, k As Integer
        Dim vsum1, Msum1 As Single ' sums of squares

        Try
            ' With no points yet, the first reduction is set for when X reaches twice
            ' SmoothAfterMins, with the window starting at SmoothAfterMins. For 30 this gives a
            ' reduction at 60 that covers points after 30.
            If PT.TimerPointNum(chn) = 0 Then ' sometimes file is not read yet
                ' this all is mostly likely when reading the log file
                NextDataReduceTime(chn) = 2 * PT.SmoothAfterMins(PT.Block(chn))
                ' will result in smooth after this many mins
                PT.LastDataRedTime(chn) = PT.SmoothAfterMins(PT.Block(chn))
                Exit Sub
            End If

            ' next line is needed for StopAfterXSeconds
            If XData(0, chn, PT.TimerPointNum(chn)) + 0.01 >= PT.TotTestTime(PT.Block(chn)) - PT.DontSmoothEnd(PT.Block(chn)) Then
                ' fix 0.01 is to fix the round off error
                Debug.Print("End " & XData(0, chn, PT.TimerPointNum(chn)).ToString)
            End If

            ' Nothing is reduced until the newest point reaches the scheduled reduction time.
            If XData(0, chn, PT.TimerPointNum(chn)) < NextDataReduceTime(chn) Then
                Exit Sub
            End If

            ' how many iterations to go back - then
            'start here
            For pnt = PT.TimerPointNum(chn) - 1 To 1 Step -1
                ' Walks back to the last point at or before the previous reduction time; the
                ' window starts one point later. If none is found, pnt ends at 0 and FirstPoint is
                ' 1.
                If XData(0, chn, pnt) <= PT.LastDataRedTime(chn) Then Exit For
            Next


            FirstPoint = pnt + 1
            ' LastPoint is the first point past LastDataRedTime + SmoothEveryMins. The loops below
            ' include it.
            For LastPoint = 0 To PT.TimerPointNum(chn)
                If XData(0, chn, LastPoint) > PT.LastDataRedTime(chn) + PT.SmoothEveryMins(PT.Block(chn)) Then Exit For
            Next
            ' If the scan ran off the end, LastPoint sits on the -9999 terminator that follows
            ' TimerPointNum, so step back to the last real reading.
            If XData(0, chn, LastPoint) = -9999 Then LastPoint = LastPoint - 1

            Debug.Print("FP " & FirstPoint.ToString & " " & XData(0, chn, FirstPoint).ToString & " LP " & LastPoint.ToString & " " & XData(0, chn, LastPoint).ToString)
            ' Keeps the largest reading in the window. m starts at 0, so a window with no positive
            ' readings stores 0.
            If PT.ReduceToPeak(PT.Block(chn)) Then ' average reduce
                ' average voltage is these are RMSensive after next reset
                m = 0
                For pnt = FirstPoint To LastPoint
                    CntSameTime = CntSameTime + 1
                    If YData(0, chn, pnt) > m Then m = YData(0, chn, pnt)
                    If PT.LogVoltage(PT.Block(chn)) Then
                        If VData(chn, pnt) > Vm Then Vm = VData(chn, pnt)
                    End If
                    AvgMagn = AvgMagn + XData(0, chn, pnt)
                Next
            Else

                For pnt = FirstPoint To LastPoint
                    If YData(0, chn, pnt) > 0 Then
                        CntSameTime = CntSameTime + 1
                        Msum1 = Msum1 + YData(0, chn, pnt) ^ 2
                    End If
                    AvgMagn = AvgMagn + XData(0, chn, pnt)

                    If PT.LogVoltage(PT.Block(chn)) Then
                        If VData(chn, pnt) > 0 Then
                            vsum1 = vsum1 + VData(chn, pnt) ^ 2
                        End If
                    End If
                Next
                ' RMS over the positive readings only, which are the only ones counted. Readings 3
                ' and 4 give sqrt((9+16)/2) ≈ 3.54. With none counted, m stays 0.
                If CntSameTime > 0 Then m = (Msum1 / CntSameTime) ^ 0.5
                If PT.LogVoltage(PT.Block(chn)) Then
                    If CntSameTime > 0 Then Vm = (vsum1 / CntSameTime) ^ 0.5
                End If
            End If
            If LastPoint >= FirstPoint Then XData(0, chn, FirstPoint) = AvgMagn / (LastPoint - FirstPoint + 1)
            ' The whole window collapses into FirstPoint, which holds the reduced values.
            YData(0, chn, FirstPoint) = m
            If PT.LogVoltage(PT.Block(chn)) Then VData(chn, FirstPoint) = Vm
            tstr = XData(0, chn, FirstPoint).ToString & " G"
            NextDataReduceTime(chn) = XData(0, chn, LastPoint) + PT.SmoothEveryMins(PT.Block(chn))
            'remove points
            CntSameTime = 0
            ' Shifts the points after the window down behind FirstPoint. With FirstPoint 10,
            ' LastPoint 15 and TimerPointNum 20, points 16..20 move to 11..15 and the count
            ' becomes 15.
            For i = LastPoint + 1 To PT.TimerPointNum(chn)
                CntSameTime = CntSameTime + 1
                XData(0, chn, FirstPoint + CntSameTime) = XData(0, chn, i)
                YData(0, chn, FirstPoint + CntSameTime) = YData(0, chn, i)
                If PT.LogVoltage(PT.Block(chn)) Then VData(chn, FirstPoint + CntSameTime) = VData(chn, i)
            Next
            ' Moves the -9999 terminator to just past the new last point, since scans such as
            ' ResetHighCurrentLimits stop there.
            YData(0, chn, FirstPoint + CntSameTime + 1) = (-9999)
            XData(0, chn, FirstPoint + CntSameTime + 1) = (-9999)
            ' The point count now reflects the removed points.
            PT.TimerPointNum(chn) = FirstPoint + CntSameTime

            ' these should be last data point (point)
            PT.LastDataRedTime(chn) = XData(0, chn, FirstPoint)
            'to add there is the case that many points are added at once, so cycler does not get add frequently, but
            'eventually cycler gets cought.  This could be a problem

            If PT.UseSSPMon(PT.Block(chn)) = 1 And 0 Then
                ' want to pick up on the next smooth at end of Simulated Steady State
                ' when there are no frequency sweeps, frequency list can end
                ' unless end of test
                ' at end of list smooth up to next reset point
                If PT.SSPs(chn, 0, PT.SSPPntNumber(chn)) > 2 * PT.SmoothAfterMins(PT.Block(chn)) Then
                    ' last reset point was before beginning of smooth after time
                    If PT.SSPs(chn, 0, PT.SSPPntNumber(chn)) - PT.DontSmoothEnd(PT.Block(chn)) - PT.SmoothEveryMins(PT.Block(chn)) < PT.SSPs(chn, 0, PT.SSPLastDataRedTime(chn)) Then Exit Sub ' we have not passed
                Else ' before first smooth on this channel (no need to do if just smoothed WriteNewPTLogFile, so skip first smooth time
                    If PT.ChStatus(chn) <> PTStatus.Finished And PT.SSPs(chn, 0, PT.SSPPntNumber(chn)) - PT.SmoothAfterMins(PT.Block(chn)) - PT.DontSmoothEnd(PT.Block(chn)) - PT.SmoothEveryMins(PT.Block(chn)) < PT.SSPs(chn, 0, PT.SSPLastDataRedTime(chn)) Then Exit Sub ' we have not passes
                End If


                ' smooth at both beginning and ends of stepped freq sweeps
                ' to end of last freq sweep
                Dim ti As Integer
                Dim rtpnt As Single
                Dim rttime As Single

                ti = PT.SSPLastDataRedTime(chn)
                ' first get the new beginning time, (end) time which may not be the same for all times
                ' new begin time is one time sample up, remember last time it was reduced, in previous section

                pnt = ti + 1
                While PT.SSPs(chn, 0, pnt) < PT.SmoothAfterMins(PT.Block(chn))
                    pnt = pnt + 1
                End While

                ti = pnt - 1
                rtpnt = PT.SSPs(chn, 0, ti + 1)
                rttime = rtpnt + PT.SmoothEveryMins(PT.Block(chn))

                If PT.ChStatus(chn) = PTStatus.Finished Then rttime = PT.TotTestTime(PT.Block(chn)) ' go to end of freq sweep
                AvgMagn = 0
                If PT.ReduceToPeak(PT.Block(chn)) Then
                    While PT.SSPs(chn, 0, pnt) <= rttime And pnt <= PT.SSPPntNumber(chn)
                        CntSameTime = CntSameTime + 1
                        For i = 1 To PT.MaxSSPs - 1
                            If PT.SSPs(chn, i, pnt) > tcntatSSP(i) Then tcntatSSP(i) = PT.SSPs(chn, i, pnt)
                        Next i
                        AvgMagn = AvgMagn + PT.SSPs(chn, 0, pnt) 'need freq minimum also
                        pnt = pnt + 1
                    End While

                    PT.SSPs(chn, 0, ti) = AvgMagn / CntSameTime
                    For i = 1 To PT.MaxSSPs - 1
                        ' changed above to just 1 which is this channels index
                        PT.SSPs(chn, i, pnt) = tcntatSSP(i)
                    Next i
                Else ' use average to reduce

                    While PT.SSPs(chn, 0, pnt) <= rttime And pnt <= PT.SSPPntNumber(chn)
                        pnt = pnt + 1
                        CntSameTime = CntSameTime + 1
                        AvgMagn = AvgMagn + PT.SSPs(chn, 0, pnt)
                        For i = 1 To PT.MaxSSPs - 1
                            ' changed above to just 1 which is this channels index
                            tMagn(i) = tMagn(i) + PT.SSPs(chn, i, pnt) ^ 2
                        Next i
                    End While
                    If CntSameTime > 0 Then
                        PT.SSPs(chn, 0, ti) = AvgMagn / CntSameTime
                        For i = 1 To PT.MaxSSPs - 1
                            ' changed above to just 1 which is this channels index
                            PT.SSPs(chn, i, pnt) = (tMagn(i) / CntSameTime) ^ 0.5
                        Next i
                    End If


                End If

                PT.SSPs(chn, 0, ti + 1) = XData(0, chn, pnt - 1)
                CntSameTime = 0
                For k = pnt + 2 To PT.SSPPntNumber(chn)
                    ' zero pnt - 1 this will be removed.  since smooth is inclusive of the point
                    ' num points removed
                    CntSameTime = CntSameTime + 1
                    For i = 0 To PT.MaxSSPs - 1
                        ' changed above to just 1 which is this channels index
                        PT.SSPs(chn, i, ti + CntSameTime) = PT.SSPs(chn, i, k)
                        PT.SSPs(chn, i, ti + CntSameTime + 1) = -9999
                    Next i

                Next k
                PT.SSPPntNumber(chn) = ti + CntSameTime
                PT.SSPLastDataRedTime(chn) = ti + 2
            End If

            ' The graph is redrawn from the reduced data.
            RefreshPTGraph = True

            'Write data reduced log file
            WriteNewPTLogFile((chn))

            PlotData(0, 0, 99, False) 'setup total ch power and write temp file
            Debug.Print(tstr)

        Catch ex As Exception
            LogError("Error DataReduce Error = " & ErrorToString, True, CShort(chn + 1), CShort(PT.Block(chn)))
        End Try
    End Sub
End Class
