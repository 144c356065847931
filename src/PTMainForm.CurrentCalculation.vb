Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System
Imports System.Diagnostics
Imports System.Convert
Imports System.Environment
Imports System.IO
Imports Exocortex.DSP


Partial Friend Class PTMainForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' ChnIsHighestActivechn Returns true if the current chn chn_ is the highest number in process in the box
    ''' </summary>
    ''' <param name="chn">a short representing the current channel in the box</param>
    ''' <returns>
    ''' <c> true </c> if the current chn chn_ is the highest number in process in the box
    ''' <c> false </c> if the current chn chn_ is NOT the highest number in process in the box
    ''' </returns>
    ''' <remarks>This function is called exclusively in clsPeakbtn in the labview file
    ''' <para>revision date:10/9/2008 4:16 PM</para>
    ''' </remarks>
    Function ChnIsHighestActivechn(ByVal chn As Short) As Boolean
        Dim HighestChannel As Short

        ' Later matches overwrite earlier ones, so the highest in-progress index wins. If no
        ' channel is in progress, HighestChannel stays 0 and channel 0 returns True.
        For b As Short = 0 To maxchannels - 1
            If PT.ChStatus(b) = PTStatus.InProgress Then HighestChannel = b
        Next b

        If HighestChannel = chn Then
            Return True
        Else
            Return False
        End If


    End Function

    ''' <summary>
    ''' ReadTHSensors is called by readDAQtimerModule.chn_ Tick Checks to see if it is time to 
    ''' read the temperature/humidity sensors and logs the sensors to the sensor Arrays and
    ''' to a common file temp and humidity file
    ''' </summary>
    ''' <remarks>procedure is called by TimerModule every 100 ms
    ''' <para>revision date:10/9/2008 4:36 PM</para>
    ''' </remarks>
    Sub ReadTHSensors()
        Dim chn, cn As Short

        PT.TempPeriodElapsed = False  'Obsolute?


        'first read the temperature sensor values
        OpenAllRelays()

        For chn = 0 To maxchannels - 1
            ' Inactive sensors keep whatever value SensorValues already held.
            If PT.SensorActive(chn) Then
                SensorValues(chn) = ReadSensorVal(chn)
            End If
        Next chn

        Dim SavetoTempSensorFile As Boolean

        SavetoTempSensorFile = False
        'Now place the readings into the SensorData array

        For chn = 0 To maxchannels - 1
            If TrackingTHSensorDataWithThisDUT(chn) Then
                ' This is incremented once per channel before the sensor loop, so every sensor
                ' tracked by this channel shares the same point number.
                PT.THSensorPntNum(chn) = PT.THSensorPntNum(chn) + 1 'only increase the number once
            End If
            For cn = 0 To maxchannels - 1
                If PT.TrackThisSensorWithThisChannel(cn, chn) Then
                    ReDimTHSensorArrays()
                    Call SetSensorValue(chn, cn, PT.THSensorPntNum(chn), SensorValues(cn))


                    'make sure we have first and last times
                    If PT.ChStatus(chn) = PTStatus.DutyOff Then
                        ' Column maxchannels, one past the sensor columns, holds the test time of
                        ' the point. A DutyOff channel records its current test time so the last
                        ' point has an end time.
                        Call SetSensorValue(chn, maxchannels, PT.THSensorPntNum(chn), CurrentTestTimeInMins(chn))
                    ElseIf PT.THSensorPntNum(chn) = 1 Then 'make sure we have a zero time at the start of test
                        Call SetSensorValue(chn, maxchannels, PT.THSensorPntNum(chn), 0.0)
                    ElseIf XData(0, chn, PT.TimerPointNum(chn)) = -9999 And PT.TimerPointNum(chn) > 0 Then 'last point on array is all -9999 so used the last saved time
                        ' CalcI marks the slot after its last point with -9999, so when that slot
                        ' is current the previous point's time is used.
                        Call SetSensorValue(chn, maxchannels, PT.THSensorPntNum(chn), XData(0, chn, PT.TimerPointNum(chn) - 1))
                    Else 'all data on last point is good so use that
                        Call SetSensorValue(chn, maxchannels, PT.THSensorPntNum(chn), XData(0, chn, PT.TimerPointNum(chn)))

                    End If

                End If
            Next
        Next chn
        'now save the temp/Sensors to the common file

        Dim UpDateDispOnly As Boolean = False
        'If UpdateDispOnly = False, then SensorValues contains new data TH; If UpdateDispOnly = True, no change in SensorValues 
        If UpDateSensorsNow = False Then
            Call SaveTHSensorDataToFile(UpDateDispOnly)
        Else
            ' When UpDateSensorsNow is set, this pass skips the file save and clears the flag.
            UpDateSensorsNow = False
        End If

        'Update the form
        If frmTHSensorMon.IsHandleCreated Then
            frmTHSensorMon.UpdateSensorVals()
        End If

    End Sub

    ''' <summary>
    ''' CalcI determines the RMS current and compares it to the high and low limits. if the current
    ''' is out of range the chn is failed Called by readtimer_Tick(), which serves at the hub of
    ''' calculating current and comparing current values to thresholds
    ''' <para>
    ''' Saves </para>
    ''' YData(0 To SSPSig + 1, 0 To maxchannels, 0 To MaxSSPPnts + 1) and XData (0 to SSPSig + 1,
    ''' 0 To maxchannels , 0 To MaxSSPPnts + 1)
    ''' </summary>
    ''' <param name="FFTData"> raw FFT data from Frames-- Note that FFTData() is passed to PTMainForm.CalcI().
    ''' FFTData() is the data for the full SignalLength for the test.   </param>
    ''' <remarks> revision date:10/9/2008 1:18 PM</remarks>
    Function CalcI(ByRef FFTData() As Exocortex.DSP.Complex, ByVal chn As Short, _
                   ByVal DLevel As Single, ByVal PeakSamp As Integer) As CalcStatus

        Static Buff(maxchannels) As Single
        Dim MinCurrent, MaxCurrent, RecordedCurrent As Single
        Dim LastTime As Single
        Dim Loc As String

        ' Loc tags the last step reached and is written to the error log if anything throws.
        Loc = "A"
        ' Buff keeps its values between calls and is cleared when a channel is at point 0.
        If PT.TimerPointNum(chn) = 0 Then Buff(chn) = 0

        Try


            Me.Text = HeaderLabel & ". (Measuring Channel " & _
                        Str(chn + 1 + BaseChannel) & ")" & KTString
            ' Nothing is measured once TestStatus is 1. The Catch treats the same value as a stop
            ' and logs nothing.
            If PT.TestStatus = 1 Then Exit Function


            Loc = "B"
            If SignalIsToneBurst(PT.Block(chn)) = True Then
                If PTDBug Then
                    RecordedCurrent = PT.Voltage(chn) / PT.NomImp(PT.Block(chn)) + (Rnd() - 0.5) * 0.1
                Else
                    'get the smaples index for the peak
                    ' if the win [500, 724] freq max window is 18359hz-19267 hZ (500+224 =724 sample window)
                    'use the following code to extract the Tone Burst Freq used for the test.
                    '  The following string / numeric extraction will (generally) only work properly if the 
                    'signals (chirp in particular) are in ascending order. Account for mixed instances of '" "' and '-' as 
                    'chirp signals ( HAVE NOT DOEN ANY CHIRP SIGNALS YET. IF THE PROGRAM IS USED IN FUTURE FOR CHIRP CARDS,MUST IMPLEMENT THIS)
                    'In "signal name" string, ordering of '" "' and '-' is important, as other wise one or the other 
                    'divider will be missed.
                    Dim bb1 As Object  '#Samples for a 44100 signal window
                    Dim ss As String
                    Dim F, yy As Single
                    Dim gg As Short
                    bb1 = 44100 / PT.RecSamples(PT.Block(chn))

                    ' The signal name must contain "Hz" at position 3 or later. Otherwise
                    ' Substring throws, and the error is logged with Loc "B".
                    ss = PT.SignalName(PT.Block(chn)).Substring(3, PT.SignalName(PT.Block(chn)).IndexOf("Hz") - 3)
                    If InStr(ss, " ") Then
                        ss = ss.Replace(" ", "")
                    ElseIf InStr(ss, "-") Then
                        ss = ss.Substring(ss.IndexOf("-"))
                    End If
                    F = Val(ss)
                    ' A "K" before "Hz" (10KHz) means kilohertz.
                    If InStr(UCase(ss), "K") <> 0 Then F = F * 1000
                    ' RecSamples cancels, so the bin index is F * 65536 / 44100. For a 1000 Hz
                    ' tone that is about 1486.08, which CShort rounds to 1486.
                    yy = F / bb1 * 65536 / PT.RecSamples(PT.Block(chn))
                    ' Above roughly 22049 Hz the index no longer fits in a Short. CShort then
                    ' throws, and the Catch logs it with Loc "B".
                    gg = CShort(yy)
                    ' RecSamples cancels here too, leaving |PeakSamp * IEQLookUp(chn, gg)| * 32768
                    ' * 0.237 / 0.395.
                    RecordedCurrent = Math.Pow((Math.Pow(PeakSamp, 2) * Math.Pow(IEQLookUp(chn, gg), 2)), 0.5) * PT.RecSamples(PT.Block(chn)) / 2.0 * 65536 / PT.RecSamples(PT.Block(chn)) * 0.237 / 0.395
                    Loc = "C"
                End If

            Else
                If Not PTDBug And Not PTDBug2 Then
                    ' Exocortex transforms FFTData in place, so GetCurrentMagFromFFT reads the
                    ' spectrum from the same array.
                    Fourier.FFT(FFTData, PT.RecSamples(PT.Block(chn)), FourierDirection.Forward)
                End If


                If PTDBug = True Or (SimCh9to25 And chn >= ActualCh) Then
                    RecordedCurrent = (PT.Voltage(chn) + (-1) ^ (chn) * (chn Mod 3) * 0.5) / PT.NomImp(PT.Block(chn))
                Else
                    Loc = "D"
                    RecordedCurrent = GetCurrentMagFromFFT(chn, PT.RecSamples(PT.Block(chn)), FFTData)
                End If

            End If

            Loc = "E"
            ' While a recheck or reset is pending, the point index steps back one. The new reading
            ' then replaces an earlier point instead of adding one, and the index never drops
            ' below 1.
            If (ResetMeas(chn) Or CheckingAgain) And PT.TimerPointNum(chn) > 1 Then
                If PT.TimerPointNum(chn) > 1 Then
                    PT.TimerPointNum(chn) -= 1
                End If
            End If

            'Note: the negative infinite complex (-9999) is used to dull out the end of the Excel plot
            'without having to do a ReDim Preserve XData, and then YData when we need to add more points
            XData(0, chn, PT.TimerPointNum(chn) + 1) = -9999
            YData(0, chn, PT.TimerPointNum(chn) + 1) = -9999
            YData(1, chn, PT.TimerPointNum(chn) + 1) = -9999
            YData(2, chn, PT.TimerPointNum(chn) + 1) = -9999

            Loc = "F"
            XData(0, chn, PT.TimerPointNum(chn)) = CurrentTestTimeInMins(chn)

            '**** For Debugging: force xdata...ie IEC stuff.
            If PTDBug And chn = 3 And XData(0, chn, PT.TimerPointNum(chn)) > 21 Then RecordedCurrent = 9
            If PTDBug And chn = 7 And XData(0, chn, PT.TimerPointNum(chn)) > 47 Then RecordedCurrent = 0

            Loc = "G"
            ReDimSSPArrays()


            Loc = "H"
            ' A slot holding -9999 or -9998 has no time yet, so the first reading after it
            ' supplies this point's time. This only happens when UseSSPMon is 1.
            If (PT.UseSSPMon(PT.Block(chn)) = 1) And (PT.SSPs(chn, 0, PT.SSPPntNumber(chn)) = -9999 Or PT.SSPs(chn, 0, PT.SSPPntNumber(chn)) = -9998) Then
                PT.SSPs(chn, 0, PT.SSPPntNumber(chn)) = XData(0, chn, PT.TimerPointNum(chn))
            End If

            Loc = "I"

            'Don't start sampling until at least two t=0 points have been collected...
            If PT.TimerPointNum(chn) > 1 Then
                ' The time is read again until it differs from the previous point, so no two
                ' consecutive points share a time. Application.DoEvents lets the form handle
                ' events during the wait, and the loop has no timeout.
                Do While XData(0, chn, PT.TimerPointNum(chn) - 1) = XData(0, chn, PT.TimerPointNum(chn))
                    '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++ NOTE, There is a possible wait state here.
                    Application.DoEvents()
                    'By  taking this small pause, we are making sure that even though the computer may be
                    'recording two points very quickly...at t=0...we are making sure they have SSPMeas
                    ' given time values at least 25 nS apart.
                    PauseTimer(0.1)
                    XData(0, chn, PT.TimerPointNum(chn)) = CurrentTestTimeInMins(chn)
                Loop
            End If

            Loc = "J"
            PT.TestLastTime(chn) = MinutesSinceStart()
            YData(0, chn, PT.TimerPointNum(chn)) = RecordedCurrent

            ' Used to T4 to find the max current reading in its period. 
            ' TimerPointNum(chn) gives the number of last time point. It gives the number of last
            ' current reading

            Loc = "K"
            If PT.UseCurrMon(PT.Block(chn)) = True And PT.ChStatus(chn) = PTStatus.InProgress Then
                'gets the lower and upper current limit values
                If Not PT.CheckMinMaxCurrentReading(PT.Block(chn)) = 1 Then
                    ' With max/min checking on, the low limit becomes MinMaxAmpsLimit. The window
                    ' scan below compares that limit against the peak reading rather than a single
                    ' reading.
                    MinCurrent = PT.LowCurrentLimit(chn)
                Else
                    MinCurrent = PT.MinMaxAmpsLimit(PT.Block(chn))
                End If
                MaxCurrent = PT.HighCurrentLimit(chn)
                'The default percentage that PT.HighCurrentLimit at is set to 10% above PT.CurrentHighSetpoint
                If MaxCurrent = 0 Then MaxCurrent = 100000

                Loc = "L"
                ' The first reading over MaxCurrent only starts a fresh recording and returns
                ' CheckAgain. The channel fails short only if the next call, with CheckingAgain
                ' still set, is over the limit too.
                If RecordedCurrent > MaxCurrent Then

                    Loc = "M"
                    ' CheckingAgain is one flag shared by all channels, and RecheckChannel records
                    ' which channel set it.
                    If CheckingAgain Then
                        Loc = "N"
                        CheckingAgain = False
                        PT.ChStatus(chn) = PTStatus.Fail_short
                        Call PlayWaves(chn, "J")
                        ReMeas = False
                        Exit Function
                    Else    'CheckingAgain = false, Checking MaxCurrent = true
                        Loc = "O"
                        CheckingAgain = True
                        RecheckChannel = chn
                        StartRec(chn, True, PT.RecSamples(PT.Block(chn)), False)
                        CalcI = CalcStatus.CheckAgain
                        Exit Function
                    End If
                ElseIf RecordedCurrent < MinCurrent Then
                    If PT.CheckMinMaxCurrentReading(PT.Block(chn)) = 1 Then
                        Loc = "Q"
                        ' Low readings are tolerated until MinAmpsPeriod minutes of test time have
                        ' passed. Until then the function returns without failing or rechecking.
                        If ((XData(0, chn, PT.TimerPointNum(chn)) < PT.MinAmpsPeriod(PT.Block(chn))) Or _
                            (XData(0, chn, PT.TimerPointNum(chn)) < Buff(chn))) Then
                            Debug.Print(chn.ToString & " not time yet")
                            Loc = "R"
                            Exit Function
                        End If

                        ' This scans back from the previous point over all points within
                        ' MinAmpsPeriod of its time, stopping at point 2. For example, a
                        ' MinAmpsPeriod of 10 and a LastTime of 50 scan the points timed after 40.
                        ' Any reading above MinMaxAmpsLimit in that window passes the channel and
                        ' stores the point in LastPtExceedingMinMaxLimit.
                        If PT.TimerPointNum(chn) > 2 Then
                            Loc = "S"
                            Dim MaxReading As Single = -1
                            Dim keepchecking As Boolean = True
                            Dim MaxReadinginpast As Boolean = False

                            LastTime = XData(0, chn, PT.TimerPointNum(chn) - 1)
                            Debug.Print(chn.ToString & " Last Time =" & LastTime.ToString)
                            For nn As Short = PT.TimerPointNum(chn) - 1 To 2 Step -1
                                Loc = "T"
                                If LastTime - XData(0, chn, nn) < PT.MinAmpsPeriod(PT.Block(chn)) Then
                                    Loc = "U"
                                    If YData(0, chn, nn) > MaxReading Then
                                        MaxReading = YData(0, chn, nn)
                                    End If
                                    If MaxReading > PT.MinMaxAmpsLimit(PT.Block(chn)) Then
                                        Loc = "V"
                                        LastPtExceedingMinMaxLimit(chn) = nn
                                        Debug.Print(chn.ToString & " nn,YData,maxreading, exit function=" & nn.ToString & " " & YData(0, chn, nn).ToString & " " & MaxReading.ToString)
                                        Exit Function
                                    End If
                                    Loc = "W"
                                    Debug.Print(chn.ToString & " nn,YData,maxreading=" & nn.ToString & " " & YData(0, chn, nn).ToString & " " & MaxReading.ToString)
                                Else
                                    Loc = "X"
                                    Debug.Print(chn.ToString & " past window nn,xdata=" & nn.ToString & " " & XData(0, chn, nn).ToString)
                                    Exit For
                                End If
                            Next nn
                            Loc = "Y"
                            Debug.Print(chn.ToString & " Out MaxReading =" & MaxReading.ToString)

                            ' Only a window maximum below the limit starts a recheck or fails the
                            ' channel open. When TimerPointNum is 2 or less, a low reading gets no
                            ' action at all.
                            If MaxReading < PT.MinMaxAmpsLimit(PT.Block(chn)) Then
                                If CheckingAgain Then
                                    Loc = "Z"
                                    CheckingAgain = False
                                    PT.ChStatus(chn) = PTStatus.Fail_open
                                    ReMeas = False
                                    Debug.Print(chn.ToString & " Fail Open < Maxmin")
                                    Call PlayWaves(chn, "K")
                                    Loc = "AA"
                                    Exit Function
                                Else
                                    Loc = "AB"
                                    CheckingAgain = True
                                    RecheckChannel = chn
                                    Call StartRec(chn, True, PT.RecSamples(PT.Block(chn)), False)
                                    Loc = "AC"
                                    CalcI = CalcStatus.CheckAgain
                                    ' The point index advances before the recheck, and the next
                                    ' call steps it back one because CheckingAgain is set.
                                    PT.TimerPointNum(chn) += 1
                                    Debug.Print(chn.ToString & " Fail Open Check Again")
                                    Loc = "AD"
                                    Exit Function
                                End If
                            End If
                        End If


                    Else
                        Loc = "AE"
                        Debug.Print(chn.ToString & " Not Max/min")
                        If CheckingAgain Then
                            Loc = "AF"
                            CheckingAgain = False
                            PT.ChStatus(chn) = PTStatus.Fail_open
                            Call PlayWaves(chn, "L")
                            Loc = "AG"
                            ReMeas = False
                            Exit Function
                        Else
                            CheckingAgain = True
                            RecheckChannel = chn
                            Loc = "AH"
                            Call StartRec(chn, True, PT.RecSamples(PT.Block(chn)), False)
                            CalcI = CalcStatus.CheckAgain
                            Loc = "AI"
                            Exit Function
                        End If
                    End If
                Else
                    ' If the measured current is within range, you don't need to reset the flag checking again which is set if max min checking is required
                    Loc = "AJ"
                    ' For an in-range reading with auto adjust on for the block, the current
                    ' limits are reset once the point time passes NextCurrentLimitAdustTime.
                    If PT.AutoAdjCurrMon(PT.Block(chn)) = True And XData(0, chn, PT.TimerPointNum(chn)) > PT.NextCurrentLimitAdustTime(chn) Then
                        ResetHighCurrentLimits(chn)
                    End If
                    Loc = "AK"
                    ' An in-range reading ends any pending recheck.
                    CheckingAgain = False
                    ReMeas = False
                End If
            End If

        Catch
            'We could be in the loop of calculating currents in a buffer, when the function is
            ' Stop-ed by the user...in this case, don't set up a bunch of errors.
            If PT.TestStatus = 1 Then
                Exit Function
            Else
                LogError("Error CalcI Loc = " & Loc & " Error = " & ErrorToString(), True, chn + 1, PT.Block(chn))
            End If
        End Try

    End Function

    ''' <summary>
    ''' SetNextSSPMeasTime Given the present PT.SSPPntNumber for form pt ch, determine the chn_
    ''' nextssp chn_ meas chn_ time chn_ that the ssp chn_ for the buffer meas should be initiated
    ''' (when the spacing is increased via the formula Laststep = Laststep*SSPSpacingMult, as the
    ''' SSPSpacingMult >1)
    ''' <para>
    ''' At the point of calculation, the SSPPntNumber(chn) corresponds to the next number that to be allocated
    ''' </para>
    ''' </summary>
    ''' <remarks>When entered, -1 is added to PT.SSPPntNumber(chn), whcu corresponds to the last saved SSP
    ''' When the SSPSpacingMult>1... Laststep = Laststep*SSPSpacingMult can be used to find the time
    ''' of the next ssp. i.e. Laststep must initialized as the SSPInitialRate or the last ssp.Then
    ''' Laststep = Laststep*SSPSpacingMult  is applied so that the durations increase from the last
    ''' ssp.
    ''' <para>revision date:10/10/2008 8:14 AM</para>
    ''' </remarks>
    Sub SetNextSSPMeasTime(ByVal chn As Short)

        ' Nothing is scheduled unless TestStatus is 0, so NextSSPMeasTime otherwise keeps its old
        ' value.
        Dim tt As Single
        'Find LastStep. This is the last or present duration between measurements in minutes.
        If PT.SSPPntNumber(chn) < 1 Then LastStep(chn) = PT.SSPInitialRate(PT.Block(chn))
        ' A step of 0 or less is rebuilt. Before any SSP it comes from SSPInitialRate; otherwise
        ' it is the gap between the last two SSP times, so 40 and 30 give 10.
        If LastStep(chn) <= 0 Then
            If PT.SSPPntNumber(chn) < 1 Then
                LastStep(chn) = PT.SSPInitialRate(PT.Block(chn))  'Initialize
            Else
                'NOTE: PT.SSPPntNumber(chn) has already been incremented,
                'so the current value is one more than the last.  This keeps
                'the time between SSPMeasurements CONSTANT if SSPSpacingMult = 1.0
                LastStep(chn) = PT.SSPs(chn, 0, PT.SSPPntNumber(chn)) - PT.SSPs(chn, 0, PT.SSPPntNumber(chn) - 1)
            End If
        End If

        'Determine the next time an SSPMeasurement is to be taken.
        If PT2.SSPFinalRate(PT.Block(chn)) > 0 And PT.TestStatus = 0 Then
            'Used to create a more continuous test flow
            'Due to higher temperature, the lower temp SSP spacing is used until it reach the higher temp SSP spacing.
            If CurrentTestTimeInMins(chn) > PT2.SSPInitialRateUntil(PT.Block(chn)) Then
                'Special spacing fo IPX4 test
                PT.NextSSPMeasTime(chn) = CurrentTestTimeInMins(chn) + PT2.SSPFinalRate(PT.Block(chn))
            Else
                'Time of first SSP is no change here
                If PT2.SSPSpacingMult(PT.Block(chn)) > 1 Then
                    'Try the current spacing
                    tt = LastStep(chn) * PT2.SSPSpacingMult(PT.Block(chn))
                    ' A step above SSPInitialRateUntil is replaced by SSPFinalRate for this
                    ' measurement only, and LastStep still grows by the multiplier below. For
                    ' example, a LastStep of 10 with a multiplier of 2 gives a next time 20
                    ' minutes out and a LastStep of 20.
                    If tt > PT2.SSPInitialRateUntil(PT.Block(chn)) Then
                        'Decrease the next SSP Spacing to a maxin of conditioning temp i.e. 35 degrees C so 
                        'the spacing does not increase from the conditiong temp in the remaining stages of that 35 degree c block.
                        tt = PT2.SSPFinalRate(PT.Block(chn))
                    End If
                    LastStep(chn) = LastStep(chn) * PT2.SSPSpacingMult(PT.Block(chn))
                    PT.NextSSPMeasTime(chn) = CurrentTestTimeInMins(chn) + tt
                Else
                    PT.NextSSPMeasTime(chn) = CurrentTestTimeInMins(chn) + PT.SSPInitialRate(PT.Block(chn))
                End If
            End If
        ElseIf PT.TestStatus = 0 Then
            PT.NextSSPMeasTime(chn) = CurrentTestTimeInMins(chn) + PT.SSPInitialRate(PT.Block(chn))
        End If

    End Sub

    ''' <summary>
    ''' Returns true if chn is the lowest channel that belongs to its block
    ''' </summary>
    Public Function FirstChannelInBlock(ByVal chn As Short) As Boolean
        Dim n As Short

        ' The scan stops at chn itself at the latest, so n equals chn only when no lower channel
        ' shares its block.
        For n = 0 To maxchannels - 1
            If PT.Block(n) = PT.Block(chn) Then Exit For
        Next n

        If n = chn Then FirstChannelInBlock = True
    End Function

    Private Function CMult(ByVal c1 As Complex, ByVal c2 As Complex) As Complex
        Dim result As Complex
        result.R = c1.R * c2.R - c1.i * c2.i
        result.i = c1.i * c2.R + c1.R * c2.i
        Return result
    End Function

    ''' <summary>
    ''' This is the same product as above, with the first operand read from an Exocortex.DSP.Complex
    ''' through Re and Im.
    ''' </summary>
    Private Function CMult(ByVal c1 As Exocortex.DSP.Complex, ByVal c2 As Complex) As Complex
        Dim result As Complex
        result.R = c1.Re * c2.R - c1.Im * c2.i
        result.i = c1.Im * c2.R + c1.Re * c2.i
        Return result
    End Function

    Private Function CMult(ByVal factor As Single, ByVal c2 As Complex) As Complex
        Dim result As Complex
        result.R = factor * c2.R
        result.i = factor * c2.i
        Return result
    End Function

    Private Function CMult(ByVal c1 As Complex, ByVal factor As Single) As Complex
        Dim result As Complex
        result.R = c1.R * factor
        result.i = c1.i * factor
        Return result
    End Function

    Public Function CMag(ByVal c1 As Complex) As Single
        Return Math.Pow(c1.R * c1.R + c1.i * c1.i, 0.5)
    End Function

    Public Function CAdd(ByVal c1 As Complex, ByVal c2 As Complex) As Complex
        Dim result As Complex
        result.R = c1.R + c2.R
        result.i = c1.i + c2.i
        Return result
    End Function

    Public Function CAdd(ByVal value As Single, ByVal c2 As Complex) As Complex
        Dim result As Complex
        result.R = value + c2.R
        result.i = c2.i
        Return result
    End Function

    Public Function CAdd(ByVal c1 As Complex, ByVal value As Single) As Complex
        Dim result As Complex
        result.R = c1.R + value
        result.i = c1.i
        Return result
    End Function

    ''' <summary>
    ''' This computes the parallel combination c1 * c2 / (c1 + c2), so 2 in parallel with 2 gives 1.
    ''' A zero sum reaches CDiv with a zero denominator.
    ''' </summary>
    Public Function CPar(ByVal c1 As Complex, ByVal c2 As Complex) As Complex
        Dim result, total, product As Complex
        product.R = c1.R * c2.R - c1.i * c2.i
        product.i = c1.i * c2.R + c1.R * c2.i
        total.R = c1.R + c2.R
        total.i = c1.i + c2.i
        result.R = CDiv(product, total).R
        result.i = CDiv(product, total).i
        Return result
    End Function

    Public Function CPar(ByVal value As Single, ByVal c2 As Complex) As Complex
        Dim result, total, product As Complex
        product.R = value * c2.R
        product.i = value * c2.i
        total.R = value + c2.R
        total.i = c2.i
        result.R = CDiv(product, total).R
        result.i = CDiv(product, total).i
        Return result
    End Function

    Public Function CPar(ByVal c1 As Complex, ByVal value As Single) As Complex
        Dim result, total, product As Complex
        product.R = c1.R * value
        product.i = c1.i * value
        total.R = c1.R + value
        total.i = c1.i
        result.R = CDiv(product, total).R
        result.i = CDiv(product, total).i
        Return result
    End Function

    Public Function CDiv(ByVal c1 As Complex, ByVal c2 As Complex) As Complex
        ' A zero divisor makes denom zero, and Single division then yields Infinity or NaN rather
        ' than an exception.
        Dim denom As Single = Math.Pow(c2.R, 2) + Math.Pow(c2.i, 2)
        Dim result As Complex
        result.R = (c1.R * c2.R + c1.i * c2.i) / denom
        result.i = (c1.i * c2.R - c1.R * c2.i) / denom
        Return result
    End Function

    Public Function CDiv(ByVal value As Single, ByVal c2 As Complex) As Complex
        Dim denom As Single = Math.Pow(c2.R, 2) + Math.Pow(c2.i, 2)
        Dim result As Complex
        result.R = value * c2.R / denom
        result.i = -value * c2.i / denom
        Return result
    End Function

    ''' <summary>
    ''' A divisor of 0 likewise yields Infinity or NaN rather than an exception.
    ''' </summary>
    Public Function CDiv(ByVal c1 As Complex, ByVal divisor As Single) As Complex
        c1.i = c1.i / divisor
        c1.R = c1.R / divisor
        Return c1
    End Function

End Class
