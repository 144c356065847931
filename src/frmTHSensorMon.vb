''' <summary>
''' Shows one grid row per active sensor channel, pairing its sensor ID with the latest reading, and
''' places itself below the meter form while moving the main form to its right. Load builds the rows
''' once, then UpdateSensorVals rewrites the reading cells by walking the channels in the same
''' order. Row indexes therefore match only while the set of active channels stays unchanged.
''' Readings come from the shared SensorValues array through SensorVal and TempUnits, and both
''' follow the global units flag that the units menu item toggles.
''' </summary>
Public Class frmTHSensorMon

    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()
        PTMainForm.BringToFront()
    End Sub

    Private Sub frmTHSensorMon_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        PTMainForm.BringToFront()
    End Sub

    Private Sub frmTHSensors_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        grdTHValues.Columns.Add("Sensor", "Sensor")
        grdTHValues.Columns.Add("Reading", "Reading")

        ' Starts at -1 and is incremented before use, so the first active channel lands on row 0.
        ' For example, if only channels 0 and 3 are active, they fill rows 0 and 1.
        Dim SensorCount As Int16 = -1
        Dim SC As Int16

        grdTHValues.RowHeadersVisible = False

        For SC = 0 To maxchannels - 1
            If PT.SensorActive(SC) = True Then
                SensorCount += 1
                grdTHValues.Rows.Add()
                grdTHValues.Item(1, SensorCount).Value = SensorVal(SC)
                grdTHValues.Item(0, SensorCount).Value = PT.THSensorID(SC)
            End If
        Next SC

        ' Fits the grid to its rows so that the form height set below shrinks to match.
        grdTHValues.Height = grdTHValues.PreferredSize.Height

        If frmPTMeter.IsHandleCreated = True Then
            Me.Top = frmPTMeter.Top + frmPTMeter.Height
            Me.Width = 300
            Me.Left = frmPTMeter.Left
        Else
            Me.Left = 10
            Me.Top = 10
        End If
        Me.Height = Me.PreferredSize.Height

        PTMainForm.Left = Me.Left + Me.Width

        UpdateSensorVals()

    End Sub

    ''' <summary>
    ''' Flips once per active row rather than once per call, so the shading alternates row by row.
    ''' With an odd number of active rows, the first row's shade flips on each refresh.
    ''' </summary>
    Dim BlinkFlag As Int16

    Public Sub UpdateSensorVals()

        Dim SensorCount As Int16 = -1
        Dim SC As Int16
        For SC = 0 To maxchannels - 1
            If PT.SensorActive(SC) = True Then
                SensorCount += 1
                If PT.SensorType(SC) = 1 Then
                    'humidity sensors show "%RH"
                    grdTHValues.Item(1, SensorCount).Value = SensorVal(SC) & " %RH"
                Else

                    grdTHValues.Item(1, SensorCount).Value = SensorVal(SC) & " " & TempUnits()
                End If
                If BlinkFlag = 1 Then
                    grdTHValues.Item(1, SensorCount).Style.BackColor = Color.WhiteSmoke
                    grdTHValues.Item(0, SensorCount).Style.BackColor = Color.WhiteSmoke
                    BlinkFlag = 0
                Else
                    grdTHValues.Item(0, SensorCount).Style.BackColor = Color.LightGray
                    grdTHValues.Item(1, SensorCount).Style.BackColor = Color.LightGray

                    BlinkFlag = 1
                End If
            End If
        Next SC
        ' The guard ensures a row exists. The current cell's selection colors are then set to
        ' match its shading, so selection does not hide the blink.
        If SensorCount >= 0 Then
            grdTHValues.CurrentCell.Style.SelectionBackColor = grdTHValues.CurrentCell.Style.BackColor
            grdTHValues.CurrentCell.Style.SelectionForeColor = Color.Black
        End If
    End Sub

    Function TempUnits() As String

        If TempUnitsInFarenheight Then
            Return "Deg F"
        Else
            Return "Deg C"
        End If
    End Function


    Sub UpdateSensorReadings()

    End Sub

    ''' <summary>
    ''' Only type 0 is converted, and the stored value is treated as Celsius, so 25 becomes
    ''' 25*9/5+32 = 77.0. Other types are formatted to one decimal as stored.
    ''' </summary>
    Function SensorVal(ByVal SNumb As Int16) As String

        If PT.SensorType(SNumb) = 0 Then
            If TempUnitsInFarenheight = False Then
                Return Format(SensorValues(SNumb), "0.0")
            Else
                Return Format((SensorValues(SNumb) * 9 / 5) + 32, "0.0")
            End If
        Else
            Return Format(SensorValues(SNumb), "0.0")
        End If

    End Function

    Private Sub UpdateToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UpdateToolStripMenuItem.Click
        ' During a run the run loop reads the sensors on its next pass; otherwise they are read
        ' now.
        If PT.TestStatus = TestState.Running Then
            UpDateSensorsNow = True
        Else
            PTMainForm.ReadTHSensors()
        End If
    End Sub

    Private Sub TempUnitsCToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TempUnitsCToolStripMenuItem.Click
        ' The menu text doubles as the state. If the text contains "C", the handler switches to
        ' Fahrenheit and relabels the item, and the next click switches back.
        If TempUnitsCToolStripMenuItem.Text.Contains("C") Then
            TempUnitsInFarenheight = True
            TempUnitsCToolStripMenuItem.Text = "T Units (deg F)"
        Else
            TempUnitsInFarenheight = False
            TempUnitsCToolStripMenuItem.Text = "T Units (deg C)"
        End If
        UpdateSensorVals()
    End Sub

End Class
