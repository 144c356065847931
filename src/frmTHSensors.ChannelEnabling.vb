Partial Public Class frmTHSensors
    Inherits System.Windows.Forms.Form

    '- enable only those channels that have actual sensors on them
    Private Sub EnableCalibratedChannels()
        ' Walks every channel once and sets its checkbox and text box from PT. A channel counts as
        ' calibrated when its SensorCalVal entry is nonzero, and only those channels get an
        ' enabled checkbox and a shown sensor ID. Setting Checked here raises CheckedChanged just
        ' as a click does. So running this while the monitor window is open can close and reshow
        ' that window once for each box whose state actually changes.
        Dim i As Short

        ' The cases cover indices 0 to 23 only. With no Case Else, any index from 24 up to
        ' maxchannels - 1 matches nothing and leaves the controls untouched. A maxchannels below
        ' 24 leaves the higher-numbered pairs as they were.
        For i = 0 To maxchannels - 1
            ' A calibration value of exactly zero is treated as no sensor on the channel, and its
            ' controls are disabled in the Else branch.
            If PT.SensorCalVal(i) <> 0 Then
                ' Inside each case i equals the case value, so PT.THSensorID(i) and a literal such
                ' as PT.THSensorID(1) read the same element.
                Select Case i
                    ' Each case binds one channel index to its own pair of controls, txtTHSensor_N
                    ' and chkTHSensor_N, so the pairing lives in the case labels and control names
                    ' rather than in any array. With maxchannels = 0 the loop runs from 0 to -1,
                    ' never reaches this case, and no control changes at all.
                    Case 0

                        ' Any nonzero calibration reaches this branch, negative ones included. A
                        ' SensorCalVal(0) of -1.5 passes the <> 0 test just as 2.0 does, so
                        ' channel 0's ID field is enabled either way.
                        Me.txtTHSensor_0.Enabled = True
                        ' The text box gets whatever ID PT holds at the moment of this call.
                        ' Unlike the disabled branch, which writes an empty string, this branch
                        ' writes the value read from PT.
                        Me.txtTHSensor_0.Text = PT.THSensorID(i)
                        Me.chkTHSensor_0.Enabled = True
                        ' This only ever checks the box and never unchecks it, so when the flag is
                        ' False the box keeps whatever state it already had. Checking a box that
                        ' was unchecked raises CheckedChanged, which writes True back into
                        ' SensorActive(i), the value it already holds.
                        If PT.SensorActive(i) = True Then
                            ' Worked case: SensorCalVal(0) is nonzero, SensorActive(0) is True and
                            ' the box is unchecked. This line raises CheckedChanged, and the
                            ' handler stores True at index 0. If the monitor window exists, the
                            ' handler closes and reshows it, all before the loop moves on to
                            ' channel 1.
                            Me.chkTHSensor_0.Checked = True
                        End If

                    ' Channel 1's checkbox is also the one the shared handler reads in its last
                    ' Else branch, which it reaches when called with a sender that is none of the
                    ' 24 boxes.
                    Case 1

                        Me.txtTHSensor_1.Enabled = True
                        Me.txtTHSensor_1.Text = PT.THSensorID(1)
                        Me.chkTHSensor_1.Enabled = True
                        If PT.SensorActive(i) = True Then
                            ' When chkTHSensor_1 is already checked, assigning True again leaves
                            ' its state unchanged. CheckedChanged does not fire, so the monitor is
                            ' not reopened for this channel.
                            Me.chkTHSensor_1.Checked = True
                        End If

                    ' Case 2 reads both the ID and the flag through the literal 2 rather than i.
                    ' If this case label were changed on its own, those literals would keep
                    ' pointing at element 2 and the controls would show another channel's data.
                    Case 2

                        Me.txtTHSensor_2.Enabled = True
                        Me.txtTHSensor_2.Text = PT.THSensorID(2)
                        Me.chkTHSensor_2.Enabled = True
                        If PT.SensorActive(2) = True Then
                            Me.chkTHSensor_2.Checked = True
                        End If

                    ' Case 3 reads the ID through i but the flag through the literal 3. Inside
                    ' this case both refer to channel 3, so the controls stay consistent with PT.
                    Case 3

                        Me.txtTHSensor_3.Enabled = True
                        Me.txtTHSensor_3.Text = PT.THSensorID(i)
                        Me.chkTHSensor_3.Enabled = True
                        If PT.SensorActive(3) = True Then
                            Me.chkTHSensor_3.Checked = True
                        End If

                    ' Cases 4 to 23 read PT only through i. Copying one of them for a new index
                    ' therefore needs only the case label and the two control names changed.
                    Case 4

                        Me.txtTHSensor_4.Enabled = True
                        Me.txtTHSensor_4.Text = PT.THSensorID(i)
                        Me.chkTHSensor_4.Enabled = True
                        If PT.SensorActive(i) = True Then
                            Me.chkTHSensor_4.Checked = True
                        End If

                    Case 5

                        Me.txtTHSensor_5.Enabled = True
                        Me.txtTHSensor_5.Text = PT.THSensorID(i)
                        Me.chkTHSensor_5.Enabled = True
                        If PT.SensorActive(i) = True Then
                            Me.chkTHSensor_5.Checked = True
                        End If

                    ' Repeated calls leave the Enabled and Text of a calibrated channel the same,
                    ' because each is assigned outright. The Checked assignment is the only step
                    ' here that can start more work, through the handler.
                    Case 6

                        Me.txtTHSensor_6.Enabled = True
                        Me.txtTHSensor_6.Text = PT.THSensorID(i)
                        Me.chkTHSensor_6.Enabled = True
                        If PT.SensorActive(i) = True Then
                            Me.chkTHSensor_6.Checked = True
                        End If

                    ' Worked trace for channel 7 with the monitor open: SensorCalVal(7) = 3,
                    ' SensorActive(7) is True and the box is unchecked. Both controls are enabled,
                    ' the ID is shown and Checked turns True. The handler writes True to
                    ' SensorActive(7), closes and reshows the monitor, then brings this form
                    ' forward.
                    Case 7

                        Me.txtTHSensor_7.Enabled = True
                        Me.txtTHSensor_7.Text = PT.THSensorID(i)
                        Me.chkTHSensor_7.Enabled = True
                        If PT.SensorActive(i) = True Then
                            Me.chkTHSensor_7.Checked = True
                        End If

                    ' The flag tested below is the same PT.SensorActive entry that the handler
                    ' writes. Here the box is set from PT, and the handler writes the box back
                    ' into PT, so each channel shares one value between the two.
                    Case 8

                        Me.txtTHSensor_8.Enabled = True
                        Me.txtTHSensor_8.Text = PT.THSensorID(i)
                        Me.chkTHSensor_8.Enabled = True
                        If PT.SensorActive(i) = True Then
                            Me.chkTHSensor_8.Checked = True
                        End If

                    ' Suppose a channel goes from uncalibrated to calibrated between calls, say
                    ' SensorCalVal(9) moving from 0 to 1.2. It gets its ID back here, after the
                    ' disabled branch had blanked it on the earlier call.
                    Case 9

                        Me.txtTHSensor_9.Enabled = True
                        Me.txtTHSensor_9.Text = PT.THSensorID(i)
                        Me.chkTHSensor_9.Enabled = True
                        If PT.SensorActive(i) = True Then
                            Me.chkTHSensor_9.Checked = True
                        End If

                    ' From case 10 on the control names carry two digits. The number in each name,
                    ' such as txtTHSensor_10, must match the case value, because nothing checks
                    ' the pairing at run time.
                    Case 10

                        Me.txtTHSensor_10.Enabled = True
                        Me.txtTHSensor_10.Text = PT.THSensorID(i)
                        Me.chkTHSensor_10.Enabled = True
                        If PT.SensorActive(i) = True Then
                            Me.chkTHSensor_10.Checked = True
                        End If

                    Case 11

                        Me.txtTHSensor_11.Enabled = True
                        Me.txtTHSensor_11.Text = PT.THSensorID(i)
                        Me.chkTHSensor_11.Enabled = True
                        If PT.SensorActive(i) = True Then
                            Me.chkTHSensor_11.Checked = True
                        End If
                    Case 12

                        Me.txtTHSensor_12.Enabled = True
                        Me.txtTHSensor_12.Text = PT.THSensorID(i)
                        Me.chkTHSensor_12.Enabled = True
                        If PT.SensorActive(i) = True Then
                            Me.chkTHSensor_12.Checked = True
                        End If

                    Case 13

                        Me.txtTHSensor_13.Enabled = True
                        Me.txtTHSensor_13.Text = PT.THSensorID(i)
                        Me.chkTHSensor_13.Enabled = True
                        If PT.SensorActive(i) = True Then
                            Me.chkTHSensor_13.Checked = True
                        End If

                    ' Text boxes of calibrated channels are left enabled, so the operator can edit
                    ' the shown ID. This method writes the text but never reads it back into PT.
                    Case 14

                        Me.txtTHSensor_14.Enabled = True
                        Me.txtTHSensor_14.Text = PT.THSensorID(i)
                        Me.chkTHSensor_14.Enabled = True
                        If PT.SensorActive(i) = True Then
                            Me.chkTHSensor_14.Checked = True
                        End If

                    Case 15

                        Me.txtTHSensor_15.Enabled = True
                        Me.txtTHSensor_15.Text = PT.THSensorID(i)
                        Me.chkTHSensor_15.Enabled = True
                        If PT.SensorActive(i) = True Then
                            Me.chkTHSensor_15.Checked = True
                        End If

                    ' Example with maxchannels = 16: the loop ends at i = 15. This case and cases
                    ' 17 to 23 do not run, so those controls keep the Enabled, Text and Checked
                    ' state left by the designer or by an earlier call.
                    Case 16

                        Me.txtTHSensor_16.Enabled = True
                        Me.txtTHSensor_16.Text = PT.THSensorID(i)
                        Me.chkTHSensor_16.Enabled = True
                        If PT.SensorActive(i) = True Then
                            Me.chkTHSensor_16.Checked = True
                        End If

                    Case 17

                        Me.txtTHSensor_17.Enabled = True
                        Me.txtTHSensor_17.Text = PT.THSensorID(i)
                        Me.chkTHSensor_17.Enabled = True
                        If PT.SensorActive(i) = True Then
                            Me.chkTHSensor_17.Checked = True
                        End If
                    Case 18

                        Me.txtTHSensor_18.Enabled = True
                        Me.txtTHSensor_18.Text = PT.THSensorID(i)
                        Me.chkTHSensor_18.Enabled = True
                        If PT.SensorActive(i) = True Then
                            Me.chkTHSensor_18.Checked = True
                        End If

                    Case 19

                        Me.txtTHSensor_19.Enabled = True
                        Me.txtTHSensor_19.Text = PT.THSensorID(i)
                        Me.chkTHSensor_19.Enabled = True
                        If PT.SensorActive(i) = True Then
                            Me.chkTHSensor_19.Checked = True
                        End If
                    Case 20

                        Me.txtTHSensor_20.Enabled = True
                        Me.txtTHSensor_20.Text = PT.THSensorID(i)
                        Me.chkTHSensor_20.Enabled = True
                        If PT.SensorActive(i) = True Then
                            Me.chkTHSensor_20.Checked = True
                        End If
                    Case 21

                        Me.txtTHSensor_21.Enabled = True
                        Me.txtTHSensor_21.Text = PT.THSensorID(i)
                        Me.chkTHSensor_21.Enabled = True
                        If PT.SensorActive(i) = True Then
                            Me.chkTHSensor_21.Checked = True
                        End If
                    Case 22

                        Me.txtTHSensor_22.Enabled = True
                        Me.txtTHSensor_22.Text = PT.THSensorID(i)
                        Me.chkTHSensor_22.Enabled = True
                        If PT.SensorActive(i) = True Then
                            Me.chkTHSensor_22.Checked = True
                        End If
                    ' Case 23 is the last index with its own controls. A channel 24 would need a
                    ' new control pair, a case in both Select blocks of this method, and a branch
                    ' plus a Handles entry in the handler.
                    Case 23

                        Me.txtTHSensor_23.Enabled = True
                        Me.txtTHSensor_23.Text = PT.THSensorID(i)
                        Me.chkTHSensor_23.Enabled = True
                        If PT.SensorActive(i) = True Then
                            ' For channel 23 this is the last Checked assignment a call can make.
                            ' After the loop, the handler has run once for each box that changed,
                            ' in ascending index order.
                            Me.chkTHSensor_23.Checked = True
                        End If

                End Select
            Else
                ' For an uncalibrated channel the box is disabled so the operator cannot select
                ' it, and the ID text is blanked.
                Select Case i
                    ' Channel 0 lands here only when SensorCalVal(0) equals exactly 0. Its text
                    ' box is disabled and then blanked, so the operator can neither see an old ID
                    ' nor type a new one.
                    Case 0

                        Me.txtTHSensor_0.Enabled = False
                        ' Writing an empty string removes any ID an earlier call put there. A
                        ' channel whose calibration has dropped to 0 therefore no longer shows the
                        ' sensor it had.
                        Me.txtTHSensor_0.Text = ""
                        ' Disabling the checkbox first does not stop the event. CheckedChanged
                        ' still fires on a disabled checkbox when Checked is set in code, so the
                        ' handler runs for the assignment below.
                        Me.chkTHSensor_0.Enabled = False
                        ' The box is cleared only when the shared flag says the channel is active.
                        ' The flag itself is not written here. It drops to False through
                        ' CheckedChanged, which fires only if the box was checked at that moment.
                        ' If the box was already unchecked, no event fires and SensorActive(i)
                        ' keeps its value.
                        If PT.SensorActive(i) = True Then
                            ' Worked case: SensorCalVal(0) = 0, SensorActive(0) is True and the
                            ' box is checked. Checked turns False, the handler stores False at
                            ' index 0 and refreshes the monitor if it exists, so channel 0 ends up
                            ' both disabled and inactive.
                            Me.chkTHSensor_0.Checked = False
                        End If

                    Case 1

                        Me.txtTHSensor_1.Enabled = False
                        Me.txtTHSensor_1.Text = ""
                        Me.chkTHSensor_1.Enabled = False
                        If PT.SensorActive(i) = True Then
                            Me.chkTHSensor_1.Checked = False
                        End If

                    ' As in the calibrated branch, case 2 reads the flag through the literal 2 and
                    ' case 3 through the literal 3. Each literal matches i inside its own case.
                    Case 2

                        Me.txtTHSensor_2.Enabled = False
                        Me.txtTHSensor_2.Text = ""
                        Me.chkTHSensor_2.Enabled = False
                        If PT.SensorActive(2) = True Then
                            Me.chkTHSensor_2.Checked = False
                        End If

                    Case 3

                        Me.txtTHSensor_3.Enabled = False
                        Me.txtTHSensor_3.Text = ""
                        Me.chkTHSensor_3.Enabled = False
                        If PT.SensorActive(3) = True Then
                            Me.chkTHSensor_3.Checked = False
                        End If

                    Case 4

                        Me.txtTHSensor_4.Enabled = False
                        Me.txtTHSensor_4.Text = ""
                        Me.chkTHSensor_4.Enabled = False
                        If PT.SensorActive(i) = True Then
                            Me.chkTHSensor_4.Checked = False
                        End If

                    Case 5

                        Me.txtTHSensor_5.Enabled = False
                        Me.txtTHSensor_5.Text = ""
                        Me.chkTHSensor_5.Enabled = False
                        If PT.SensorActive(i) = True Then
                            Me.chkTHSensor_5.Checked = False
                        End If

                    Case 6

                        Me.txtTHSensor_6.Enabled = False
                        Me.txtTHSensor_6.Text = ""
                        Me.chkTHSensor_6.Enabled = False
                        If PT.SensorActive(i) = True Then
                            Me.chkTHSensor_6.Checked = False
                        End If

                    ' Trace over two calls for channel 7. On the first call SensorCalVal(7) = 2
                    ' and the flag is True, so the box is enabled and checked. Once the value is
                    ' 0, the next call disables the box, blanks the ID and unchecks it, and the
                    ' handler then drops SensorActive(7) to False.
                    Case 7

                        Me.txtTHSensor_7.Enabled = False
                        Me.txtTHSensor_7.Text = ""
                        Me.chkTHSensor_7.Enabled = False
                        If PT.SensorActive(i) = True Then
                            Me.chkTHSensor_7.Checked = False
                        End If

                    Case 8

                        Me.txtTHSensor_8.Enabled = False
                        Me.txtTHSensor_8.Text = ""
                        Me.chkTHSensor_8.Enabled = False
                        If PT.SensorActive(i) = True Then
                            Me.chkTHSensor_8.Checked = False
                        End If

                    Case 9

                        Me.txtTHSensor_9.Enabled = False
                        Me.txtTHSensor_9.Text = ""
                        Me.chkTHSensor_9.Enabled = False
                        If PT.SensorActive(i) = True Then
                            Me.chkTHSensor_9.Checked = False
                        End If

                    Case 10

                        Me.txtTHSensor_10.Enabled = False
                        Me.txtTHSensor_10.Text = ""
                        Me.chkTHSensor_10.Enabled = False
                        If PT.SensorActive(i) = True Then
                            Me.chkTHSensor_10.Checked = False
                        End If

                    Case 11

                        Me.txtTHSensor_11.Enabled = False
                        Me.txtTHSensor_11.Text = ""
                        Me.chkTHSensor_11.Enabled = False
                        If PT.SensorActive(i) = True Then
                            Me.chkTHSensor_11.Checked = False
                        End If
                    ' For channels 12 to 23 the cases here match the calibrated ones control for
                    ' control. Case N above enables channel N and case N here disables it, so a
                    ' renamed control has to be changed in both places.
                    Case 12

                        Me.txtTHSensor_12.Enabled = False
                        Me.txtTHSensor_12.Text = ""
                        Me.chkTHSensor_12.Enabled = False
                        If PT.SensorActive(i) = True Then
                            Me.chkTHSensor_12.Checked = False
                        End If

                    Case 13

                        Me.txtTHSensor_13.Enabled = False
                        Me.txtTHSensor_13.Text = ""
                        Me.chkTHSensor_13.Enabled = False
                        If PT.SensorActive(i) = True Then
                            Me.chkTHSensor_13.Checked = False
                        End If
                    Case 14

                        Me.txtTHSensor_14.Enabled = False
                        Me.txtTHSensor_14.Text = ""
                        Me.chkTHSensor_14.Enabled = False
                        If PT.SensorActive(i) = True Then
                            Me.chkTHSensor_14.Checked = False
                        End If
                    Case 15

                        Me.txtTHSensor_15.Enabled = False
                        Me.txtTHSensor_15.Text = ""
                        Me.chkTHSensor_15.Enabled = False
                        If PT.SensorActive(i) = True Then
                            Me.chkTHSensor_15.Checked = False
                        End If

                    Case 16

                        Me.txtTHSensor_16.Enabled = False
                        Me.txtTHSensor_16.Text = ""
                        Me.chkTHSensor_16.Enabled = False
                        If PT.SensorActive(i) = True Then
                            Me.chkTHSensor_16.Checked = False
                        End If

                    ' Example with maxchannels = 18: i = 17 is the last index visited, so this
                    ' case can still run. Cases 18 to 23 in both branches do not.
                    Case 17

                        Me.txtTHSensor_17.Enabled = False
                        Me.txtTHSensor_17.Text = ""
                        Me.chkTHSensor_17.Enabled = False
                        If PT.SensorActive(i) = True Then
                            Me.chkTHSensor_17.Checked = False
                        End If

                    Case 18

                        Me.txtTHSensor_18.Enabled = False
                        Me.txtTHSensor_18.Text = ""
                        Me.chkTHSensor_18.Enabled = False
                        If PT.SensorActive(i) = True Then
                            Me.chkTHSensor_18.Checked = False
                        End If

                    Case 19

                        Me.txtTHSensor_19.Enabled = False
                        Me.txtTHSensor_19.Text = ""
                        Me.chkTHSensor_19.Enabled = False
                        If PT.SensorActive(i) = True Then
                            Me.chkTHSensor_19.Checked = False
                        End If
                    Case 20

                        Me.txtTHSensor_20.Enabled = False
                        Me.txtTHSensor_20.Text = ""
                        Me.chkTHSensor_20.Enabled = False
                        If PT.SensorActive(i) = True Then
                            Me.chkTHSensor_20.Checked = False
                        End If
                    Case 21

                        Me.txtTHSensor_21.Enabled = False
                        Me.txtTHSensor_21.Text = ""
                        Me.chkTHSensor_21.Enabled = False
                        If PT.SensorActive(i) = True Then
                            Me.chkTHSensor_21.Checked = False
                        End If
                    Case 22

                        Me.txtTHSensor_22.Enabled = False
                        Me.txtTHSensor_22.Text = ""
                        Me.chkTHSensor_22.Enabled = False
                        If PT.SensorActive(i) = True Then
                            Me.chkTHSensor_22.Checked = False
                        End If
                    ' Case 23 closes the disabled branch. After it the loop moves to the next i,
                    ' or ends, without touching any other channel.
                    Case 23

                        Me.txtTHSensor_23.Enabled = False
                        Me.txtTHSensor_23.Text = ""
                        Me.chkTHSensor_23.Enabled = False
                        If PT.SensorActive(i) = True Then
                            ' Unchecking box 23 while the monitor is open reopens the monitor once
                            ' more. That comes after any reopenings caused by lower channels
                            ' earlier in the same call.
                            Me.chkTHSensor_23.Checked = False
                        End If

                End Select
            End If
        Next i
    End Sub

    ''' <summary>
    ''' One handler serves all 24 checkboxes, whatever its name suggests. It copies the sender's
    ''' Checked state into the SensorActive entry with the same index, then reopens the monitor
    ''' window if it has one. It runs for changes made in code as well as for clicks, including
    ''' those made by EnableCalibratedChannels.
    ''' </summary>
    Private Sub chkTHSensor_0_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkTHSensor_0.CheckedChanged, chkTHSensor_1.CheckedChanged, chkTHSensor_2.CheckedChanged, chkTHSensor_3.CheckedChanged, chkTHSensor_4.CheckedChanged, chkTHSensor_5.CheckedChanged, chkTHSensor_6.CheckedChanged, chkTHSensor_7.CheckedChanged, chkTHSensor_8.CheckedChanged, chkTHSensor_9.CheckedChanged, chkTHSensor_10.CheckedChanged, chkTHSensor_11.CheckedChanged, chkTHSensor_12.CheckedChanged, chkTHSensor_13.CheckedChanged, chkTHSensor_14.CheckedChanged, chkTHSensor_15.CheckedChanged, chkTHSensor_16.CheckedChanged, chkTHSensor_17.CheckedChanged, chkTHSensor_18.CheckedChanged, chkTHSensor_19.CheckedChanged, chkTHSensor_20.CheckedChanged, chkTHSensor_21.CheckedChanged, chkTHSensor_22.CheckedChanged, chkTHSensor_23.CheckedChanged
        ' The sender can match at most one box, so the order of the branches, with channel 0
        ' tested last, does not change the result.
        If sender.Equals(Me.chkTHSensor_1) Then
            ' In this branch the sender is chkTHSensor_1, so reading Checked from the named
            ' control gives the same state as reading it from sender.
            If Me.chkTHSensor_1.Checked = True Then
                ' The If/Else pair stores the Checked value unchanged: a checked box gives True at
                ' index 1 and an unchecked one gives False.
                PT.SensorActive(1) = True
            Else
                PT.SensorActive(1) = False
            End If

        ElseIf sender.Equals(Me.chkTHSensor_2) Then
            ' Each branch ties one control to one fixed index, 2 here. The pairing must match the
            ' case labels in EnableCalibratedChannels, so that the box set from channel 2's data
            ' writes channel 2's flag.
            If Me.chkTHSensor_2.Checked = True Then
                PT.SensorActive(2) = True
            Else
                PT.SensorActive(2) = False
            End If

        ElseIf sender.Equals(Me.chkTHSensor_3) Then
            ' With the monitor window not created, unchecking box 3 only sets SensorActive(3) to
            ' False. The refresh block after the If chain is skipped.
            If Me.chkTHSensor_3.Checked = True Then
                PT.SensorActive(3) = True
            Else
                PT.SensorActive(3) = False
            End If

        ElseIf sender.Equals(Me.chkTHSensor_4) Then
            If Me.chkTHSensor_4.Checked = True Then
                PT.SensorActive(4) = True
            Else
                PT.SensorActive(4) = False
            End If

        ElseIf sender.Equals(Me.chkTHSensor_5) Then
            If Me.chkTHSensor_5.Checked = True Then
                ' When EnableCalibratedChannels checks a box whose flag was already True, the flag
                ' is rewritten with the same value. The monitor refresh below still runs, because
                ' it follows the event and not a change in the flag.
                PT.SensorActive(5) = True
            Else
                PT.SensorActive(5) = False
            End If

        ElseIf sender.Equals(Me.chkTHSensor_6) Then
            If Me.chkTHSensor_6.Checked = True Then
                PT.SensorActive(6) = True
            Else
                PT.SensorActive(6) = False
            End If

        ElseIf sender.Equals(Me.chkTHSensor_7) Then
            ' Worked example: the operator unchecks box 7. CheckedChanged reaches this branch and
            ' SensorActive(7) becomes False. If the monitor window exists, it is closed and shown
            ' again, and this form is brought forward.
            If Me.chkTHSensor_7.Checked = True Then
                PT.SensorActive(7) = True
            Else
                PT.SensorActive(7) = False
            End If

        ElseIf sender.Equals(Me.chkTHSensor_8) Then
            If Me.chkTHSensor_8.Checked = True Then
                PT.SensorActive(8) = True
            Else
                PT.SensorActive(8) = False
            End If

        ElseIf sender.Equals(Me.chkTHSensor_9) Then
            If Me.chkTHSensor_9.Checked = True Then
                PT.SensorActive(9) = True
            Else
                PT.SensorActive(9) = False
            End If

        ElseIf sender.Equals(Me.chkTHSensor_10) Then
            ' Boxes are matched by object, not by name. chkTHSensor_10 and chkTHSensor_1 therefore
            ' cannot be confused despite the shared prefix in their names.
            If Me.chkTHSensor_10.Checked = True Then
                PT.SensorActive(10) = True
            Else
                PT.SensorActive(10) = False
            End If

        ElseIf sender.Equals(Me.chkTHSensor_11) Then
            If Me.chkTHSensor_11.Checked = True Then
                PT.SensorActive(11) = True
            Else
                PT.SensorActive(11) = False
            End If
        ElseIf sender.Equals(Me.chkTHSensor_12) Then
            If Me.chkTHSensor_12.Checked = True Then
                PT.SensorActive(12) = True
            Else
                PT.SensorActive(12) = False
            End If

        ElseIf sender.Equals(Me.chkTHSensor_13) Then
            If Me.chkTHSensor_13.Checked = True Then
                PT.SensorActive(13) = True
            Else
                PT.SensorActive(13) = False
            End If

        ElseIf sender.Equals(Me.chkTHSensor_14) Then
            If Me.chkTHSensor_14.Checked = True Then
                PT.SensorActive(14) = True
            Else
                PT.SensorActive(14) = False
            End If

        ElseIf sender.Equals(Me.chkTHSensor_15) Then
            If Me.chkTHSensor_15.Checked = True Then
                PT.SensorActive(15) = True
            Else
                PT.SensorActive(15) = False
            End If
        ElseIf sender.Equals(Me.chkTHSensor_16) Then
            ' Adding a channel needs a branch here as well as an entry in the Handles list.
            ' Without the entry, the new box would never raise this handler and would never update
            ' PT.
            If Me.chkTHSensor_16.Checked = True Then
                PT.SensorActive(16) = True
            Else
                PT.SensorActive(16) = False
            End If

        ElseIf sender.Equals(Me.chkTHSensor_17) Then
            If Me.chkTHSensor_17.Checked = True Then
                PT.SensorActive(17) = True
            Else
                PT.SensorActive(17) = False
            End If

        ElseIf sender.Equals(Me.chkTHSensor_18) Then
            If Me.chkTHSensor_18.Checked = True Then
                PT.SensorActive(18) = True
            Else
                PT.SensorActive(18) = False
            End If

        ElseIf sender.Equals(Me.chkTHSensor_19) Then
            If Me.chkTHSensor_19.Checked = True Then
                PT.SensorActive(19) = True
            Else
                PT.SensorActive(19) = False
            End If
        ElseIf sender.Equals(Me.chkTHSensor_20) Then
            ' During EnableCalibratedChannels this branch runs while the loop is still in
            ' progress. When the monitor is reshown for box 20, the channels above 20 may not yet
            ' have been set for that call.
            If Me.chkTHSensor_20.Checked = True Then
                PT.SensorActive(20) = True
            Else
                PT.SensorActive(20) = False
            End If

        ElseIf sender.Equals(Me.chkTHSensor_21) Then
            If Me.chkTHSensor_21.Checked = True Then
                PT.SensorActive(21) = True
            Else
                PT.SensorActive(21) = False
            End If

        ElseIf sender.Equals(Me.chkTHSensor_22) Then
            If Me.chkTHSensor_22.Checked = True Then
                PT.SensorActive(22) = True
            Else
                PT.SensorActive(22) = False
            End If

        ElseIf sender.Equals(Me.chkTHSensor_23) Then
            If Me.chkTHSensor_23.Checked = True Then
                PT.SensorActive(23) = True
            Else
                PT.SensorActive(23) = False
            End If

        ElseIf sender.Equals(Me.chkTHSensor_0) Then
            ' Channel 0 is tested after the other 23 boxes, just before the fallback. A click on
            ' box 0 therefore passes 23 Equals tests first, each of them a comparison of object
            ' references.
            If Me.chkTHSensor_0.Checked = True Then
                PT.SensorActive(0) = True
            Else
                PT.SensorActive(0) = False
            End If
        Else
            ' This fallback is reached only when the sender is none of the 24 boxes, which the
            ' Handles list never produces. It copies box 1's state into index 1 and then, like
            ' every branch, goes on to the monitor refresh. A direct call with Nothing as sender
            ' throws NullReferenceException at the first Equals test instead.
            If Me.chkTHSensor_1.Checked = True Then
                PT.SensorActive(1) = True
            Else
                PT.SensorActive(1) = False
            End If
        End If
        ' IsHandleCreated is False when the monitor has never been shown or its window no longer
        ' exists. In that case a box change updates PT only and opens no window.
        If frmTHSensorMon.IsHandleCreated Then
            ' Close followed by Show reopens the monitor on every box change. That includes
            ' several changes in a row while EnableCalibratedChannels sets up the boxes.
            frmTHSensorMon.Close()
            ' Show comes after the flag has been written above. Whatever the monitor reads from PT
            ' when it is shown therefore already includes this box's new state.
            frmTHSensorMon.Show()
            ' Showing the monitor makes it the active window and can place it over this form.
            ' Bringing this form forward keeps the checkboxes in reach for the next choice.
            Me.BringToFront()
        End If

    End Sub

End Class
