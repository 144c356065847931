' Shows a live status grid for the test channels. Load builds a TableLayoutPanel with one header
' column plus one column per used channel of a saved block, in a fixed row order: channel, block,
' remaining time, voltage, power, current, upper limit, lower limit and status. RefreshStatus
' rewrites those cells in place by walking StatTable.Controls with a running index, so it relies
' on Load having added the controls in exactly that row and column order. The shared flag
' PTMeterFormOpen is set in Load and cleared on close, and RefreshStatus does nothing while it is
' False. Status cells are buttons held in the SB fields; clicking one sets InfoChannel and opens
' ResetForm.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Friend Class frmPTMeter
	Inherits System.Windows.Forms.Form
	

    ''' <summary>
    ''' Both arrays are declared with upper bound maxchannels, so each holds maxchannels + 1
    ''' entries, indexes 0 to maxchannels.
    ''' </summary>
    Public StatusBoxControlLeft(maxchannels) As Single, StatusBoxControlWidth(maxchannels) As Single
	Dim BtnArray(maxchannels) As Button
    ''' <summary>
    ''' One field per status button, declared WithEvents so the Handles clause of Button1_Click is
    ''' attached to whatever button Load assigns. Load fills SB1 to SB24 for channel indexes 0 to 23
    ''' only, so a channel index past 23 gets no field and no status button.
    ''' </summary>
    Private WithEvents SB1 As Button
	Private WithEvents SB2 As Button
	Private WithEvents SB3 As Button
	Private WithEvents SB4 As Button
    Private WithEvents SB5 As Button
    Private WithEvents SB6 As Button
    Private WithEvents SB7 As Button
    Private WithEvents SB8 As Button
    Private WithEvents SB9 As Button
    Private WithEvents SB10 As Button
    Private WithEvents SB11 As Button
    Private WithEvents SB12 As Button
    Private WithEvents SB13 As Button
    Private WithEvents SB14 As Button
    Private WithEvents SB15 As Button
    Private WithEvents SB16 As Button
    Private WithEvents SB17 As Button
    Private WithEvents SB18 As Button
    Private WithEvents SB19 As Button
    Private WithEvents SB20 As Button
    Private WithEvents SB21 As Button
    Private WithEvents SB22 As Button
    Private WithEvents SB23 As Button
    Private WithEvents SB24 As Button

	''' <summary>
	''' Holds the control count taken right after the power header is added, so that header sits at
	''' index PowerLabelCell - 1 in StatTable.Controls.
	''' </summary>
	Dim PowerLabelCell As Int16

	''' <summary>
	''' Clearing the flag makes later RefreshStatus calls return at once instead of writing into the
	''' controls of a closed form.
	''' </summary>
	Private Sub frmPTMeter_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        PTMeterFormOpen = False
        PTMainForm.BringToFront()

    End Sub

    ''' <summary>
    ''' Builds the whole grid once from the current PT state. Each row is a header label followed by
    ''' one cell per channel. A cell is added only when the channel's status is not NotUsed and its
    ''' block is saved, so the column count computed first must match that same test in every row
    ''' loop.
    ''' </summary>
    Private Sub frmPTMeter_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim chn As Int32
        Dim cl As Int16
        Dim myLabel, myLabel1 As Label
        ' With no blocks there is nothing to show, and the form closes before PTMeterFormOpen is
        ' ever set.
        If PT.TotBlocks = 0 Then
            MsgBox("No Blocks Found")
            Me.Close()
            Exit Sub
        End If

        myLabel1 = New Label

        myLabel = New Label
        Try
            ' Set at the start of the Try, so the flag stays True even if building the grid fails
            ' partway into the Catch.
            PTMeterFormOpen = True
            PT.MeterMaxLabel = 0
            PT.MeterMinLabel = -96
            ' Counts the channels that pass the column test, so cl becomes the number of value
            ' columns. Example: channels 1, 2 and 5 used with saved blocks give cl = 3 and
            ' ColumnCount 4.
            For chn = 1 To maxchannels
                If PT.ChStatus(chn - 1) <> PTStatus.NotUsed And BlockNotSaveYet(PT.Block(chn - 1)) = False Then
                    cl = cl + 1
                End If
            Next chn
            Dim u As Int16
            ' The menu text doubles as the power mode. If any saved block logs voltage, true power
            ' is chosen and the loop leaves through EndU. Otherwise each saved block writes
            ' Nominal Power. With no saved block the designer text is kept.
            For u = 0 To PT.TotBlocks - 1
                If BlockNotSaveYet(u) = False Then
                    If PT.LogVoltage(u) = True Then
                        ShowNomPowerToolStripMenuItem.Text = "True Power"
                        GoTo EndU
                    Else
                        ShowNomPowerToolStripMenuItem.Text = "Nominal Power"
                    End If
                End If
            Next u
EndU:
            ' With FixedSize the panel throws when a control is added beyond rows × columns, so
            ' the designer row count must fit the nine rows added below.
            StatTable.GrowStyle = TableLayoutPanelGrowStyle.FixedSize
            StatTable.ColumnCount = cl + 1
            StatTable.RowStyles(4).Height = 30
            StatTable.AutoSize = False
            ' Hidden while cells are added and sized, then shown again after the width and height
            ' are set.
            StatTable.Visible = False

            Dim lbl1 As New Label
            lbl1.Width = 1
            lbl1.AutoSize = True
            lbl1.Text = "X0.00X"
            ' Every value cell uses width 45 and every row header uses width 110. Under Option
            ' Strict Off the String literals convert to Single.
            Dim myWidth As Single = "45"
            lbl1.Text = "XXXXXXXXXXXXX"
            Dim startWidth As Single = "110"
            lbl1.AutoSize = False
            lbl1.Text = "Chn #"
            lbl1.Width = startWidth
            lbl1.TextAlign = ContentAlignment.MiddleRight
            lbl1.BorderStyle = BorderStyle.Fixed3D
            ' Control index 0 is this header. The grid then fills row by row, so with cl value
            ' columns the header of row k lands at index k × (cl + 1) and its cells follow it.
            StatTable.Controls.Add(lbl1)

            Dim curwidth As Single = startWidth
            For chn = 1 To maxchannels
                Dim lbl2 As New Label

                ' The number shown is the one-based loop value offset by BaseChannel, e.g. channel
                ' 3 with BaseChannel 8 shows 11.
                lbl2.Text = (chn + BaseChannel).ToString
                lbl2.TextAlign = ContentAlignment.MiddleCenter
                lbl2.BorderStyle = BorderStyle.Fixed3D
                lbl2.Width = myWidth
                If PT.ChStatus(chn - 1) <> PTStatus.NotUsed And BlockNotSaveYet(PT.Block(chn - 1)) = False Then
                    StatTable.Controls.Add(lbl2)
                End If
                curwidth = curwidth + myWidth * 1.18
            Next chn

            myLabel = New Label
            myLabel.Text = "Block #"
            myLabel.Width = startWidth
            myLabel.TextAlign = ContentAlignment.MiddleRight
            myLabel.BorderStyle = BorderStyle.Fixed3D
            StatTable.Controls.Add(myLabel)

            For chn = 1 To maxchannels

                Dim myS As New Label
                ' Block indexes below maxchannels are shown one-based; any larger value shows NA.
                If PT.Block(chn - 1) < maxchannels Then
                    myS.Text = (PT.Block(chn - 1) + 1).ToString
                Else
                    myS.Text = "NA"
                End If
                myS.TextAlign = ContentAlignment.MiddleCenter
                myS.BorderStyle = BorderStyle.Fixed3D
                myS.Width = myWidth
                If PT.ChStatus(chn - 1) <> PTStatus.NotUsed And BlockNotSaveYet(PT.Block(chn - 1)) = False Then
                    StatTable.Controls.Add(myS)
                End If
            Next chn

            Dim thn As New Label
            thn.Text = "Rem. Time [hrs.]"
            thn.Width = startWidth
            thn.TextAlign = ContentAlignment.MiddleRight
            thn.BorderStyle = BorderStyle.Fixed3D
            StatTable.Controls.Add(thn)

            For chn = 1 To maxchannels
                Dim tcrn As New Label, timLeft As Single

                ' Remaining minutes are the block's total test time less the elapsed time minus
                ' pauses, then divided by 60 for hours. Example: total 600, last 250, start 0 and
                ' pause 10 give 600 - 240 = 360, shown as 6.000. Finished and unused channels show
                ' 0. DutyOff channels take elapsed time from CurrentTestTimeInMins instead of the
                ' timer stamps.
                If PT.ChStatus(chn - 1) = PTStatus.Finished Or PT.ChStatus(chn - 1) = PTStatus.NotUsed Then
                    timLeft = 0
                ElseIf PT.ChStatus(chn - 1) = PTStatus.DutyOff Then
                    timLeft = (PT.TotTestTime(PT.Block(chn - 1)) - (CurrentTestTimeInMins(chn - 1) - PT.TotPauseTime(chn - 1)))
                Else

                    ' When both timestamps are zero, the pause total is reset, so the remaining
                    ' time equals the block's full total time.
                    If PT.TestLastTime(chn - 1) = 0 And PT.TestStartTime(chn - 1) = 0 Then PT.TotPauseTime(chn - 1) = 0
                    timLeft = (PT.TotTestTime(PT.Block(chn - 1)) - (PT.TestLastTime(chn - 1) - PT.TestStartTime(chn - 1) - PT.TotPauseTime(chn - 1)))
                End If

                tcrn.Text = Format((timLeft / 60), "0.000")
                tcrn.TextAlign = ContentAlignment.MiddleCenter
                tcrn.BorderStyle = BorderStyle.Fixed3D
                tcrn.Width = myWidth
                If PT.ChStatus(chn - 1) <> PTStatus.NotUsed And BlockNotSaveYet(PT.Block(chn - 1)) = False Then
                    StatTable.Controls.Add(tcrn)
                End If
            Next chn


            Dim vlabel As New Label
            vlabel.Text = "Voltage [v]"
            vlabel.Width = startWidth
            vlabel.TextAlign = ContentAlignment.MiddleRight
            vlabel.BorderStyle = BorderStyle.Fixed3D
            ' In CMonOnly mode the voltage row is kept as a hidden, zero-height row rather than
            ' dropped, so the control indexes RefreshStatus walks stay the same.
            If CMonOnly = True Then vlabel.Visible = False : vlabel.Height = 0
            StatTable.Controls.Add(vlabel)

            For chn = 1 To maxchannels

                Dim vvLbl As New Label, vv As Single

                ' Paused, waiting, duty-off, finished and unused channels show 0.00; every other
                ' status shows the set voltage PT.Voltage.
                If PT.ChStatus(chn - 1) = PTStatus.BlockPause Or PT.ChStatus(chn - 1) = PTStatus.NewBlockWaitingToStart Or _
                    PT.ChStatus(chn - 1) = PTStatus.PauseAll Or PT.ChStatus(chn - 1) = PTStatus.DutyOff Or _
                    PT.ChStatus(chn - 1) = PTStatus.Finished Or PT.ChStatus(chn - 1) = PTStatus.NotUsed Then
                    vv = 0
                Else
                    vv = PT.Voltage(chn - 1)
                End If
                vvLbl.Text = Format(vv, "0.00")
                vvLbl.TextAlign = ContentAlignment.MiddleCenter
                vvLbl.BorderStyle = BorderStyle.Fixed3D
                vvLbl.Width = myWidth
                If CMonOnly = True Then vvLbl.Visible = False : vvLbl.Height = 0
                If PT.ChStatus(chn - 1) <> PTStatus.NotUsed And BlockNotSaveYet(PT.Block(chn - 1)) = False Then
                    StatTable.Controls.Add(vvLbl)
                End If
            Next chn

            Dim plabel As New Label
            ' The header text follows the mode chosen from the menu text earlier in Load.
            If ShowNomPowerToolStripMenuItem.Text.Contains("True") Then
                plabel.Text = "True Power[W]"
            Else
                plabel.Text = "Nominal Power[W]"
            End If

            plabel.Width = startWidth
            plabel.TextAlign = ContentAlignment.MiddleRight
            plabel.BorderStyle = BorderStyle.Fixed3D
            If CMonOnly = True Then plabel.Visible = False : plabel.Height = 0
            StatTable.Controls.Add(plabel)
            ' Taken right after the header is added, so the header itself is at PowerLabelCell -
            ' 1, and RefreshStatus renames it when the mode changes.
            PowerLabelCell = StatTable.Controls.Count
            ' These cells start with the same values as the voltage row; RefreshStatus later
            ' writes the power figures into them.
            For chn = 1 To maxchannels

                Dim vvLbl As New Label, vv As Single

                If PT.ChStatus(chn - 1) = PTStatus.BlockPause Or PT.ChStatus(chn - 1) = PTStatus.NewBlockWaitingToStart Or _
                    PT.ChStatus(chn - 1) = PTStatus.PauseAll Or PT.ChStatus(chn - 1) = PTStatus.DutyOff Or _
                    PT.ChStatus(chn - 1) = PTStatus.Finished Or PT.ChStatus(chn - 1) = PTStatus.NotUsed Then
                    vv = 0
                Else
                    vv = PT.Voltage(chn - 1)
                End If
                vvLbl.Text = Format(vv, "0.00")
                vvLbl.TextAlign = ContentAlignment.MiddleCenter
                vvLbl.BorderStyle = BorderStyle.Fixed3D
                vvLbl.Width = myWidth
                If CMonOnly = True Then vvLbl.Visible = False : vvLbl.Height = 0
                If PT.ChStatus(chn - 1) <> PTStatus.NotUsed And BlockNotSaveYet(PT.Block(chn - 1)) = False Then
                    StatTable.Controls.Add(vvLbl)
                End If
            Next chn

            Dim Ilabel As New Label

            Ilabel.Text = "I[Amps]"
            Ilabel.Width = startWidth
            Ilabel.TextAlign = ContentAlignment.MiddleRight
            Ilabel.BorderStyle = BorderStyle.Fixed3D
            StatTable.Controls.Add(Ilabel)
            For chn = 1 To maxchannels
                Dim ilLbl As New Label
                ' Current comes from plane 0 of YData at the channel's current timer point. A
                ' stored -9999 marks a point with no reading and shows 0.00, as do channels that
                ' are not in progress or have a negative point number.
                If PT.ChStatus(chn - 1) = PTStatus.InProgress And PT.TimerPointNum(chn - 1) >= 0 Then
                    If YData(0, chn - 1, PT.TimerPointNum(chn - 1)) <> -9999 Then
                        ilLbl.Text = Format(YData(0, chn - 1, PT.TimerPointNum(chn - 1)), "0.00")
                    Else
                        ilLbl.Text = "0.00"
                    End If
                Else
                    ilLbl.Text = "0.00"
                End If
                ilLbl.TextAlign = ContentAlignment.MiddleCenter
                ilLbl.BorderStyle = BorderStyle.Fixed3D
                ilLbl.Width = myWidth
                If PT.ChStatus(chn - 1) <> PTStatus.NotUsed And BlockNotSaveYet(PT.Block(chn - 1)) = False Then
                    StatTable.Controls.Add(ilLbl)
                End If
            Next chn

            Dim uLimitLabel As New Label

            uLimitLabel.Text = "Upper Limit [Amps]"
            uLimitLabel.Width = startWidth
            uLimitLabel.TextAlign = ContentAlignment.MiddleRight
            uLimitLabel.BorderStyle = BorderStyle.Fixed3D
            StatTable.Controls.Add(uLimitLabel)
            For chn = 1 To maxchannels
                Dim u1 As New Label
                u1.Width = StatTable.Width / (maxchannels + 20)
                u1.Text = Format(PT.HighCurrentLimit(chn - 1), "0.00")
                u1.TextAlign = ContentAlignment.MiddleCenter
                u1.BorderStyle = BorderStyle.Fixed3D
                u1.Width = myWidth
                If PT.ChStatus(chn - 1) <> PTStatus.NotUsed And BlockNotSaveYet(PT.Block(chn - 1)) = False Then
                    StatTable.Controls.Add(u1)
                End If
            Next chn


            Dim LLimitLabel As New Label

            LLimitLabel.Text = "Lower Limit [Amps]"
            LLimitLabel.Width = startWidth
            LLimitLabel.TextAlign = ContentAlignment.MiddleRight
            LLimitLabel.BorderStyle = BorderStyle.Fixed3D
            StatTable.Controls.Add(LLimitLabel)
            For chn = 1 To maxchannels
                Dim l1 As New Label

                l1.Text = Format(PT.LowCurrentLimit(chn - 1), "0.00")
                l1.TextAlign = ContentAlignment.MiddleCenter
                l1.BorderStyle = BorderStyle.Fixed3D
                l1.Width = myWidth
                If PT.ChStatus(chn - 1) <> PTStatus.NotUsed And BlockNotSaveYet(PT.Block(chn - 1)) = False Then
                    StatTable.Controls.Add(l1)
                End If
            Next chn

            Dim Stlabel As New Label
            Stlabel.Text = "Status"
            Stlabel.Width = startWidth
            Stlabel.TextAlign = ContentAlignment.MiddleRight
            Stlabel.BorderStyle = BorderStyle.Fixed3D
            StatTable.Controls.Add(Stlabel)
            For chn = 1 To maxchannels
                Dim st1 As New Button
                ' Status codes: OK in green while running, Done in green, NA in grey, and OK in
                ' yellow for any paused or duty-off state. SH, OP, AD, VL and VH are red failures,
                ' WTS is white, SBU is orange, and ?? in red covers anything else. RefreshStatus
                ' uses the same mapping.
                If PT.ChStatus(chn - 1) = PTStatus.InProgress Then
                    st1.Text = "OK"
                    st1.BackColor = Color.Chartreuse
                ElseIf PT.ChStatus(chn - 1) = PTStatus.Finished Then
                    st1.Text = "Done"
                    st1.BackColor = Color.Chartreuse
                ElseIf PT.ChStatus(chn - 1) = PTStatus.NotUsed Then
                    st1.Text = "NA"
                    st1.BackColor = Color.LightGray
                ElseIf PT.ChStatus(chn - 1) = PTStatus.PauseAll Or PT.ChStatus(chn - 1) = PTStatus.BlockPause Or PT.ChStatus(chn - 1) = PTStatus.DutyOff Then
                    st1.Text = "OK"
                    st1.BackColor = Color.Yellow
                ElseIf PT.ChStatus(chn - 1) = PTStatus.Fail_short Then
                    st1.Text = "SH"
                    st1.BackColor = Color.Red
                ElseIf PT.ChStatus(chn - 1) = PTStatus.Fail_open Then
                    st1.Text = "OP"
                    st1.BackColor = Color.Red
                ElseIf PT.ChStatus(chn - 1) = PTStatus.RecordFailure Then
                    st1.Text = "AD"
                    st1.BackColor = Color.Red
                ElseIf PT.ChStatus(chn - 1) = PTStatus.Fail_VLow Then
                    st1.Text = "VL"
                    st1.BackColor = Color.Red
                ElseIf PT.ChStatus(chn - 1) = PTStatus.Fail_VHigh Then
                    st1.Text = "VH"
                    st1.BackColor = Color.Red
                ElseIf PT.ChStatus(chn - 1) = PTStatus.NewBlockWaitingToStart Then
                    st1.Text = "WTS"
                    st1.BackColor = Color.White
                ElseIf PT.ChStatus(chn - 1) = PTStatus.StoppedByUser Then
                    st1.Text = "SBU"
                    st1.BackColor = Color.Orange
                Else
                    st1.Text = "??"
                    st1.BackColor = Color.Red
                End If
                st1.TextAlign = ContentAlignment.MiddleCenter
                st1.Width = myWidth
                ' The button is assigned to its SB field whenever the block is saved, but it is
                ' added to the grid only when the channel is used, matching the column test. Tag
                ' holds the one-based channel number that Button1_Click reads.
                If BlockNotSaveYet(PT.Block(chn - 1)) = False Then
                    Select Case chn - 1
                        Case 0
                            SB1 = st1
                            SB1.Tag = 1
                            If PT.ChStatus(chn - 1) <> PTStatus.NotUsed Then StatTable.Controls.Add(SB1)
                        Case 1
                            SB2 = st1
                            SB2.Tag = 2
                            If PT.ChStatus(chn - 1) <> PTStatus.NotUsed Then StatTable.Controls.Add(SB2)
                        Case 2
                            SB3 = st1
                            SB3.Tag = 3
                            If PT.ChStatus(chn - 1) <> PTStatus.NotUsed Then StatTable.Controls.Add(SB3)
                        Case 3
                            SB4 = st1
                            SB4.Tag = 4
                            If PT.ChStatus(chn - 1) <> PTStatus.NotUsed Then StatTable.Controls.Add(SB4)
                        Case 4
                            SB5 = st1
                            SB5.Tag = 5
                            If PT.ChStatus(chn - 1) <> PTStatus.NotUsed Then StatTable.Controls.Add(SB5)
                        Case 5
                            SB6 = st1
                            SB6.Tag = 6
                            If PT.ChStatus(chn - 1) <> PTStatus.NotUsed Then StatTable.Controls.Add(SB6)
                        Case 6
                            SB7 = st1
                            SB7.Tag = 7
                            If PT.ChStatus(chn - 1) <> PTStatus.NotUsed Then StatTable.Controls.Add(SB7)
                        Case 7
                            SB8 = st1
                            SB8.Tag = 8
                            If PT.ChStatus(chn - 1) <> PTStatus.NotUsed Then StatTable.Controls.Add(SB8)
                        Case 8
                            SB9 = st1
                            SB9.Tag = 9
                            If PT.ChStatus(chn - 1) <> PTStatus.NotUsed Then StatTable.Controls.Add(SB9)
                        Case 9
                            SB10 = st1
                            SB10.Tag = 10
                            If PT.ChStatus(chn - 1) <> PTStatus.NotUsed Then StatTable.Controls.Add(SB10)
                        Case 10
                            SB11 = st1
                            SB11.Tag = 11
                            If PT.ChStatus(chn - 1) <> PTStatus.NotUsed Then StatTable.Controls.Add(SB11)
                        Case 11
                            SB12 = st1
                            SB12.Tag = 12
                            If PT.ChStatus(chn - 1) <> PTStatus.NotUsed Then StatTable.Controls.Add(SB12)
                        Case 12
                            SB13 = st1
                            SB13.Tag = 13
                            If PT.ChStatus(chn - 1) <> PTStatus.NotUsed Then StatTable.Controls.Add(SB13)
                        Case 13
                            SB14 = st1
                            SB14.Tag = 14
                            If PT.ChStatus(chn - 1) <> PTStatus.NotUsed Then StatTable.Controls.Add(SB14)
                        Case 14
                            SB15 = st1
                            SB15.Tag = 15
                            If PT.ChStatus(chn - 1) <> PTStatus.NotUsed Then StatTable.Controls.Add(SB15)
                        Case 15
                            SB16 = st1
                            SB16.Tag = 16
                            If PT.ChStatus(chn - 1) <> PTStatus.NotUsed Then StatTable.Controls.Add(SB16)
                        Case 16
                            SB17 = st1
                            SB17.Tag = 17
                            If PT.ChStatus(chn - 1) <> PTStatus.NotUsed Then StatTable.Controls.Add(SB17)
                        Case 17
                            SB18 = st1
                            SB18.Tag = 18
                            If PT.ChStatus(chn - 1) <> PTStatus.NotUsed Then StatTable.Controls.Add(SB18)
                        Case 18
                            SB19 = st1
                            SB19.Tag = 19
                            If PT.ChStatus(chn - 1) <> PTStatus.NotUsed Then StatTable.Controls.Add(SB19)
                        Case 19
                            SB20 = st1
                            SB20.Tag = 20
                            If PT.ChStatus(chn - 1) <> PTStatus.NotUsed Then StatTable.Controls.Add(SB20)
                        Case 20
                            SB21 = st1
                            SB21.Tag = 21
                            If PT.ChStatus(chn - 1) <> PTStatus.NotUsed Then StatTable.Controls.Add(SB21)
                        Case 21
                            SB22 = st1
                            SB22.Tag = 22
                            If PT.ChStatus(chn - 1) <> PTStatus.NotUsed Then StatTable.Controls.Add(SB22)
                        Case 22
                            SB23 = st1
                            SB23.Tag = 23
                            If PT.ChStatus(chn - 1) <> PTStatus.NotUsed Then StatTable.Controls.Add(SB23)
                        Case 23
                            SB24 = st1
                            SB24.Tag = 24
                            If PT.ChStatus(chn - 1) <> PTStatus.NotUsed Then StatTable.Controls.Add(SB24)
                    End Select
                End If
            Next chn
            'Large Status Bar
            StatTable.Width = (1.1 * lbl1.Width) + ((cl + 1) * (myWidth * 1.09))
            ' Height allows two rows beyond the designer RowCount at the current label height.
            ' Width was set just above as 1.1 × 110 + (cl + 1) × 45 × 1.09; for cl = 4 that is 121
            ' + 245.25 = 366.25. The form is then sized 20% taller and 4% wider than the grid.
            StatTable.Height = Ilabel.Height * (StatTable.RowCount + 2)
            Me.Height = StatTable.Height * 1.2
            Me.Width = StatTable.Width * 1.04
            StatTable.Top = 30
            StatTable.Left = 10
            StatTable.Visible = True

            Me.Left = 10
            Me.Top = 10

            ' If the sensor monitor form has a handle, it is stacked under this form and the main
            ' form moves to its right. Otherwise the main form's Top is computed from this form's
            ' Left plus 1.05 × its height, e.g. 10 + 315 = 325 for a height of 300.
            If frmTHSensorMon.IsHandleCreated Then
                frmTHSensorMon.Top = Me.Top + Me.Height
                frmTHSensorMon.Left = 10
                PTMainForm.Left = frmTHSensorMon.Left + frmTHSensorMon.Width
            Else
                PTMainForm.Left = Me.Left * 1.05
                PTMainForm.Top = Me.Left + (Me.Height * 1.05)
            End If
        Catch ex As Exception
            ' Messages containing "is out of range" are skipped. Other errors are logged with the
            ' current chn, whose value depends on which loop failed.
            If ErrorToString().Contains("is out of range") = False Then LogError("Error reading PTInputMeters frmPTMeter_Load Error = " & ErrorToString(), True, chn, PT.Block(chn - 1))
        End Try
    End Sub
    ''' <summary>
    ''' Rewrites the texts of the grid built by Load, walking StatTable.Controls with cl in the same
    ''' order Load added them. cl starts at 0, the Chn # header, rises by one per shown channel and
    ''' by one more to step over each row header. chn is a zero-based channel index; only that
    ''' channel's current cell is refreshed, while the other rows are refreshed for every channel.
    ''' </summary>
    Public Sub RefreshStatus(ByVal chn As Int16)
        Dim cl As Int16

        Dim temp As Single, temp1 As Single, stepJ As Int16

        If PTMeterFormOpen = False Then Exit Sub

        cl = 0
        If PT.TotBlocks = 0 Then MsgBox("No blocks found") : Me.Close() : Exit Sub
        Try


            For stepJ = 1 To maxchannels
                ' Skips channels whose block has no name or is not saved. This test must select
                ' the same columns as Load, or the running index lands on the wrong cell.
                If PT.BlockName(PT.Block(stepJ - 1)) Is Nothing Or BlockNotSaveYet(PT.Block(stepJ - 1)) = True Then GoTo EndRefNum
                If PT.ChStatus(stepJ - 1) <> PTStatus.NotUsed Then
                    cl = cl + 1
                    StatTable.Controls.Item(cl).Text = (stepJ + BaseChannel).ToString
                End If
EndRefNum:
            Next stepJ
            ' Steps over the header cell of the next row.
            cl = cl + 1

            For stepJ = 1 To maxchannels
                If PT.BlockName(PT.Block(stepJ - 1)) Is Nothing Or BlockNotSaveYet(PT.Block(stepJ - 1)) = True Then GoTo EndBN
                If PT.ChStatus(stepJ - 1) <> PTStatus.NotUsed Then
                    cl = cl + 1
                    If PT.Block(stepJ - 1) < maxchannels Then
                        StatTable.Controls.Item(cl).Text = (PT.Block(stepJ - 1) + 1).ToString
                    Else
                        StatTable.Controls.Item(cl).Text = "NA"
                    End If

                End If
EndBN:
            Next stepJ
            cl = cl + 1

            For stepJ = 1 To maxchannels
                If PT.BlockName(PT.Block(stepJ - 1)) Is Nothing Or _
                  (BlockNotSaveYet(PT.Block(stepJ - 1)) = True) Then GoTo EndTimer

                If PT.ChStatus(stepJ - 1) <> PTStatus.NotUsed Then
                    cl = cl + 1

                    ' Uses the same remaining-time formula as Load, with the division into hours
                    ' applied here. A result below 0 or above 100 hours is shown as 0.000.
                    If PT.ChStatus(stepJ - 1) = PTStatus.Finished Or PT.ChStatus(stepJ - 1) = PTStatus.NotUsed Then

                        temp1 = 0

                    ElseIf PT.ChStatus(stepJ - 1) = PTStatus.DutyOff Then

                        temp1 = (PT.TotTestTime(PT.Block(stepJ - 1)) - (CurrentTestTimeInMins(stepJ - 1) - PT.TotPauseTime(stepJ - 1))) / 60
                    Else
                        If PT.TestLastTime(stepJ - 1) = 0 And PT.TestStartTime(stepJ - 1) = 0 Then PT.TotPauseTime(stepJ - 1) = 0
                        temp1 = (PT.TotTestTime(PT.Block(stepJ - 1)) - (PT.TestLastTime(stepJ - 1) - PT.TestStartTime(stepJ - 1) - PT.TotPauseTime(stepJ - 1))) / 60
                    End If
                    If temp1 < 0 Or temp1 > 100 Then temp1 = 0
                    StatTable.Controls.Item(cl).Text = Format(temp1, "0.000")

                End If
EndTimer:
            Next stepJ
            cl = cl + 1

            For stepJ = 1 To maxchannels
                If PT.BlockName(PT.Block(stepJ - 1)) Is Nothing Or BlockNotSaveYet(PT.Block(stepJ - 1)) = True Then GoTo EndTV

                If PT.ChStatus(stepJ - 1) <> PTStatus.NotUsed Then
                    cl = cl + 1

                    ' Paused, finished, unused and duty-off channels show 0.000 and skip the rest
                    ' of the loop body.
                    If PT.ChStatus(stepJ - 1) = PTStatus.BlockPause Or PT.ChStatus(stepJ - 1) = PTStatus.PauseAll Or PT.ChStatus(stepJ - 1) = PTStatus.Finished Or PT.ChStatus(stepJ - 1) = PTStatus.NotUsed Or PT.ChStatus(stepJ - 1) = PTStatus.DutyOff Then
                        temp = 0
                        StatTable.Controls.Item(cl).Text = Format(temp, "0.000")
                        GoTo EndTV
                    End If
                    ' Tone-burst blocks show the measured voltage, with a trailing literal p added
                    ' by the format string.
                    If SignalIsToneBurst(PT.Block(stepJ - 1)) = True Then
                        temp = 2 * PT.Voltage(stepJ - 1)
                        temp = PT.MeasVoltage(stepJ - 1)
                        StatTable.Controls.Item(cl).Text = Format((temp), "0.00p")
                        GoTo EndTV
                    End If

                    ' With a nonzero measured voltage, the value comes from VData at the current
                    ' timer point, or from the previous point when the current one holds -9999 (0
                    ' at point 0). A zero measured voltage leaves temp at 0, and a zero temp
                    ' leaves the cell's earlier text in place.
                    If PT.MeasVoltage(stepJ - 1) <> 0 Then
                        If VData(stepJ - 1, PT.TimerPointNum(stepJ - 1)) = -9999 Then
                            If PT.TimerPointNum(stepJ - 1) > 0 Then temp = VData(stepJ - 1, PT.TimerPointNum(stepJ - 1) - 1) Else temp = 0
                        Else
                            temp = VData(stepJ - 1, PT.TimerPointNum(stepJ - 1))
                        End If
                    Else
                        temp = PT.MeasVoltage(stepJ - 1)

                    End If

                    If temp <> 0 Then StatTable.Controls.Item(cl).Text = Format((temp), "0.000")

                End If
EndTV:
            Next stepJ

            cl = cl + 1
            For stepJ = 1 To maxchannels
                If PT.BlockName(PT.Block(stepJ - 1)) Is Nothing Or BlockNotSaveYet(PT.Block(stepJ - 1)) = True Then GoTo EndVP
                If PT.ChStatus(stepJ - 1) <> PTStatus.NotUsed Then
                    cl = cl + 1
                    ' Inactive states show 0.00 and skip the power calculation.
                    If PT.ChStatus(stepJ - 1) = PTStatus.BlockPause Or PT.ChStatus(stepJ - 1) = PTStatus.PauseAll Or PT.ChStatus(stepJ - 1) = PTStatus.Finished Or PT.ChStatus(stepJ - 1) = PTStatus.NotUsed Or PT.ChStatus(stepJ - 1) = PTStatus.DutyOff Then
                        temp = 0
                        StatTable.Controls.Item(cl).Text = Format(temp, "0.00")
                        GoTo EndVP
                    End If

                    ' Tone-burst power is the measured voltage squared over the block's nominal
                    ' impedance, e.g. 10 squared over 8 gives 12.5, shown with a trailing p.
                    If SignalIsToneBurst(PT.Block(stepJ - 1)) = True Then
                        temp = 2 * PT.Voltage(stepJ - 1)
                        temp = (PT.MeasVoltage(stepJ - 1) ^ 2) / (PT.NomImp(PT.Block(stepJ - 1)))
                        StatTable.Controls.Item(cl).Text = Format((temp), "0.00p")
                        GoTo EndVP
                    End If

                    ' True power multiplies current from YData by voltage from VData at the timer
                    ' point, falling back to the previous point on -9999. Nominal power is set
                    ' voltage squared over NomImp, e.g. 20 squared over 8 = 50.000. The header at
                    ' PowerLabelCell - 1 is renamed to match, and only a positive result
                    ' overwrites the cell.
                    If ShowNomPowerToolStripMenuItem.Text.Contains("True") = True Then
                        If VData(stepJ - 1, PT.TimerPointNum(stepJ - 1)) = -9999 Then
                            If PT.TimerPointNum(stepJ - 1) > 0 Then temp = YData(0, stepJ - 1, PT.TimerPointNum(stepJ - 1) - 1) * VData(stepJ - 1, PT.TimerPointNum(stepJ - 1) - 1) Else temp = 0
                        Else
                            temp = YData(0, stepJ - 1, PT.TimerPointNum(stepJ - 1)) * VData(stepJ - 1, PT.TimerPointNum(stepJ - 1))
                        End If
                        StatTable.Controls.Item(PowerLabelCell - 1).Text = "True Power"
                    Else
                        temp = (PT.Voltage(stepJ - 1) ^ 2) / (PT.NomImp(PT.Block(stepJ - 1)))
                        StatTable.Controls.Item(PowerLabelCell - 1).Text = "Nominal Power"
                    End If
                    If temp > 0 Then StatTable.Controls.Item(cl).Text = Format((temp), "0.000")
                End If
EndVP:
            Next stepJ


            cl = cl + 1
            For stepJ = 1 To maxchannels
                If PT.BlockName(PT.Block(stepJ - 1)) Is Nothing Or BlockNotSaveYet(PT.Block(stepJ - 1)) = True Then GoTo EndI

                If PT.ChStatus(stepJ - 1) <> PTStatus.NotUsed Then
                    cl = cl + 1
                    ' Inactive channels are zeroed here first; the block below still runs and
                    ' writes 0.000 for the passed channel, because y is 0 when it is not in
                    ' progress.
                    If (PT.ChStatus(stepJ - 1) = PTStatus.PauseAll Or PT.ChStatus(stepJ - 1) = PTStatus.Finished Or PT.ChStatus(stepJ - 1) = PTStatus.NotUsed Or PT.ChStatus(stepJ - 1) = PTStatus.DutyOff) Then
                        StatTable.Controls.Item(cl).Text = "0.00"
                    End If
                    Dim y As Single
                    ' Only the channel passed in is updated, and only from timer point 1 on, since
                    ' the fallback reads the point before. Negative readings and channels not in
                    ' progress give 0. A -9999 at the current point falls back to the previous
                    ' point, and -9999 at both shows 0.00.
                    If (stepJ - 1) = chn Then
                        If PT.TimerPointNum(stepJ - 1) >= 1 Then
                            If YData(0, stepJ - 1, PT.TimerPointNum(stepJ - 1)) < 0 Or Not PT.ChStatus(stepJ - 1) = PTStatus.InProgress Then
                                y = 0
                            Else
                                y = YData(0, stepJ - 1, PT.TimerPointNum(stepJ - 1))
                            End If
                            If YData(0, stepJ - 1, PT.TimerPointNum(stepJ - 1)) <> -9999 Then
                                If SignalIsToneBurst(PT.Block(stepJ - 1)) = True Then
                                    StatTable.Controls.Item(cl).Text = Format(y, "0.00p")
                                Else
                                    StatTable.Controls.Item(cl).Text = Format(y, "0.000")
                                End If
                            ElseIf YData(0, stepJ - 1, PT.TimerPointNum(stepJ - 1) - 1) <> -9999 Then
                                If PT.ChStatus(stepJ - 1) = PTStatus.InProgress Then y = YData(0, stepJ - 1, PT.TimerPointNum(stepJ - 1) - 1)
                                If SignalIsToneBurst(PT.Block(stepJ - 1)) = True Then
                                    StatTable.Controls.Item(cl).Text = Format(y, "0.00p")
                                Else
                                    StatTable.Controls.Item(cl).Text = Format(y, "0.000")
                                End If
                            Else
                                StatTable.Controls.Item(cl).Text = "0.00"
                            End If
                        End If

                    End If
                End If

EndI:
            Next stepJ
            cl = cl + 1
            For stepJ = 1 To maxchannels
                If PT.BlockName(PT.Block(stepJ - 1)) Is Nothing Or BlockNotSaveYet(PT.Block(stepJ - 1)) = True Then GoTo EndUP
                If PT.ChStatus(stepJ - 1) = PTStatus.NotUsed Then GoTo EndUP
                If PT.ChStatus(stepJ - 1) <> PTStatus.NotUsed Then
                    cl = cl + 1
                    ' The bounds check skips the write once the running index passes the control
                    ' count.
                    If cl <= StatTable.Controls.Count Then StatTable.Controls.Item(cl).Text = Format(PT.HighCurrentLimit(stepJ - 1), "0.000")
                End If
EndUP:
            Next stepJ

            cl = cl + 1
            For stepJ = 1 To maxchannels

                If PT.BlockName(PT.Block(stepJ - 1)) Is Nothing Or BlockNotSaveYet(PT.Block(stepJ - 1)) = True Then GoTo EndLP
                If PT.ChStatus(stepJ - 1) = PTStatus.NotUsed Then GoTo EndLP
                If PT.ChStatus(stepJ - 1) <> PTStatus.NotUsed Then
                    cl = cl + 1
                    If cl <= StatTable.Controls.Count Then StatTable.Controls.Item(cl).Text = Format(PT.LowCurrentLimit(stepJ - 1), "0.000")
                End If


EndLP:
            Next stepJ
            cl = cl + 1
            For stepJ = 1 To maxchannels
                If PT.BlockName(PT.Block(stepJ - 1)) Is Nothing Or BlockNotSaveYet(PT.Block(stepJ - 1)) = True Then GoTo EndS
                If PT.ChStatus(stepJ - 1) = PTStatus.NotUsed Then GoTo EndS

                If PT.ChStatus(stepJ - 1) <> PTStatus.NotUsed Then
                    ' Same status mapping and colours as Load, applied to the existing button so
                    ' its SB field and Click handler stay in place.
                    cl = cl + 1
                    If PT.ChStatus(stepJ - 1) = PTStatus.InProgress Then
                        StatTable.Controls.Item(cl).Text = "OK"
                        StatTable.Controls.Item(cl).BackColor = Color.Chartreuse
                    ElseIf PT.ChStatus(stepJ - 1) = PTStatus.NewBlockWaitingToStart Then
                        StatTable.Controls.Item(cl).Text = "WTS"
                        StatTable.Controls.Item(cl).BackColor = Color.White
                    ElseIf PT.ChStatus(stepJ - 1) = PTStatus.Finished Then
                        StatTable.Controls.Item(cl).Text = "Done"
                        StatTable.Controls.Item(cl).BackColor = Color.Chartreuse
                    ElseIf PT.ChStatus(stepJ - 1) = PTStatus.NotUsed Then
                        StatTable.Controls.Item(cl).Text = "NA"
                        StatTable.Controls.Item(cl).BackColor = Color.LightGray
                    ElseIf PT.ChStatus(stepJ - 1) = PTStatus.PauseAll Or PT.ChStatus(stepJ - 1) = PTStatus.BlockPause Or PT.ChStatus(stepJ - 1) = PTStatus.DutyOff Then
                        StatTable.Controls.Item(cl).Text = "OK"
                        StatTable.Controls.Item(cl).BackColor = Color.Yellow

                    ElseIf PT.ChStatus(stepJ - 1) = PTStatus.NewBlockWaitingToStart Then

                    ElseIf PT.ChStatus(stepJ - 1) = PTStatus.Fail_short Then
                        StatTable.Controls.Item(cl).Text = "SH"
                        StatTable.Controls.Item(cl).BackColor = Color.Red
                    ElseIf PT.ChStatus(stepJ - 1) = PTStatus.Fail_open Then
                        StatTable.Controls.Item(cl).Text = "OP"
                        StatTable.Controls.Item(cl).BackColor = Color.Red
                    ElseIf PT.ChStatus(stepJ - 1) = PTStatus.RecordFailure Then
                        StatTable.Controls.Item(cl).Text = "AD"
                        StatTable.Controls.Item(cl).BackColor = Color.Red
                    ElseIf PT.ChStatus(stepJ - 1) = PTStatus.Fail_VHigh Then
                        StatTable.Controls.Item(cl).Text = "VH"
                        StatTable.Controls.Item(cl).BackColor = Color.Red
                    ElseIf PT.ChStatus(stepJ - 1) = PTStatus.Fail_VLow Then
                        StatTable.Controls.Item(cl).Text = "VL"
                        StatTable.Controls.Item(cl).BackColor = Color.Red

                    ElseIf PT.ChStatus(stepJ - 1) = PTStatus.StoppedByUser Then
                        StatTable.Controls.Item(cl).Text = "SBU"
                        StatTable.Controls.Item(cl).BackColor = Color.Orange
                    Else
                        StatTable.Controls.Item(cl).Text = "??"
                        StatTable.Controls.Item(cl).BackColor = Color.Red
                    End If
                End If
EndS:
            Next stepJ

            ' Normal exit. Any exception in the Try is swallowed without a message, and the cells
            ' not yet reached keep their earlier text.
            Exit Sub


        Catch
        End Try

    End Sub

	
	''' <summary>
	''' Clears the open flag before disposing, so RefreshStatus stops writing to this form.
	''' </summary>
	Private Sub mnuDone_Click()
        PTMeterFormOpen = False
        Me.Dispose()
        Me.Close()
    End Sub
	
    Private Sub Option1_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Option1.CheckedChanged
        If eventSender.Checked Then
            Dim Index As Short = Option1.GetIndex(eventSender)

            Dim chn As Object
            For chn = 0 To maxchannels - 1
            Next
        End If
    End Sub
	
	''' <summary>
	''' TopMost follows the menu item's Checked state, and the item text names the state now in
	''' effect.
	''' </summary>
	Private Sub DetailsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DetailsToolStripMenuItem.Click
        If DetailsToolStripMenuItem.Checked = True Then
            Me.TopMost = True
            DetailsToolStripMenuItem.Text = "Always On Top (Active)"
        Else
            Me.TopMost = False
            DetailsToolStripMenuItem.Text = "Always On Top (Inactive)"
        End If
    End Sub
Private Sub Form_Terminate_Renamed()

End Sub
	
	''' <summary>
	''' All 24 status buttons share this handler. BtnProps maps the sender back to its SB field, and
	''' the loop matches that field's Tag, the one-based channel, to set InfoChannel zero-based. It
	''' then sets ResetChannel to -99 and shows ResetForm in front.
	''' </summary>
	Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SB1.Click, SB11.Click, SB13.Click, SB15.Click, SB17.Click, SB19.Click, SB21.Click, SB23.Click, SB10.Click, SB12.Click, SB14.Click, SB16.Click, SB18.Click, SB2.Click, SB20.Click, SB22.Click, SB24.Click, SB3.Click, SB4.Click, SB5.Click, SB6.Click, SB7.Click, SB8.Click, SB9.Click
        Dim ChnB As New Button
        ChnB = BtnProps(sender)
        Dim i As Int16

        For i = 1 To maxchannels
            If ChnB.Tag = i Then
                InfoChannel = i - 1

                ResetChannel = -99
                ResetForm.Show()
                ResetForm.BringToFront()

            End If
        Next
    End Sub
	
	''' <summary>
	''' Returns the SB field that is the same object as Sender, checking SB1 through SB24 in turn.
	''' If none matches, the function result is left at Nothing.
	''' </summary>
	Private Function BtnProps(ByVal Sender As Object) As Button

        If Sender.Equals(SB1) Then
            BtnProps = SB1
        ElseIf Sender.Equals(SB2) Then
            BtnProps = SB2
		ElseIf Sender.Equals(SB3) Then 
            BtnProps = SB3
		ElseIf Sender.Equals(SB4) Then 
            BtnProps = SB4
		ElseIf Sender.Equals(SB5) Then 
            BtnProps = SB5
		ElseIf Sender.Equals(SB6) Then 
            BtnProps = SB6
		ElseIf Sender.Equals(SB7) Then 
            BtnProps = SB7
		ElseIf Sender.Equals(SB8) Then 
            BtnProps = SB8
		ElseIf Sender.Equals(SB9) Then 
            BtnProps = SB9
		ElseIf Sender.Equals(SB10) Then 
            BtnProps = SB10
		ElseIf Sender.Equals(SB11) Then 
            BtnProps = SB11
		ElseIf Sender.Equals(SB12) Then
            BtnProps = SB12
        ElseIf Sender.Equals(SB13) Then
            BtnProps = SB13
        ElseIf Sender.Equals(SB14) Then
            BtnProps = SB14
        ElseIf Sender.Equals(SB15) Then
            BtnProps = SB15
		ElseIf Sender.Equals(SB16) Then
            BtnProps = SB16
        ElseIf Sender.Equals(SB17) Then
            BtnProps = SB17
		ElseIf Sender.Equals(SB18) Then
            BtnProps = SB18
        ElseIf Sender.Equals(SB19) Then
            BtnProps = SB19
        ElseIf Sender.Equals(SB20) Then
            BtnProps = SB20
        ElseIf Sender.Equals(SB21) Then
            BtnProps = SB21
		ElseIf sender.equals(SB22) Then
            BtnProps = SB22
        ElseIf sender.equals(SB23) Then
            BtnProps = SB23
		ElseIf sender.equals(SB24) Then
            BtnProps = SB24
		End If
	End Function
	

    ''' <summary>
    ''' Toggles the menu text, which RefreshStatus reads as the mode flag: any text containing True
    ''' selects true power. From True Power a click gives Show Nominal Power (nominal mode), and the
    ''' next click gives Show True Power (true mode).
    ''' </summary>
    Private Sub ShowNomPowerToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShowNomPowerToolStripMenuItem.Click
        If ShowNomPowerToolStripMenuItem.Text.Contains("True") Then
            ShowNomPowerToolStripMenuItem.Text = "Show Nominal Power"
        Else
            ShowNomPowerToolStripMenuItem.Text = "Show True Power"
        End If
    End Sub
End Class
