' Calibrates the temperature and humidity sensors, one button per channel, and stores each
' sensor's setup in a binary file. A button click checks the USB connection and takes the channel
' index from the button's Tag. It then prompts the user, averages 31 sensor readings, and writes
' the result into the PT.SensorType, SensorCalVal and SensorCalVal2 arrays. After that it saves
' the setup and refreshes the enabled channels. On load, the form reads the same file back and
' sets the unit radio buttons and the period box from it. SaveSensorSetup and ReadSensorSetup
' share file number 11 and must keep the same field order and types.
Partial Public Class frmTHSensors
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' One handler serves all 24 buttons. The channel is found by comparing the clicked button's
    ''' Tag with each index from 0 to maxchannels - 1. A Tag with no matching index skips
    ''' calibration, but the setup is still saved.
    ''' </summary>
    Private Sub btnTHSensorCal(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click, Button7.Click, Button6.Click, Button5.Click, Button4.Click, Button3.Click, Button2.Click, Button1.Click, Button9.Click, _
        Button10.Click, Button11.Click, Button12.Click, Button13.Click, Button14.Click, Button15.Click, Button16.Click, Button17.Click, _
        Button18.Click, Button19.Click, Button20.Click, Button21.Click, Button22.Click, Button23.Click, Button24.Click

        Dim Temp As Single
        Dim Response As Short
        Dim tempstring As String
        Dim brd As String
        Dim b As New Button

        OpenAllRelays()
        ' If this check fails, the handler exits before any prompt and nothing is saved.
        If USBConnectionsOK(brd) = False Then
            MsgBox("Trouble with connection to LifeTest Unit # " & brd & ". Check setup and try again.")
            Exit Sub
        End If

        ' BtnProps falls back to Button1, so an unknown sender calibrates Button1's channel.
        b = BtnProps(sender)
        For c As Int16 = 0 To maxchannels - 1
            If (b.Tag = c.ToString) Then
                Dim HorT As String = "T"
                ' Only positions 6 and 7 within each group of eight may take a humidity sensor.
                ' For example, c = 14 gives 14 Mod 8 = 6. Any answer other than H or T, including
                ' an empty one from Cancel, exits without saving.
                If (c Mod 8) = 6 Or (c Mod 8) = 7 Then
                    HorT = InputBox("Enter (H) for Humidity Sensor or (T) for Temperature Sensor").ToUpper()
                    If (HorT <> "H") And (HorT <> "T") Then Exit Sub
                End If

                If (HorT = "H") Then 'Dealing with a Humidity sensor
                    ' The type is set before the prompts, so a later Cancel leaves it changed in
                    ' memory but not saved.
                    PT.SensorType(c) = 1
Get_Ofset:
                    Dim SensorOfset As String = InputBox("Enter the Zero Offset Voltage (in mV) from the calibration print out for Humidity sensor type HIH-4000-004")
                    ' Val returns 0 for text that is not a number, so such text always fails this
                    ' test. The offset is accepted only above 700 and up to 1000, and the prompt
                    ' repeats until it is valid or Cancel is pressed.
                    If (Val(SensorOfset) > 1000 Or Val(SensorOfset) <= 700) Then
                        Response = MsgBox("Invalid Zero Offset.  Value must be between 700 and 900 mV", MsgBoxStyle.RetryCancel, "Invalid Value")
                        If Response = MsgBoxResult.Cancel Then Exit Sub
                        GoTo Get_Ofset
                    End If

Get_Slope:
                    Dim SensorSlope As String = InputBox("Enter the Slope (in mV/%RH) from the calibration print out for Humidity sensor type HIH-4000-004")
                    ' The slope is accepted only above 20 and up to 40.
                    If (Val(SensorSlope) > 40 Or Val(SensorSlope) <= 20) Then
                        Response = MsgBox("Invalid Slope.  Value must be between 20 and 40 mV/%RH", MsgBoxStyle.RetryCancel, "Invalid Value")
                        If Response = MsgBoxResult.Cancel Then Exit Sub
                        GoTo Get_Slope
                    End If
Get_RelHum:
                    Dim ReadingRH As String = InputBox("Enter the Relative Humidity in %RH")
                    ' The humidity is accepted only above 20 and up to 80.
                    If (Val(ReadingRH) > 80 Or Val(ReadingRH) <= 20) Then
                        Response = MsgBox("Invalid entry.  Must be between 20 and 80 %RH", MsgBoxStyle.RetryCancel, "Invalid Value")
                        If Response = MsgBoxResult.Cancel Then Exit Sub
                        GoTo Get_RelHum
                    End If

                    PT.SensorCalVal(c) = Val(SensorOfset)
                    Dim PrevCalVal2 As Single = PT.SensorCalVal2(c)
                    PT.SensorCalVal2(c) = Val(SensorSlope)
                    Dim currentVal As Single = 0.0
                    Dim j1 As Short = 0
                    ' The loop runs while j1 <= 30, so it takes 31 readings about 0.1 s apart. j1
                    ' ends at 31, which is the divisor for the average below.
                    Do
                        currentVal += ReadSensorVal(c)
                        Debug.Print(currentVal.ToString)
                        PauseTimer(0.1)
                        Me.Text = "Calibrating Sensor.  Reading " & j1.ToString & " of 30"
                        j1 += 1
                    Loop While j1 <= 30

                    ' The factor is slope / RH times the average reading. For example, slope 30,
                    ' RH 50 and an average of 10 give 0.6 * 10 = 6, which is above 5.0 and is
                    ' stored. Offset and slope were already stored in the two factor values;
                    ' the offset stays whether or not this passes, and the slope is put back if it fails.
                    If ((PT.SensorCalVal2(c) / CType(ReadingRH, Double)) * (currentVal / j1)) > 5.0 Then
                        PT.SensorCalVal2(c) = (PT.SensorCalVal2(c) / CType(ReadingRH, Double)) * (currentVal / j1)
                        MsgBox("Calibration of sensor #" & (c + 1).ToString & " was successful.  Check the box and enter a name for the sensor to use it during testing.")
                        ' The monitor form is refreshed only when its window handle already
                        ' exists.
                        If frmTHSensorMon.IsHandleCreated Then
                            frmTHSensorMon.UpdateToolStripMenuItem.PerformClick()
                        End If
                    Else
                        PT.SensorCalVal2(c) = PrevCalVal2
                        MsgBox("Calibration not successful.  Check the setup and try again.")
                    End If
                Else
                    PT.SensorType(c) = 0
                    MsgBox("Plug the sensor into jack " & (c + 1).ToString & " and allow at it to acclimate to the surround for at least 15 minutes.")
Get_TempCal:
                    tempstring = InputBox("Enter the temperature in degrees Celsius of the sensor surroundings and click OK after the sensor is fully acclimated.", "Temperature Calibration")
                    ' BrdNo is the power of two for the channel's position in its group of eight.
                    ' For example, c = 10 gives 2 ^ 2 = 4.
                    Dim BrdNo As Int16 = 2 ^ (c Mod 8)
                    PauseTimer(0.02)
                    ' Any value at or below 0 °C is rejected, and so is text that is not a number,
                    ' because Val gives 0.
                    If Val(tempstring) <= 0 Then
                        Response = MsgBox("Invalid input ", MsgBoxStyle.RetryCancel, "Invalid Value")
                        If Response = MsgBoxResult.Cancel Then Exit Sub
                        GoTo Get_TempCal
                    End If
                    Dim PrevCalVal As Single = PT.SensorCalVal(c)
                    PT.SensorCalVal(c) = 0.0 'Need to set cal val to zero so conversion is correct.
                    Dim ReadV(30) As Single
                    ' Converts Celsius to Kelvin by adding 273. For example, 25 gives 298.
                    Dim KTemp As Object = Val(tempstring) + 273
                    Dim SensorValue As Single
                    Dim i As Short = 0
                    Do
                        ' Each entry is the Kelvin temperature divided by the raw reading. ReadV
                        ' holds indexes 0 to 30, which matches the 31 passes of the loop.
                        ReadV(i) = KTemp / ReadInputForCal(c, BoardID(BID(c)))
                        SensorValue += ReadV(i)
                        PauseTimer(0.1)
                        Debug.Print(ReadV(i).ToString)
                        Me.Text = "Calibrating Sensor.  Reading " & i.ToString & " of 30"
                        i += 1
                    Loop While i <= 30
                    ' i is 31 here, so this is the mean of all 31 ratios.
                    SensorValue = SensorValue / i 'Value is in Kelvin/fullscale
                    i = 0.0
                    Dim variance As Single = 0.0
                    ' Sums the squared deviations of the same 31 entries from the mean. The square
                    ' root below turns this into a population standard deviation.
                    Do
                        variance += (SensorValue - ReadV(i)) ^ 2.0
                        i += 1
                    Loop While i <= 30
                    variance = (variance / i) ^ 0.5
                    ' The calibration is rejected if the deviation exceeds 1% of the mean. For
                    ' example, a mean of 0.3 with a deviation of 0.004 gives 0.013, which fails.
                    ' The previous factor is then restored.
                    If variance / SensorValue > 0.01 Then
                        PT.SensorCalVal(c) = PrevCalVal
                        MsgBox("One or more bad readings. Check setup and try again.")
                    ElseIf (SensorValue < 0.2) Or (SensorValue > 0.5) Then
                        PT.SensorCalVal(c) = PrevCalVal
                        MsgBox("Calibration Problem.  Calibration unsuccessful. Check Setup and try again.  You may have to exit and restart the program.  It is possible that communication to the USB has been lost. Do not plug/unplug temperature/humidity sensors with the USB cables plugged in.")
                    Else
                        PT.SensorCalVal(c) = SensorValue
                        ' Converts a fresh reading back to Celsius with the new factor. For
                        ' example, 993 * 0.3 - 273 = 24.9.
                        Temp = ReadInputForCal(c, BoardID(BID(c))) * PT.SensorCalVal(c) - 273
                        MsgBox("Calibration of sensor #" & (c + 1).ToString & " was successful.  Check the box and enter a name for the sensor to use it during testing.")
                        If frmTHSensorMon.IsHandleCreated Then
                            frmTHSensorMon.UpdateToolStripMenuItem.PerformClick()
                        End If
                    End If
                End If
            End If
        Next
        Me.Text = "Sensor Calibration."
        ' This also runs after a failed check, so the new SensorType is saved. For temperature,
        ' the earlier factor is restored before saving. A Cancel exits earlier and saves nothing.
        SaveSensorSetup()
        Call EnableCalibratedChannels()
    End Sub

    ''' <summary>
    ''' Writes the unit flag first. For each channel it then writes the ID, the type, both factors
    ''' and the active flag, and it writes the monitor period last. The unit flag is taken from
    ''' RadioButton1 at save time, so saving also updates the shared TempUnitsInFarenheight.
    ''' </summary>
    Sub SaveSensorSetup()
        Dim chan As Int16
        ' The fixed length pads or cuts each ID to 16 characters, so every channel record has the
        ' same size when it is read back.
        Dim SensorString As New Compatibility.VB6.FixedLengthString(16)

        Try
            FileOpen(11, DataStoreRoot & "\PTSetup\SensorSetup.bin", OpenMode.Binary)

            If RadioButton1.Checked Then
                TempUnitsInFarenheight = True
            Else
                TempUnitsInFarenheight = False
            End If
            FilePut(11, TempUnitsInFarenheight)

            For chan = 0 To maxchannels - 1
                SensorString.Value = PT.THSensorID(chan)
                FilePut(11, SensorString.Value, -1, False)
                FilePut(11, PT.SensorType(chan))
                FilePut(11, PT.SensorCalVal(chan))
                FilePut(11, PT.SensorCalVal2(chan))
                FilePut(11, PT.SensorActive(chan))
            Next chan

            ' The period is taken from the combo box at this point, so it is saved together with
            ' the sensor values.
            PT.TempPeriod = cmbTempMonPeriod.Text
            FilePut(11, PT.TempPeriod)

            FileClose(11)

        Catch ex As Exception
            FileClose(11)
            MsgBox("Sensor setup could not be saved. " & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' If the file is missing, the current in-memory values are kept. Any read error is caught
    ''' silently after the file is closed, so a short or mismatched file can leave the values only
    ''' partly loaded.
    ''' </summary>
    Sub ReadSensorSetup()
        Dim chan As Int16
        Dim SensorString As New Compatibility.VB6.FixedLengthString(16)
        Try
            If My.Computer.FileSystem.FileExists(DataStoreRoot & "\PTSetup\SensorSetup.bin") = False Then
                Exit Sub
            End If

            FileOpen(11, DataStoreRoot & "\PTSetup\SensorSetup.bin", OpenMode.Binary)

            FileGet(11, TempUnitsInFarenheight)

            For chan = 0 To maxchannels - 1
                FileGet(11, SensorString.Value, -1, False)
                ' Trim removes the padding added by the fixed-length write.
                PT.THSensorID(chan) = SensorString.Value.Trim
                FileGet(11, PT.SensorType(chan))
                FileGet(11, PT.SensorCalVal(chan))
                FileGet(11, PT.SensorCalVal2(chan))
                FileGet(11, PT.SensorActive(chan))
            Next chan

            FileGet(11, PT.TempPeriod)

            FileClose(11)
        Catch
            FileClose(11)
        End Try
    End Sub

    ''' <summary>
    ''' Matches the sender against each of the 24 buttons by reference. Anything unmatched falls
    ''' through to Button1.
    ''' </summary>
    Private Function BtnProps(ByVal Sender As Object) As Button

        If Sender.Equals(Button1) Then Return Button1
        If Sender.Equals(Button2) Then Return Button2
        If Sender.Equals(Button3) Then Return Button3
        If Sender.Equals(Button4) Then Return Button4
        If Sender.Equals(Button5) Then Return Button5
        If Sender.Equals(Button6) Then Return Button6
        If Sender.Equals(Button7) Then Return Button7
        If Sender.Equals(Button8) Then Return Button8
        If Sender.Equals(Button9) Then Return Button9
        If Sender.Equals(Button10) Then Return Button10
        If Sender.Equals(Button11) Then Return Button11
        If Sender.Equals(Button12) Then Return Button12
        If Sender.Equals(Button13) Then Return Button13
        If Sender.Equals(Button14) Then Return Button14
        If Sender.Equals(Button15) Then Return Button15
        If Sender.Equals(Button16) Then Return Button16
        If Sender.Equals(Button17) Then Return Button17
        If Sender.Equals(Button18) Then Return Button18
        If Sender.Equals(Button19) Then Return Button19
        If Sender.Equals(Button20) Then Return Button20
        If Sender.Equals(Button21) Then Return Button21
        If Sender.Equals(Button22) Then Return Button22
        If Sender.Equals(Button23) Then Return Button23
        If Sender.Equals(Button24) Then Return Button24

        Return Button1
    End Function

    Private Sub frmTHSensors_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

    End Sub

    ''' <summary>
    ''' The setup is read first so that the radio buttons and the period box show the stored values.
    ''' </summary>
    Private Sub frmTHSensors_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ReadSensorSetup()

        ' These group boxes are only ever enabled here, when maxchannels reaches 16 or 24. They
        ' are never disabled.
        If maxchannels >= 16 Then
            GroupBox9.Enabled = True
        End If
        If maxchannels >= 24 Then
            GroupBox18.Enabled = True
        End If
        If TempUnitsInFarenheight = True Then
            RadioButton1.Checked = True
            RadioButton2.Checked = False
        Else
            RadioButton1.Checked = False
            RadioButton2.Checked = True
        End If

        ' The stored period is shown trimmed of padding.
        cmbTempMonPeriod.Text = PT.TempPeriod.ToString.Trim

        ' Runs on load and at the end of every calibration click, so the enabled channels follow
        ' the current PT values.
        Call EnableCalibratedChannels()

    End Sub

End Class
