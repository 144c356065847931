' Keeps each channel's output level matched to its nominal voltage and manages per-channel data
' arrays. CorrectVoltageIfNecessary must be called once per measurement cycle, because it stores
' each reading in VoltageMeasurements at the slot given by MeasCounter, and both keep their state
' between calls. When a window is full it averages the readings, then either adds a dB correction
' and calls SetDeviceOutputLevels for the channel pair, or marks the channel failed. The other
' methods flag the SSP channel, grow PT.SSPs and reset the THSensorData arrays.
Option Strict Off
Option Explicit On

Imports Microsoft.Win32
Imports System.Management

Partial Friend Class PTMainForm
	Inherits System.Windows.Forms.Form

    Public Sub CorrectVoltageIfNecessary(ByVal chn)
        Dim i As Short
        Dim Count As Short
        ' When correction is disabled or the reading is zero, the correction resets to 0 dB and
        ' MeasCounter does not advance, so the window does not fill.
        If Not PT.UseVoltageCorrection(PT.Block(chn)) Or PT.MeasVoltage(chn) = 0 Then
            PT.VoltageCorrectionInDB(chn) = 0
            Exit Sub
        End If
        Try
            ' PT.RecSamples(PT.Block(chn)) \ AxisInfo.SampRate each time called adds one second - on rollover it will restart giving an average of the last n seconds
            Dim TimerRollOver As Short = Math.Ceiling(PT.VCTimeConstant(PT.Block(chn)) / (PT.RecSamples(PT.Block(chn)) / AxisInfo.SampRate)) + 1
            ' The counter is incremented before it is used, so readings fill slots 1 to
            ' TimerRollOver and slot 0 is never used.
            MeasCounter(chn) = MeasCounter(chn) + 1
            VoltageMeasurements(chn, MeasCounter(chn)) = PT.MeasVoltage(chn)
            If MeasCounter(chn) = TimerRollOver Then 'n points gives us n seconds missing first point due to switch noise
                Dim V As Single = 0
                Dim TempVoltage As Single = 0
                For i = 1 To TimerRollOver
                    TempVoltage = TempVoltage + VoltageMeasurements(chn, i)
                Next 'i
                V = TempVoltage / TimerRollOver
                TempVoltage = 0 : Count = 0
                For i = 1 To TimerRollOver
                    ' Readings at or below 80% of the first mean are dropped. For readings
                    ' 10,10,10,2 the mean is 8 and the threshold 6.4, so the 2 is dropped and V
                    ' becomes 10.
                    If VoltageMeasurements(chn, i) > 0.8 * V Then
                        TempVoltage = TempVoltage + VoltageMeasurements(chn, i)
                        Count = Count + 1
                    End If
                Next i
                If Count > 0 Then V = TempVoltage / Count

                ' Resetting the counter means each correction uses a fresh window with no readings
                ' shared with the one before.
                MeasCounter(chn) = 0
                If chn = 0 Or chn = 4 Then Debug.Print("VAvg" & chn.ToString & " " & Math.Abs(V).ToString & " " & PT.TimerPointNum(chn).ToString)

                ' A 0.5% dead band: with a nominal 10, an average of 10.04 differs by 0.4% and
                ' changes nothing.
                If Math.Abs(Math.Abs((V - PT.Voltage(chn)) / V)) > 0.005 Then 'Voltage constant does change
                    ' MaxVC is a percentage. The correction adds 20*log10(nominal/measured) to the
                    ' running dB total, so 10 V nominal against 9.8 V measured adds about +0.18
                    ' dB.
                    If Math.Abs((V - PT.Voltage(chn)) / V) < PT.MaxVC(PT.Block(chn)) / 100 Then
                        'voltage correction is allowed
                        PT.VoltageCorrectionInDB(chn) = PT.VoltageCorrectionInDB(chn) + 20 * Math.Log10(PT.Voltage(chn) / V)
                        Debug.Print("V Correction chn" & chn.ToString & " Voltage " & V.ToString & " Corr:" & PT.VoltageCorrectionInDB(chn).ToString)
                        ' Channels are paired per device, so channel 5 updates device 2.
                        SetDeviceOutputLevels(Math.Floor(chn / 2))
                    Else
                        'voltage correction has exceded the max percent allowed in the xml
                        If PT.ShutDownIfMaxVCExceeded(PT.Block(chn)) Then
                            ' An average beyond MaxVC changes the status only if
                            ' ShutDownIfMaxVCExceeded is set; otherwise the dB correction is left
                            ' as it was.
                            If V > PT.Voltage(chn) Then
                                PT.ChStatus(chn) = PTStatus.Fail_VHigh
                                Debug.Print("V Correction Fail High chn" & chn.ToString & " Voltage " & V.ToString & " Corr:" & PT.VoltageCorrectionInDB(chn).ToString)
                            Else
                                PT.ChStatus(chn) = PTStatus.Fail_VLow
                                Debug.Print("V Correction Fail Low chn" & chn.ToString & " Voltage " & V.ToString & " Corr:" & PT.VoltageCorrectionInDB(chn).ToString)
                            End If
                        End If
                    End If
                End If
            End If
        Catch
            ' Logs the channel number 1-based.
            LogError("Error CorrectVoltageIfNecessary. Error = " & ErrorToString(), True, CShort(chn + 1), PT.Block(chn))
        End Try
        If PT.ChStatus(chn) = PTStatus.DutyOff And TestIO Then
            TestIO = TestIO
        End If
    End Sub
    ''' <summary>
    ''' SSPMeasuringChannel holds chn while GetParamsFromMultiTone runs. OrgChn is the even channel
    ''' of the pair, so chn 3 gives 2.
    ''' </summary>
    Public Sub ProcessSSPs(ByVal chn As Short, ByVal MeasureDutyOn As Boolean)
        Dim Check_Low_Power As Boolean = False
        Dim Install_Corr As Boolean = False

        Dim OrgChn As Short
        SSPMeasuringChannel = chn
        If chn Mod 2 = 0 Then OrgChn = chn Else OrgChn = chn - 1

        ' A low-power check is requested only when both channels of the pair are in progress.
        Dim ADCh1Ch2 As Boolean = (PT.ChStatus(OrgChn) = PTStatus.InProgress) And (PT.ChStatus(OrgChn + 1) = PTStatus.InProgress) 'see if we are using both ch's of the Philips card to measure low power
        If ADCh1Ch2 Then Check_Low_Power = True

        GetParamsFromMultiTone(chn, Install_Corr, Check_Low_Power)
        If PTDBug Or Not (NoUSB Or SoundCardFailure) Then
            ' Writes -9999 into the next point index of each array, then 99 clears the
            ' measuring-channel flag. When this condition is false, SSPMeasuringChannel keeps the
            ' value chn.
            XData(0, chn, PT.TimerPointNum(chn) + 1) = -9999 : YData(0, chn, PT.TimerPointNum(chn) + 1) = -9999 : YData(1, chn, PT.TimerPointNum(chn) + 1) = -9999 : YData(2, chn, PT.TimerPointNum(chn) + 1) = -9999
            SSPMeasuringChannel = 99
        End If
    End Sub
    ''' <summary>
    ''' Grows the third dimension of PT.SSPs to the largest SSPPntNumber among used channels that
    ''' has reached the current bound, plus 5 spare. A channel at bound 100 gives a new bound of
    ''' 105. ReDim Preserve may change only this last dimension.
    ''' </summary>
    Public Sub ReDimSSPArrays()
        Dim MaxSSPPoints As Integer
        For i As Short = 0 To maxchannels - 1
            If PT.ChStatus(i) <> PTStatus.NotUsed Then
                If PT.SSPPntNumber(i) >= UBound(PT.SSPs, 3) Then
                    MaxSSPPoints = Math.Max(MaxSSPPoints, PT.SSPPntNumber(i))
                    'Need to up the number of points if this is excceeded.
                End If
            End If
        Next i
        If MaxSSPPoints > 0 Then ReDim Preserve PT.SSPs(maxchannels - 1, PT.MaxSSPs, MaxSSPPoints + 5)
    End Sub
    ''' <summary>
    ''' chn 99 resets every array. Each array is reallocated as (maxchannels, 0), which discards its
    ''' data. Arrays past maxchannels 8 or 16 are never touched.
    ''' </summary>
    Public Sub RedimAndZeroTHSensorArrays(ByVal chn)
        If chn = 0 Or chn = 99 Then ReDim THSensorDataChn0(maxchannels, 0)
        If chn = 1 Or chn = 99 Then ReDim THSensorDataChn1(maxchannels, 0)
        If chn = 2 Or chn = 99 Then ReDim THSensorDataChn2(maxchannels, 0)
        If chn = 3 Or chn = 99 Then ReDim THSensorDataChn3(maxchannels, 0)
        If chn = 4 Or chn = 99 Then ReDim THSensorDataChn4(maxchannels, 0)
        If chn = 5 Or chn = 99 Then ReDim THSensorDataChn5(maxchannels, 0)
        If chn = 6 Or chn = 99 Then ReDim THSensorDataChn6(maxchannels, 0)
        If chn = 7 Or chn = 99 Then ReDim THSensorDataChn7(maxchannels, 0)
        If maxchannels = 8 Then Exit Sub
        If chn = 8 Or chn = 99 Then ReDim THSensorDataChn8(maxchannels, 0)
        If chn = 9 Or chn = 99 Then ReDim THSensorDataChn9(maxchannels, 0)
        If chn = 10 Or chn = 99 Then ReDim THSensorDataChn10(maxchannels, 0)
        If chn = 11 Or chn = 99 Then ReDim THSensorDataChn11(maxchannels, 0)
        If chn = 12 Or chn = 99 Then ReDim THSensorDataChn12(maxchannels, 0)
        If chn = 13 Or chn = 99 Then ReDim THSensorDataChn13(maxchannels, 0)
        If chn = 14 Or chn = 99 Then ReDim THSensorDataChn14(maxchannels, 0)
        If chn = 15 Or chn = 99 Then ReDim THSensorDataChn15(maxchannels, 0)
        If maxchannels = 16 Then Exit Sub
        If chn = 16 Or chn = 99 Then ReDim THSensorDataChn16(maxchannels, 0)
        If chn = 17 Or chn = 99 Then ReDim THSensorDataChn17(maxchannels, 0)
        If chn = 18 Or chn = 99 Then ReDim THSensorDataChn18(maxchannels, 0)
        If chn = 19 Or chn = 99 Then ReDim THSensorDataChn19(maxchannels, 0)
        If chn = 20 Or chn = 99 Then ReDim THSensorDataChn20(maxchannels, 0)
        If chn = 21 Or chn = 99 Then ReDim THSensorDataChn21(maxchannels, 0)
        If chn = 22 Or chn = 99 Then ReDim THSensorDataChn22(maxchannels, 0)
        If chn = 23 Or chn = 99 Then ReDim THSensorDataChn23(maxchannels, 0)
    End Sub
End Class
