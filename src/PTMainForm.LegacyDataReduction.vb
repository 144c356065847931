Option Strict Off
Option Explicit On

Imports System.Runtime.InteropServices
Imports Word = Microsoft.Office.Interop.Word
Imports Excel = Microsoft.Office.Interop.Excel
Imports System.Management.ManagementClass
Imports System.Management
Imports System.Drawing.Font
Imports System.Drawing.Printing
Imports System.Drawing.Printing.PrintDocument
Imports System.Windows.Forms.Form
Imports System.Math
Imports System.IO
Imports System.IO.Ports
Imports Microsoft.DirectX.DirectSound
Imports Exocortex.DSP
Imports Microsoft.VisualBasic.Compatibility

Partial Friend Class PTMainForm
    Inherits System.Windows.Forms.Form

    Public Sub OldDataReduce(ByVal chn As Short)
        Dim i As Integer
        Dim j As Integer
        Dim k As Integer
        Dim L As Integer
        Dim ii As Integer
        Dim m As Integer
        Dim A As Integer
        Dim sYMax As Single
        Dim sAvg As Single
        Dim SCount As Integer
        Dim sSumofSqrs As Single
        Dim sStd As Single
        Dim sLogAvg As Single
        Dim sLogSumofSqrs As Single
        Dim sLogStd As Single
        Dim sLogMax As Single
        Dim YMax As Single
        Dim SumofSqrsY As Single
        Dim minSSP As Single
        Dim SSPEndTime As Single
        Dim AvgDRYData(PT.MaxSSPs) As Single
        Dim MaxDRYData(PT.MaxSSPs) As Single
        Dim Temp As String
        Try
            L = PT.LastDataRedTime(chn)

            ' No reduction until elapsed time reaches three times SmoothAfterMins.
            If XData(0, chn, PT.TimerPointNum(chn)) < 3 * PT.SmoothAfterMins(PT.Block(chn)) Then
                Temp = XData(0, chn, PT.TimerPointNum(chn)).ToString & " A"
            ElseIf XData(0, chn, PT.TimerPointNum(chn)) + 0.001 >= PT.TotTestTime(PT.Block(chn)) - PT.DontSmoothEnd(PT.Block(chn)) Then
                Temp = XData(0, chn, PT.TimerPointNum(chn)).ToString & " B"
            ElseIf XData(0, chn, PT.TimerPointNum(chn)) - 2 * PT.DontSmoothEnd(PT.Block(chn)) < XData(0, chn, PT.LastDataRedTime(chn)) Then
                Temp = XData(0, chn, PT.TimerPointNum(chn)).ToString & " C"
            ElseIf XData(0, chn, PT.TimerPointNum(chn)) - PT.SmoothEveryMins(PT.Block(chn)) < XData(0, chn, PT.LastDataRedTime(chn)) Then
                Temp = XData(0, chn, PT.TimerPointNum(chn)).ToString & " D"
            Else
                '             Reduce data if more than a log cycle (or PT.SmoothEveryMins) has elapsed between data recordings
                If PT.LastDataRedTime(chn) = 0 Then 'If this is first time OldDataReduce was called
                    ' First call: start at the first point at or after SmoothAfterMins.
                    For i = 0 To PT.TimerPointNum(chn)  'Start at point PT.SmoothAfterMins in
                        If XData(0, chn, i) >= PT.SmoothAfterMins(PT.Block(chn)) Then Temp = XData(0, chn, PT.TimerPointNum(chn)).ToString & " E" : Exit For
                    Next
                Else 'Otherwise, start right after last point reduced to one
                    ' LastDataRedTime holds a point index, not a time, so reduction resumes at the
                    ' index after the last reduced point.
                    i = CInt(PT.LastDataRedTime(chn) + 1)
                End If

                ' j is the first point inside the DontSmoothEnd window at the end; points i to j
                ' are collapsed.
                For j = i To PT.TimerPointNum(chn)
                    If XData(0, chn, j) >= XData(0, chn, PT.TimerPointNum(chn)) - PT.DontSmoothEnd(PT.Block(chn)) Then
                        Temp = XData(0, chn, PT.TimerPointNum(chn)).ToString & " F"
                        Exit For
                    End If
                Next

                If PT.ReduceToPeak(PT.Block(chn)) Then
                    'Find peak value in last log cycle to plot on graph
                    YMax = 0
                    ' YMax starts at 0, so the stored peak is never below 0.
                    For k = i To j
                        SCount += 1
                        If YData(0, chn, k) > YMax Then YMax = YData(0, chn, k)
                        If PT.LogVoltage(PT.Block(chn)) Then
                            If VData(chn, k) > sLogMax Then sLogMax = VData(chn, k)
                        End If
                        ' This sums times, not squares; divided by SCount it gives the mean time,
                        ' e.g. times 10, 11 and 12 give 11.
                        sSumofSqrs += XData(0, chn, k)
                    Next k
                    sYMax = YMax
                    sLogAvg = sLogMax
                Else 'Average over last Log Cycle
                    For k = i To j
                        ' Only positive levels are counted and squared, so zero and -9999 marker
                        ' levels do not pull the RMS down.
                        If YData(0, chn, k) > 0 Then SCount += 1
                        If YData(0, chn, k) > 0 Then sSumofSqrs += XData(0, chn, k)
                        If YData(0, chn, k) > 0 Then SumofSqrsY += YData(0, chn, k) ^ 2
                        If PT.LogVoltage(PT.Block(chn)) Then If VData(chn, k) > 0 Then sLogSumofSqrs += VData(chn, k) ^ 2
                    Next k

                    ' RMS over the window, e.g. levels 3 and 4 give sqrt((9 + 16) / 2) = 3.54.
                    If SCount > 0 Then sYMax = (SumofSqrsY / SCount) ^ 0.5 'Take RMS average over log cycle
                    If PT.LogVoltage(PT.Block(chn)) Then
                        If SCount > 0 Then sLogAvg = (sLogSumofSqrs / SCount) ^ 0.5
                    End If
                End If
                ' Point i+1 first takes the end time of the window, then the mean window time if
                ' any point was counted.
                XData(0, chn, i + 1) = XData(0, chn, j)  'Store point number for first data point

                If SCount > 0 Then XData(0, chn, i + 1) = sSumofSqrs / SCount 'Avg Time Value for next PT.DataXPoint(chn)

                ' Points i and i+1 get the same level, so the plot draws a flat segment across the
                ' reduced window.
                YData(0, chn, i) = sYMax 'Store Max Data Value for plotting
                YData(0, chn, i + 1) = sYMax 'Store duplicate Data value for next PT.DataXPoint(chn)

                If PT.LogVoltage(PT.Block(chn)) Then
                    VData(chn, i) = sLogAvg
                    VData(chn, i + 1) = sLogAvg
                End If

                Temp = XData(0, chn, i).ToString & " G"
                SCount = 1
                For m = j + 1 To PT.TimerPointNum(chn)
                    SCount += 1
                    XData(0, chn, i + SCount) = XData(0, chn, m)  'Copy the data points back in the array
                    YData(0, chn, i + SCount) = YData(0, chn, m)
                    If PT.LogVoltage(PT.Block(chn)) Then VData(chn, i + SCount) = VData(chn, m)
                Next m
                ' -9999 in both X and Y marks the end of valid points, right after the last kept
                ' point.
                YData(0, chn, i + SCount + 1) = -9999
                XData(0, chn, i + SCount + 1) = -9999

                PT.TimerPointNum(chn) = i + SCount 'Set new number of Data Points for chn
                ' Points up to i+1 are now reduced, so the next call starts at i+2 and never
                ' reduces them again.
                PT.LastDataRedTime(chn) = i + 1 'Mark point as once being reduced so it won't happen again

                If PT.UseSSPMon(PT.Block(chn)) = 1 And False Then
                    If PT.SSPs(chn, 0, PT.SSPPntNumber(chn)) > 2 * PT.SmoothAfterMins(PT.Block(chn)) Then
                        If PT.SSPs(chn, 0, PT.SSPPntNumber(chn)) - PT.DontSmoothEnd(PT.Block(chn)) - PT.SmoothEveryMins(PT.Block(chn)) < PT.SSPs(chn, 0, PT.SSPLastDataRedTime(chn)) Then Exit Sub
                    ElseIf PT.ChStatus(chn) <> PTStatus.Finished And PT.SSPs(chn, 0, PT.SSPPntNumber(chn)) - PT.SmoothAfterMins(PT.Block(chn)) - PT.DontSmoothEnd(PT.Block(chn)) - PT.SmoothEveryMins(PT.Block(chn)) < PT.SSPs(chn, 0, PT.SSPLastDataRedTime(chn)) Then
                        Exit Sub
                    End If
                    A = PT.SSPLastDataRedTime(chn)
                    k = A + 1 'Start at point PT.SmoothAfterMins in
                    i = k
                    Do Until Not (PT.SSPs(chn, 0, k) < PT.SmoothAfterMins(PT.Block(chn)))
                        k = k + 1
                    Loop

                    A = k - 1
                    minSSP = PT.SSPs(chn, 0, A + 1)

                    SSPEndTime = minSSP + PT.SmoothEveryMins(PT.Block(chn))
                    If PT.ChStatus(chn) = PTStatus.Finished Then SSPEndTime = PT.TotTestTime(PT.Block(chn))
                    sSumofSqrs = 0

                    If PT.ReduceToPeak(PT.Block(chn)) Then
                        Do Until Not (PT.SSPs(chn, 0, k) <= SSPEndTime And k <= PT.SSPPntNumber(chn)) 'Find peak value in SSP Points to plot on graph
                            SCount += 1
                            For ii = 1 To PT.MaxSSPs - 1
                                If PT.SSPs(chn, ii, k) > MaxDRYData(ii) Then MaxDRYData(ii) = PT.SSPs(chn, ii, k)
                            Next ii
                            sSumofSqrs += PT.SSPs(chn, 0, k)
                            k += 1
                        Loop
                        PT.SSPs(chn, 0, A) = sSumofSqrs / SCount

                        For ii = 1 To PT.MaxSSPs - 1
                            PT.SSPs(chn, ii, k) = MaxDRYData(ii) 'Store Max Data Value for plotting
                        Next ii
                    Else
                        'Average over last Log Cycle
                        Do Until Not (PT.SSPs(chn, 0, k) <= SSPEndTime And k <= PT.SSPPntNumber(chn))
                            k += 1
                            SCount += 1
                            sSumofSqrs += PT.SSPs(chn, 0, k)

                            For ii = 1 To PT.MaxSSPs - 1
                                AvgDRYData(ii) += PT.SSPs(chn, ii, k) ^ 2
                            Next ii
                        Loop
                        If SCount > 0 Then
                            PT.SSPs(chn, 0, A) = sSumofSqrs / SCount

                            For ii = 1 To PT.MaxSSPs - 1
                                PT.SSPs(chn, ii, k) = (AvgDRYData(ii) / SCount) ^ 0.5 'Take RMS average over log cycle
                            Next ii
                        End If
                    End If

                    PT.SSPs(chn, 0, A + 1) = XData(0, chn, k - 1) 'Store Avg Time Value for next PT.DataXPoint(chn)
                    SCount = 0
                    For m = k + 2 To PT.SSPPntNumber(chn)    'Copy the data points back in the array
                        SCount += 1
                        For ii = 0 To PT.MaxSSPs - 1
                            PT.SSPs(chn, ii, A + SCount) = PT.SSPs(chn, ii, m)
                            PT.SSPs(chn, ii, A + SCount + 1) = -9999
                        Next ii
                    Next m

                    PT.SSPPntNumber(chn) = A + SCount
                    PT.SSPLastDataRedTime(chn) = A + 2
                End If

                ' The graph and the log file are rebuilt from the reduced arrays.
                RefreshPTGraph = True 'This will cause the graph to be refreshed with new data
                WriteNewPTLogFile(chn)
                Me.PlotData(0, 0, 99, False)
            End If
            ' The letter after the time shows which branch ran.
            Debug.Print(Temp)
        Catch
            ' Any error is logged with a 1-based channel number.
            LogError("Error DataReduce Error = " & ErrorToString(), True, chn + 1, PT.Block(chn))
        End Try
    End Sub

    'Save bad data that failed the threshold test as a .wav file.
    'Being saved for testing purposes only.
    Public Sub SaveDataFromFailedChannelAsWave(ByVal chn As Short, ByVal FFTLength As Integer, ByRef TimeArrayRealLeft() As Single)
        ' The upper bound is FFTLength, so the array has FFTLength + 1 elements and only the first
        ' FFTLength are filled.
        Dim RawData(FFTLength) As Short
        Dim i As Integer
        Try
            For i = 0 To FFTLength - 1
                ' Single to Short rounds to nearest even and throws outside -32768 to 32767; that
                ' error is logged below.
                RawData(i) = TimeArrayRealLeft(i)
            Next
            'Convert float arrays to real number arrays and save as wave files
            WriteMonoWaveFile(FFTLength, RawData, DataStoreRoot & "\FailWaves\" & "Fail-" & PT.Block(chn).ToString & "-" & chn.ToString & ".wav")
        Catch
            LogError("Error SaveDataFromFailedChannelAsWave Error = " & ErrorToString(), True, chn + 1, PT.Block(chn))
        End Try
    End Sub

    Private Sub chkShowStats_Click()
        ' Reuses the tab change handler to redraw the current tab.
        Call SSTab2_SelectedIndexChanged(SSTab2, New System.EventArgs())
    End Sub

    ''' <summary>
    ''' Process an IO Setup Click
    ''' </summary>
    ''' <param name="eventSender">The object which sent the event</param>
    ''' <param name="eventArgs">The parameter associated with the event</param>
    Public Sub mnuIOSetup_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuIOSetup.Click
    End Sub

    ''' <summary>
    ''' Process a calibration click
    ''' </summary>
    ''' <param name="eventSender">The object which sent the event</param>
    ''' <param name="eventArgs">The parameter associated with the event</param>
    Public Sub mnuPTCalibration_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuPTCalibration.Click
    End Sub

    ''' <summary>
    ''' Process an InputMeter click
    ''' </summary>
    ''' <param name="eventSender">The object which sent the event</param>
    ''' <param name="eventArgs">The parameter associated with the event</param>
    Public Sub mnuPTInputMeters_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuPTInputMeters.Click
    End Sub

    Private Function NextVoltageStep(ByVal chn As Short) As Single
        Dim FinalVoltage As Single
        Dim Pwr As Single
        ' V = sqrt(P * R), e.g. 100 W into 8 ohms gives 28.28 V.
        FinalVoltage = (PT.FinalPwr(PT.Block(chn)) * PT.NomImp(PT.Block(chn))) ^ 0.5
        ' Any unit text containing "lt" adds half the step, e.g. a step of 2 adds 1.
        If PT.PwrStepUnits(PT.Block(chn)).Trim.Contains("lt") Then                  'Should be left the same, first half full scale AC RMS, Then second half full scale AC RMS
            FinalVoltage = PT.FinalPwr(PT.Block(chn)) / 2
            NextVoltageStep = PT.Voltage(chn) + PT.PwrStep(PT.Block(chn)) / 2
        ElseIf PT.PwrStepUnits(PT.Block(chn)).Trim = "Vrms" Then
            NextVoltageStep = PT.Voltage(chn) + PT.PwrStep(PT.Block(chn))
        ElseIf PT.PwrStepUnits(PT.Block(chn)).Trim = "dBV" Then
            ' A dB step scales voltage by 10^(step / 20), e.g. 3 dB multiplies by 1.413.
            NextVoltageStep = PT.Voltage(chn) * 10 ^ (PT.PwrStep(PT.Block(chn)) / 20)
        ElseIf PT.PwrStepUnits(PT.Block(chn)).Trim = "W" Then
            ' The step power is added in power terms: V = 10, step 5 W, R = 8 gives sqrt(100 + 40)
            ' = 11.83.
            Pwr = (PT.PwrStep(PT.Block(chn)) * PT.NomImp(PT.Block(chn))) ^ 0.5
            NextVoltageStep = (PT.Voltage(chn) ^ 2 + Pwr ^ 2) ^ 0.5
        ElseIf PT.PwrStepUnits(PT.Block(chn)).Trim = "dBW" Then
            ' dBW uses the same voltage ratio as dBV.
            NextVoltageStep = PT.Voltage(chn) * 10 ^ (PT.PwrStep(PT.Block(chn)) / 20)
        End If
        ' The result never exceeds FinalVoltage; with unknown units no branch runs and it stays 0.
        If NextVoltageStep > FinalVoltage Then NextVoltageStep = FinalVoltage
    End Function


End Class
