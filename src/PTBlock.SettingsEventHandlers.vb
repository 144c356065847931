' Event handlers for the PTBlock form that copy edits to per-block settings into the PT arrays,
' using cmbBlockName.SelectedIndex as the block slot. A SelectedIndex of -1 means no block is
' chosen, and most handlers exit before writing in that case. Several controls are kept consistent
' with each other: wire type and temperature coefficient map to each other, the time-unit and
' power-unit buttons convert every dependent field, and data smoothing is kept apart from duty
' cycling and the power ramp. Email and remote addresses share DataGridView1, are told apart only
' by the characters they contain, and are saved with WriteTestSetupInfo after each add.
Imports Microsoft.VisualBasic.Compatibility

Partial Class PTBlock
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Writes the text into the selected block's PT.Spec slot on every keystroke, so the stored
    ''' value always matches the box.
    ''' </summary>
    Private Sub Spec_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Spec.TextChanged

        ' With no block selected nothing is stored, so no write ever uses index -1.
        If cmbBlockName.SelectedIndex = -1 Then
            Exit Sub
        End If

        PT.Spec(cmbBlockName.SelectedIndex) = Spec.Text

    End Sub
    ''' <summary>
    ''' Same pattern as Spec: each edit is copied into PT.StartDate for the selected block.
    ''' </summary>
    Private Sub StartDate_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles StartDate.TextChanged
        If cmbBlockName.SelectedIndex = -1 Then
            Exit Sub
        End If

        PT.StartDate(cmbBlockName.SelectedIndex) = StartDate.Text

    End Sub
    Private Sub TestTime_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles TestTime.KeyUp
        Dim KeyUnicode As Short = eventArgs.KeyCode
        ' Modifier keys sit in the high word of KeyData, so integer division by &H10000 leaves
        ' only the modifier flags. For example, Ctrl+A (&H20041) gives 2, and the local named
        ' KeyCode holds that value.
        Dim KeyCode As Short = eventArgs.KeyData \ &H10000

        If cmbBlockName.SelectedIndex = -1 Or Me.SkipBlockName Then Exit Sub

    End Sub
    ''' <summary>
    ''' Sets the shared ZMinBlock and FillZBlock before showing frmZMinSetup. Button2 does the same
    ''' with "ZMin", so FillZBlock is the only difference between the two buttons. There is no block
    ''' guard, so ZMinBlock can be -1.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ZMinBlock = cmbBlockName.SelectedIndex
        FillZBlock = "NomImp"
        frmZMinSetup.Show()
        frmZMinSetup.BringToFront()


    End Sub

    ''' <summary>
    ''' Known wire types write their coefficient into txtAlpha. That raises txtAlpha_TextChanged,
    ''' which sets the same wire-type text back, so the selected index does not change and the two
    ''' handlers stop there. Any other type leaves txtAlpha as it is and asks the user to enter a
    ''' value.
    ''' </summary>
    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbWireType.SelectedIndexChanged

        Select Case cmbWireType.Text

            Case "Aluminum"
                txtAlpha.Text = "0.00403"

            Case "Copper"
                txtAlpha.Text = "0.00393"

            Case Else

                frmMyOKBox.Label1.Text = "Enter the temperature coefficient for the wire type (per deg. C @ 20 deg. C)"
                frmMyOKBox.Show()

        End Select

    End Sub
    Private Sub PTBlock_LocationChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.LocationChanged


    End Sub
    Private Sub txtAlpha_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAlpha.TextChanged

        ' Matching is on the exact string. "0.00393" maps back to Copper, but "0.003930" does not
        ' and falls through to the numeric test.
        Select Case txtAlpha.Text
            Case "0.00393"
                cmbWireType.Text = "Copper"
            Case "0.00403"
                cmbWireType.Text = "Aluminum"
            Case Else
                ' Val reads the leading number, so "0.004" gives Other, while an empty box or
                ' "abc" gives 0 and clears the wire type.
                If Val(txtAlpha.Text) > 0 Then
                    cmbWireType.Text = "Other"
                Else
                    cmbWireType.Text = ""
                End If
        End Select

    End Sub
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ZMinBlock = cmbBlockName.SelectedIndex
        FillZBlock = "ZMin"
        frmZMinSetup.Show()
        frmZMinSetup.BringToFront()
    End Sub

    Private Sub Label29_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label29.Click

    End Sub

    ''' <summary>
    ''' The value stored is the shared GlobalRecSamps, not the combo's text or index. The block
    ''' records whatever that shared value holds at the moment the selection changes.
    ''' </summary>
    Private Sub cmbRecPeriod_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbRecPeriod.SelectedIndexChanged

        If cmbBlockName.SelectedIndex < 0 Then Exit Sub
        PT.RecSamples(cmbBlockName.SelectedIndex) = GlobalRecSamps

    End Sub
    Private Sub Frame10_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs)


    End Sub

    ''' <summary>
    ''' The checks run in order: SMTP server set, grid not full, no \ or :, then both @ and present.
    ''' The address is added only after all of them pass.
    ''' </summary>
    Private Sub btnAddEmail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddEmail.Click

        If PT.smtpserver.Trim() = "" Then
            MsgBox("The outgoing smtp email server must be set before the email feature can be used.  Do this on the main screed under the Setup menu option.")
            Exit Sub
        End If

        ' The limit counts email and remote rows together because both kinds live in
        ' DataGridView1.
        If DataGridView1.RowCount > 10 Then
            MsgBox("Only a total of 10 email or remote addresses can be used.")
            Exit Sub
        End If

        Dim s As String = InputBox("Add Email Address To Report Failures to")
        ' \ and : are the characters the remote-address handler requires. Rejecting them here
        ' keeps the two kinds of row apart.
        If s.Contains("\") Or s.Contains(":") Then
            MsgBox("Email addresses cannot contain \ or :")
            Exit Sub
        End If
        ' A cancelled InputBox returns an empty string, which fails this test and shows the
        ' invalid-email message.
        If Not s.Contains(".") Or Not s.Contains("@") Then
            MsgBox("Invalid email - must contain @ and . ")
            Exit Sub
        End If

        ' The row is added before WriteTestSetupInfo runs, so the saved setup already includes the
        ' new address.
        Me.DataGridView1.Rows.Add(s)

        WriteTestSetupInfo()

    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddRemoteAddress.Click

        If DataGridView1.RowCount > 10 Then
            MsgBox("Only a total of 10 email or remote addresses can be used.")
            Exit Sub
        End If

        Dim s As String = InputBox("Add remote address to write monitor data to")
        ' This is the mirror of the email rule: remote entries must lack @ and must contain \ or
        ' :, as in "\\server\share" or "C:\data".
        If s.Contains("@") Then
            MsgBox("Remote addresses cannot contain @ ")
            Exit Sub

        End If

        If Not s.Contains("\") And Not s.Contains(":") Then
            MsgBox("Invalid remote address")
            Exit Sub
        End If

        Me.DataGridView1.Rows.Add(s)

        WriteTestSetupInfo()

    End Sub
    Private Sub _SpkrID_17_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Switches the main form's first tab before the block guard, so that happens even with no
    ''' block selected. Each branch rewrites every time field in the new unit and stores the unit
    ''' text and multiplier for the block.
    ''' </summary>
    Private Sub _Units_0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _Units_0.Click
        PTMainForm.SSTab2.SelectedIndex = 0
        If cmbBlockName.SelectedIndex = -1 Then Exit Sub
        Dim s As String
        If _Units_0.Text = "minutes" Then
            _Units_0.Text = "hours"
            ' In hours the multiplier is stored as 1/60, about 0.016667; in minutes it is 1.
            PT.TestTimeUnits(cmbBlockName.SelectedIndex) = "hrs."
            PT.TimeUnitsMult(cmbBlockName.SelectedIndex) = 1 / 60
            s = "hrs."
            ' Hours are shown to four decimals so the round trip holds. For example, 100 minutes
            ' becomes "1.6667" hours, and converting back gives 100.002, shown as "100.00".
            TestTime.Text = VB6.Format(Val(TestTime.Text) / 60, "0.0000")
            SmoothEveryMins.Text = VB6.Format(Val(SmoothEveryMins.Text) / 60, "0.0000")
            SmoothAfterMins.Text = VB6.Format(Val(SmoothAfterMins.Text) / 60, "0.0000")
            DontSmoothLastMins.Text = VB6.Format(Val(DontSmoothLastMins.Text) / 60, "0.0000")
            DutyOn.Text = VB6.Format(Val(DutyOn.Text) / 60, "0.0000")
            DutyOff.Text = VB6.Format(Val(DutyOff.Text) / 60, "0.0000")

            StepDur.Text = VB6.Format(Val(StepDur.Text) / 60, "0.0000")


            txtILimitAdjMins.Text = VB6.Format(Val(txtILimitAdjMins.Text) / 60, "0.0000")

            txtSSPPeriod.Text = VB6.Format(Val(txtSSPPeriod.Text) / 60, "0.0000")
            txtSSPPeriodFinal.Text = VB6.Format(Val(txtSSPPeriodFinal.Text) / 60, "0.0000")
            txtMinAmpsPeriod.Text = VB6.Format(Val(txtMinAmpsPeriod.Text) / 60, "0.0000")

            txtSSPRateUntil.Text = VB6.Format(Val(txtSSPRateUntil.Text) / 60, "0.0000")
            txtEmailPeriod.Text = VB6.Format(Val(txtEmailPeriod.Text) / 60, "0.0000")
            txtRemoteReportPeriod.Text = VB6.Format(Val(txtRemoteReportPeriod.Text) / 60, "0.0000")
            txtPilotPeriod.Text = VB6.Format(Val(txtPilotPeriod.Text) / 60, "0.0000")

            ' Only the first main-form button still showing minutes is clicked, through
            ' PerformClick, which runs its Click handler as a user click would.
            If PTMainForm.XUnitsBtn.Text = "minutes" Then
                PTMainForm.XUnitsBtn.PerformClick()
            ElseIf PTMainForm.XUnitsBtn2.Text = "minutes" Then
                PTMainForm.XUnitsBtn2.PerformClick()
            End If

        ElseIf _Units_0.Text = "hours" Then
            _Units_0.Text = "minutes"
            PT.TestTimeUnits(cmbBlockName.SelectedIndex) = "mins"
            PT.TimeUnitsMult(cmbBlockName.SelectedIndex) = 1

            s = "mins."
            ' Hours back to minutes multiplies by 60 and shows two decimals. For example, "1.5000"
            ' becomes "90.00".
            TestTime.Text = VB6.Format(Val(TestTime.Text) * 60, "0.00")
            SmoothEveryMins.Text = VB6.Format(Val(SmoothEveryMins.Text) * 60, "0.00")
            SmoothAfterMins.Text = VB6.Format(Val(SmoothAfterMins.Text) * 60, "0.00")
            DontSmoothLastMins.Text = VB6.Format(Val(DontSmoothLastMins.Text) * 60, "0.00")
            DutyOn.Text = VB6.Format(Val(DutyOn.Text) * 60, "0.00")
            DutyOff.Text = VB6.Format(Val(DutyOff.Text) * 60, "0.00")

            StepDur.Text = VB6.Format(Val(StepDur.Text) * 60, "0.00")

            txtEmailPeriod.Text = VB6.Format(Val(txtEmailPeriod.Text) * 60, "0.00")
            txtRemoteReportPeriod.Text = VB6.Format(Val(txtRemoteReportPeriod.Text) * 60, "0.00")

            txtILimitAdjMins.Text = VB6.Format(Val(txtILimitAdjMins.Text) * 60, "0.00")

            txtSSPPeriod.Text = VB6.Format(Val(txtSSPPeriod.Text) * 60, "0.00")
            txtSSPPeriodFinal.Text = VB6.Format(Val(txtSSPPeriodFinal.Text) * 60, "0.00")
            txtMinAmpsPeriod.Text = VB6.Format(Val(txtMinAmpsPeriod.Text) * 60, "0.00")

            txtSSPRateUntil.Text = VB6.Format(Val(txtSSPRateUntil.Text) * 60, "0.00")

            txtPilotPeriod.Text = VB6.Format(Val(txtPilotPeriod.Text) * 60, "0.0000")

            If PTMainForm.XUnitsBtn.Text = "hours" Then
                PTMainForm.XUnitsBtn.PerformClick()
            ElseIf PTMainForm.XUnitsBtn2.Text = "hours" Then
                PTMainForm.XUnitsBtn2.PerformClick()
            End If

        ElseIf _Units_0.Text = "seconds" Then

            ' Seconds also land on minutes, with each field divided by 60 (90 seconds shows
            ' "1.50"). The main-form unit buttons are not touched on this path.
            _Units_0.Text = "minutes"
            PT.TestTimeUnits(cmbBlockName.SelectedIndex) = "mins"
            PT.TimeUnitsMult(cmbBlockName.SelectedIndex) = 1

            s = "mins."
            TestTime.Text = VB6.Format(Val(TestTime.Text) / 60, "0.00")

            txtEmailPeriod.Text = VB6.Format(Val(txtEmailPeriod.Text) / 60, "0.00")
            txtRemoteReportPeriod.Text = VB6.Format(Val(txtRemoteReportPeriod.Text) / 60, "0.00")

            SmoothEveryMins.Text = VB6.Format(Val(SmoothEveryMins.Text) / 60, "0.00")
            SmoothAfterMins.Text = VB6.Format(Val(SmoothAfterMins.Text) / 60, "0.00")
            DontSmoothLastMins.Text = VB6.Format(Val(DontSmoothLastMins.Text) / 60, "0.00")
            DutyOn.Text = VB6.Format(Val(DutyOn.Text) / 60, "0.00")
            DutyOff.Text = VB6.Format(Val(DutyOff.Text) / 60, "0.00")
            StepDur.Text = VB6.Format(Val(StepDur.Text) / 60, "0.00")

            txtILimitAdjMins.Text = VB6.Format(Val(txtILimitAdjMins.Text) / 60, "0.00")

            txtSSPPeriod.Text = VB6.Format(Val(txtSSPPeriod.Text) / 60, "0.00")
            txtSSPPeriodFinal.Text = VB6.Format(Val(txtSSPPeriodFinal.Text) / 60, "0.00")
            txtMinAmpsPeriod.Text = VB6.Format(Val(txtMinAmpsPeriod.Text) / 60, "0.00")

            txtSSPRateUntil.Text = VB6.Format(Val(txtSSPRateUntil.Text) / 60, "0.00")

            txtPilotPeriod.Text = VB6.Format(Val(txtPilotPeriod.Text) / 60, "0.0000")
        End If

        ' All the unit labels and the group caption show "hrs." or "mins.", while PT.TestTimeUnits
        ' stores "hrs." or "mins" without the period.
        _TimeUnits_0.Text = s
        _TimeUnits_1.Text = s
        _TimeUnits_2.Text = s
        _TimeUnits_3.Text = s
        _TimeUnits_4.Text = s
        _TimeUnits_5.Text = s
        _TimeUnits_6.Text = s
        _TimeUnits_8.Text = s

        _TimeUnits_10.Text = s
        _TimeUnits_11.Text = s
        _TimeUnits_12.Text = s
        Label57.Text = s
        GroupBox22.Text = "Measurement Spacing(" & s & ")"

        Label59.Text = s

    End Sub
    ''' <summary>
    ''' Toggles between Vrms and Watts using P = V²/R and V = √(P·R), with R taken from NomImp. For
    ''' example, 20 Vrms at 8 ohms gives 400/8 = "50.00" W, and converting back gives √(50·8) =
    ''' "20.00".
    ''' </summary>
    Private Sub _Units_1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _Units_1.Click
        Dim Y As Object
        If cmbBlockName.SelectedIndex = -1 Then Exit Sub
        If _Units_1.Text = "Vrms" Then
            _Units_1.Text = "Watts"
            ' With NomImp at zero the values are left unconverted, but the unit label still
            ' toggles.
            If Val(NomImp.Text) <> 0 Then
                Pwr.Text = Format((Val(Pwr.Text) ^ 2) / Val(NomImp.Text), "0.00")
                fpwr.Text = Format((Val(fpwr.Text) ^ 2) / Val(NomImp.Text), "0.00")
            End If
        ElseIf _Units_1.Text = "Watts" Then
            _Units_1.Text = "Vrms"
            If Val(NomImp.Text) <> 0 Then
                Pwr.Text = Format((Val(Pwr.Text) * Val(NomImp.Text)) ^ 0.5, "0.00")
                fpwr.Text = Format((Val(fpwr.Text) * Val(NomImp.Text)) ^ 0.5, "0.00")
            End If
        End If

        ' Every label in PowerUnits shows the new unit, and the unit is then stored for the block,
        ' even if the values were not converted.
        For Y = 0 To PowerUnits.Count - 1
            PowerUnits(Y).Text = _Units_1.Text
        Next Y

        PT.PowerUnits(cmbBlockName.SelectedIndex) = _Units_1.Text

    End Sub
    ''' <summary>
    ''' Opens the comments form; nothing is passed to it here.
    ''' </summary>
    Private Sub Button3_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        frmcomments.Show()
    End Sub

    ''' <summary>
    ''' Smoothing is refused while the power ramp or duty cycling is on, and the box unchecks
    ''' itself. That reset re-enters this handler on the unchecked path, which does nothing, and the
    ''' CheckStateChanged handler then sees the box unchecked.
    ''' </summary>
    Private Sub chkDataSmooth_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDataSmooth.CheckedChanged
        If chkDataSmooth.Checked = True Then
            If chkPwrRamp.Checked = True Or chkDutyCycling.Checked = True Then
                frmMyOKBox.Label1.Text = "Cannot use Data Smoothing with Duty Cycling or Power Ramp."
                frmMyOKBox.Show()
                frmMyOKBox.BringToFront()
                chkDataSmooth.Checked = False
                Exit Sub
            End If
        End If

    End Sub

    ''' <summary>
    ''' Mirrors the smoothing check from the duty-cycling side. Duty cycling and the power ramp may
    ''' still be on together.
    ''' </summary>
    Private Sub chkDutyCycling_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDutyCycling.CheckedChanged
        If chkDutyCycling.Checked = True Then
            If chkDataSmooth.Checked = True Then
                frmMyOKBox.Label1.Text = "Duty Cycling cannot be used when Data Reduction is in enabled."
                frmMyOKBox.Show()
                frmMyOKBox.BringToFront()
                chkDutyCycling.Checked = False
                Exit Sub

            End If
        End If

    End Sub

    ''' <summary>
    ''' Mirrors the smoothing check from the ramp side, so whichever box is checked second is the
    ''' one that gets reset.
    ''' </summary>
    Private Sub chkPwrRamp_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPwrRamp.CheckedChanged
        If chkPwrRamp.Checked = True Then
            If chkDataSmooth.Checked = True Then
                frmMyOKBox.Label1.Text = "Power Ramp cannot be used when Data Reduction is in enabled."
                frmMyOKBox.Show()
                frmMyOKBox.BringToFront()
                chkPwrRamp.Checked = False
                Exit Sub

            End If
        End If


    End Sub

    ''' <summary>
    ''' The smoothing fields follow the box, and the choice is stored for the selected block, which
    ''' the run reads to reduce its data. While the box is locked the fields stay locked too.
    ''' </summary>
    Private Sub chkDataSmooth_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDataSmooth.CheckStateChanged
        SmoothEveryMins.Enabled = chkDataSmooth.Checked And chkDataSmooth.Enabled
        SmoothAfterMins.Enabled = chkDataSmooth.Checked And chkDataSmooth.Enabled
        DontSmoothLastMins.Enabled = chkDataSmooth.Checked And chkDataSmooth.Enabled

        ' The enable step runs before this guard, so the smoothing fields follow the box even when
        ' no block is selected.
        If cmbBlockName.SelectedIndex = -1 Then Exit Sub
        PT.UseDataSmooth(cmbBlockName.SelectedIndex) = chkDataSmooth.Checked
    End Sub

    ''' <summary>
    ''' The duty on and off times follow the box. SaveBlock stores the choice, so nothing is stored
    ''' here; FillBlockFormValues clears this box before it selects the next block.
    ''' </summary>
    Private Sub chkDutyCycling_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDutyCycling.CheckStateChanged
        DutyOn.Enabled = chkDutyCycling.Checked And chkDutyCycling.Enabled
        DutyOff.Enabled = chkDutyCycling.Checked And chkDutyCycling.Enabled
    End Sub

    ''' <summary>
    ''' The final power, step, step time, step units and the sync box follow the box. As with duty
    ''' cycling, SaveBlock stores the choice.
    ''' </summary>
    Private Sub chkPwrRamp_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPwrRamp.CheckStateChanged
        ' Disabling chkSyncRampDuty leaves its Checked state alone, so PT.FollowDutyCycle keeps
        ' its last value when the ramp is turned off.
        fpwr.Enabled = chkPwrRamp.Checked And chkPwrRamp.Enabled
        PStep.Enabled = chkPwrRamp.Checked And chkPwrRamp.Enabled
        StepDur.Enabled = chkPwrRamp.Checked And chkPwrRamp.Enabled
        btnPowerStep.Enabled = chkPwrRamp.Checked And chkPwrRamp.Enabled
        chkSyncRampDuty.Enabled = chkPwrRamp.Checked And chkPwrRamp.Enabled
    End Sub

    ''' <summary>
    ''' Stores for the selected block whether the power ramp follows the duty cycle.
    ''' </summary>
    Private Sub chkSyncRampDuty_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSyncRampDuty.CheckStateChanged
        ' With no block selected, the sync choice changes only the box and nothing is stored.
        If cmbBlockName.SelectedIndex = -1 Then Exit Sub
        PT.FollowDutyCycle(cmbBlockName.SelectedIndex) = chkSyncRampDuty.Checked
    End Sub

    ''' <summary>
    ''' Shows the SSP data window and brings it in front of this form; no block index is passed to
    ''' it here.
    ''' </summary>
    Private Sub btnSSPMon_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSSPMon.Click

        SSPData_MDI.Show()
        SSPData_MDI.BringToFront()


    End Sub


End Class
