' Copies one block's stored test settings into the controls of the block-editing form, and writes
' some edited fields back into storage as the user types. FillBlockFormValues fills every field
' for the block index it is given and sets cmbBlockName.SelectedIndex to that block. The
' TextChanged handlers then use that selected index to choose which block's entry to update. Each
' handler exits when no block is selected (index -1), so it never indexes the arrays with -1.
' Displayed times are stored values multiplied by TimeUnitsMult for the block.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Imports Microsoft.Win32
Imports Microsoft.DirectX.DirectSound
Imports System.Net.Mail
Imports System.Threading

Partial Friend Class PTBlock
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills the form from the values stored at index BlockNum. The time-unit multiplier is settled
    ''' first because most time fields are multiplied by it. The block list is then rebuilt, and the
    ''' method exits early when no blocks exist. After that the remaining fields are filled, with
    ''' later steps overriding earlier ones for tone-burst signals. BlockNum must be a valid block
    ''' index whenever TotBlocks is above zero.
    ''' </summary>
    Private Sub FillBlockFormValues(ByVal BlockNum As Short)

        Dim Units As String
        ' Holds the width of one frequency bin, which is the sample rate divided by the record
        ' length in samples.
        Dim i As Single
        Dim j, k As Short

        ' These boxes are cleared first so they show unchecked if the method exits at the
        ' TotBlocks check. Otherwise they are set again near the end.
        chkDutyCycling.Checked = False
        chkPwrRamp.Checked = False

        '***Fill the information for it.
        If PT.TimeUnitsMult(BlockNum) = 0 Or PT.TimeUnitsMult(BlockNum) = 1 Then
            PT.TimeUnitsMult(BlockNum) = 1
            Units = "mins."
            _Units_0.Text = "minutes"
        Else
            If Math.Abs(PT.TimeUnitsMult(BlockNum) - (1 / 60)) < 0.0001 Then
                Units = "hrs."
                _Units_0.Text = "hours"
            Else
                If PT.TimeUnitsMult(BlockNum) = 60 Then
                    Units = "secs"
                    _Units_0.Text = "seconds"
                End If
            End If
        End If
        _TimeUnits_0.Text = Units
        _TimeUnits_1.Text = Units
        _TimeUnits_2.Text = Units
        _TimeUnits_3.Text = Units
        _TimeUnits_4.Text = Units
        _TimeUnits_5.Text = Units
        _TimeUnits_6.Text = Units
        _TimeUnits_8.Text = Units
        _TimeUnits_10.Text = Units
        _TimeUnits_11.Text = Units
        _TimeUnits_12.Text = Units
        Label57.Text = Units
        GroupBox22.Text = "Measurement Spacing(" & Units & ")"
        Label59.Text = Units
        cmbRecPeriod.Items.Clear()
        ' Offers record lengths of 2^12 to 2^16 samples, shown as seconds. With a sample rate of
        ' 48000, 4096 samples gives "0.09" and 65536 gives "1.37".
        For j = 12 To 16
            cmbRecPeriod.Items.Add(Format((2 ^ j) / AxisInfo.SampRate, "0.00"))
        Next
        cmbMTRecLength.Items.Clear()
        For j = 12 To 16
            cmbMTRecLength.Items.Add(Format((2 ^ j) / AxisInfo.SampRate, "0.00"))
        Next
        ' Shows the block's own record length in seconds. It may not match any list entry exactly,
        ' in which case it is simply shown as text.
        cmbRecPeriod.Text = Format(PT.RecSamples(BlockNum) / AxisInfo.SampRate, "0.00")

        '***Blank the name combo if we are asked to do so.
        If Not ChangingBlockNameText Then
            cmbBlockName.Items.Clear()
            For j = 0 To PT.TotBlocks - 1
                cmbBlockName.Items.Add((Trim(PT.BlockName(j))))
            Next
        End If

        '***Set the power step units display.
        If Trim(PT.PwrStepUnits(BlockNum)) = "" Then
            btnPowerStep.Text = "W"
        Else
            btnPowerStep.Text = PT.PwrStepUnits(BlockNum)
        End If

        ' With no blocks, setting SelectedIndex below would be out of range, so the rest of the
        ' form is left as it is.
        If PT.TotBlocks = 0 Then Exit Sub

        '***Set the selection index for us.
        cmbBlockName.SelectedIndex = BlockNum

        '***Load up the rest of the board
        On Error Resume Next
        cmbTestSignal.Text = Trim(PT.SignalName(BlockNum))
        NomImp.Text = Str(PT.NomImp(BlockNum))
        TestTime.Text = Str(PT.TotTestTime(BlockNum) * PT.TimeUnitsMult(BlockNum))
        _Fsa_0.Text = PT.NomRes(BlockNum)

        ' Converts the minimum impedance search bin to a frequency using (bin - 1) * binWidth. At
        ' 48000 samples per second and 4096 samples, the bin width is about 11.72, so bin 5 shows
        ' "46.9". Impp_TextChanged applies the inverse.
        i = AxisInfo.SampRate / (PT.RecSamples(BlockNum))
        _Impp_0.Text = VB6.Format((PT.MinImpSearchBin(BlockNum) - 1) * i, "0.#")

        _txtCurrentLimit_0.Text = PT.BlkLowCurrentLimit(BlockNum)
        _txtCurrentLimit_1.Text = PT.BlkHighCurrentLimit(BlockNum)

        CustName.Text = Trim(PT.CustName(BlockNum))
        Spec.Text = Trim(PT.Spec(BlockNum))
        EngName.Text = Trim(PT.EngName(BlockNum))
        StartDate.Text = Trim(PT.StartDate(BlockNum))
        Project.Text = Trim(PT.Project(BlockNum))
        PN.Text = Trim(PT.PartNum(BlockNum))

        chkCurrentMonitor.Checked = CBool(PT.UseCurrMon(BlockNum))
        chkAutoAdjCurrent.Checked = (PT.AutoAdjCurrMon(BlockNum) <> 0)
        ' The stored value becomes a CheckState: 0 is Unchecked, 1 is Checked and 2 is
        ' Indeterminate.
        chkMinAmpsReading.CheckState = CType(CInt(PT.CheckMinMaxCurrentReading(BlockNum)), CheckState)
        chkVoltCorrection.Checked = PT.UseVoltageCorrection(BlockNum)
        chkShutDownMaxVC.Checked = PT.ShutDownIfMaxVCExceeded(BlockNum)
        txtMaxVC.Text = PT.MaxVC(BlockNum).ToString
        cmbVoltTC.Text = PT.VCTimeConstant(BlockNum).ToString
        txtMinAmps.Text = CStr(PT.MinMaxAmpsLimit(BlockNum))
        txtMinAmpsPeriod.Text = CStr(PT.MinAmpsPeriod(BlockNum) * PT.TimeUnitsMult(BlockNum))
        cmbMTSpacing.Text = "Third"
        chkSaveVoltageData.Checked = PT.LogVoltage(BlockNum)
        txtMTVoltage.Text = PT.SSPVoltage(BlockNum)
        cmbMTRecLength.Text = Format(PT.MTRecLength(BlockNum) / AxisInfo.SampRate, "0.00")
        txtSSPPeriod.Text = PT.SSPInitialRate(BlockNum) * PT.TimeUnitsMult(BlockNum)
        txtSSPPeriodFinal.Text = PT2.SSPFinalRate(BlockNum) * PT.TimeUnitsMult(BlockNum)
        txtSSPSpacingMultiplier.Text = PT2.SSPSpacingMult(BlockNum)
        txtSSPRateUntil.Text = PT2.SSPInitialRateUntil(BlockNum) * PT.TimeUnitsMult(BlockNum)
        txtMTFreqLow.Text = PT.MTFLow(BlockNum)
        txtMTFreqHigh.Text = PT.MTFHigh(BlockNum)
        txtMTHiResFreqHigh.Text = PT2.MTHiResFHigh(BlockNum)
        txtMTHiResFreqLow.Text = PT2.MTHiResFLow(BlockNum)
        txtSSPNomF0.Text = PT2.NomF0(BlockNum)
        txtMms.Text = PT2.Mms(BlockNum)
        DutyOff.Text = CStr(PT.DutyOff(BlockNum) * PT.TimeUnitsMult(BlockNum))
        DutyOn.Text = CStr(PT.DutyOn(BlockNum) * PT.TimeUnitsMult(BlockNum))
        PStep.Text = CStr(PT.PwrStep(BlockNum))

        ' A blank unit is treated as Watts. For Vrms, the stored power is shown as sqrt(P *
        ' NomImp), so 10 into a nominal impedance of 8 shows "8.94".
        If Trim(PT.PowerUnits(BlockNum)) = "" Or Trim(PT.PowerUnits(BlockNum)) = "Watts" Then
            For j = 0 To PowerUnits.Count - 1
                PowerUnits(j).Text = "Watts"
            Next
            _Units_1.Text = "Watts"
            Pwr.Text = VB6.Format(PT.InitPower(BlockNum), "0.00")
            fpwr.Text = VB6.Format(PT.FinalPwr(BlockNum), "0.00")
        ElseIf Trim(PT.PowerUnits(BlockNum)) = "Vrms" Then
            For j = 0 To PowerUnits.Count - 1
                PowerUnits(j).Text = "Vrms"
            Next
            _Units_1.Text = "Vrms"
            If SignalIsToneBurst(BlockNum) Then
                Pwr.Text = VB6.Format((PT.InitPower(BlockNum) * PT.NomImp(BlockNum)) ^ 0.5, "0.00")
                fpwr.Text = VB6.Format((PT.FinalPwr(BlockNum) * PT.NomImp(BlockNum)) ^ 0.5, "0.00")

            Else
                Pwr.Text = VB6.Format((PT.InitPower(BlockNum) * PT.NomImp(BlockNum)) ^ 0.5, "0.00")
                fpwr.Text = VB6.Format((PT.FinalPwr(BlockNum) * PT.NomImp(BlockNum)) ^ 0.5, "0.00")
            End If

        End If
        StepDur.Text = CStr(PT.StepDur(BlockNum) * PT.TimeUnitsMult(BlockNum))

        SmoothAfterMins.Text = CStr(PT.SmoothAfterMins(BlockNum) * PT.TimeUnitsMult(BlockNum))
        SmoothEveryMins.Text = CStr(PT.SmoothEveryMins(BlockNum) * PT.TimeUnitsMult(BlockNum))
        DontSmoothLastMins.Text = CStr(PT.DontSmoothEnd(BlockNum) * PT.TimeUnitsMult(BlockNum))
        txtILimitAdjMins.Text = (PT.CurrentAdjustMins(BlockNum) * PT.TimeUnitsMult(BlockNum)).ToString

        If PT.ReduceToPeak(BlockNum) Then
            optDataReducePeak.Checked = True
            optDataReduceRms.Checked = False
        Else
            optDataReducePeak.Checked = False
            optDataReduceRms.Checked = True
        End If

        ' The final state of chkSyncRampDuty comes from the FollowDutyCycle assignment further
        ' down, which runs after this one.
        If PT.SyncPwrRampAndDutyOn(BlockNum) Then
            chkSyncRampDuty.Checked = True
        Else
            chkSyncRampDuty.Checked = False
        End If

        TBRmsRefV.Text = CStr(PT.TBPeakV(BlockNum))
        txtRemoteReportPeriod.Text = CStr(PT.RemoteReportPeriod(BlockNum) * PT.TimeUnitsMult(BlockNum))

        chkEmailonFailure.Checked = PT.EmailOnFailure(BlockNum)
        txtAdjustPeakPercent.Text = CStr(PT.PercentOverCurrentAdjust(BlockNum))

        txtEmailPeriod.Text = CStr(PT.EmailNotifyPeriod(BlockNum) * PT.TimeUnitsMult(BlockNum))

        ' Replaces the test time written earlier with a three-decimal value.
        TestTime.Text = Format(PT.TotTestTime(BlockNum) * PT.TimeUnitsMult(BlockNum), "0.000")

        ' For tone-burst signals, the power fields switch to voltage labels, the final value is
        ' shown unconverted, and the reference voltage comes from BlkVoltage. This overrides the
        ' Watts/Vrms display set above.
        If SignalIsToneBurst(BlockNum) Then
            btnPowerStep.Text = "Volts"
            _PowerUnits_1.Text = "Vpeak"
            fpwr.Text = VB6.Format(PT.FinalPwr(cmbBlockName.SelectedIndex), "0.00")
            TBRmsRefV.Text = PT.BlkVoltage(cmbBlockName.SelectedIndex)
        Else
            If Trim(PT.PowerUnits(BlockNum)) = "" Or Trim(PT.PowerUnits(BlockNum)) = "Watts" Then
                For k = 0 To PowerUnits.Count - 1
                    PowerUnits(k).Text = "Watts"
                Next
                _Units_1.Text = "Watts"
                Pwr.Text = VB6.Format(PT.InitPower(cmbBlockName.SelectedIndex), "0.00")
                fpwr.Text = VB6.Format(PT.FinalPwr(cmbBlockName.SelectedIndex), "0.00")
            ElseIf Trim(PT.PowerUnits(BlockNum)) = "Vrms" Then
                For k = 0 To PowerUnits.Count - 1
                    PowerUnits(k).Text = "Vrms"
                Next
                _Units_1.Text = "Vrms"
                Pwr.Text = VB6.Format((PT.InitPower(cmbBlockName.SelectedIndex) * PT.NomImp(cmbBlockName.SelectedIndex)) ^ 0.5, "0.00")
                fpwr.Text = VB6.Format((PT.FinalPwr(cmbBlockName.SelectedIndex) * PT.NomImp(cmbBlockName.SelectedIndex)) ^ 0.5, "0.00")
            End If
        End If

        ' Setting RowCount to 1 cuts the grid down to a single row. Then each non-blank address in
        ' slots 0 to 100 for the block is added as its own row, and blank slots are skipped.
        DataGridView1.SelectAll()
        DataGridView1.RowCount = 1
        For j = 0 To 100
            If Trim(ReportingAddresses(cmbBlockName.SelectedIndex, j)) <> "" Then
                DataGridView1.Rows.Add(ReportingAddresses(cmbBlockName.SelectedIndex, j))
            End If
        Next

        ' A value of 1 selects the full model and 0 selects the not-full model. Any other value
        ' selects the Re-only option.
        If PT.FullSSPModel(cmbBlockName.SelectedIndex) = 1 Then
            RadFullSSPModel.Checked = True
            RadNotFullSSPModel.Checked = False
            RadReOnly.Checked = False
        Else
            If PT.FullSSPModel(cmbBlockName.SelectedIndex) = 0 Then
                RadFullSSPModel.Checked = False
                RadNotFullSSPModel.Checked = True
                RadReOnly.Checked = False
            Else
                RadFullSSPModel.Checked = False
                RadNotFullSSPModel.Checked = False
                RadReOnly.Checked = True
            End If
        End If

        If PT.MTSigCol(cmbBlockName.SelectedIndex) = 1 Then
            RBMTSigColPink.Checked = True
            RBMTSigColWhite.Checked = False
        Else
            RBMTSigColPink.Checked = False
            RBMTSigColWhite.Checked = True
        End If

        If PT.UseSSPMon(BlockNum) = 1 Then
            chkSSPMon.CheckState = CheckState.Checked
        Else
            chkSSPMon.CheckState = CheckState.Unchecked
        End If

        ' With the pilot tone enabled, an averaging count of zero or below is shown as 1.
        If PT2.CheckImpWithPilotTone(BlockNum) Then
            chkUsePilotTone.Checked = True
            txtPilotFreq.Text = PT2.PilotToneFreq(BlockNum)
            txtPilotPeriod.Text = PT2.PilotTonePeriod(BlockNum) * PT.TimeUnitsMult(BlockNum)
            txtPilotVoltage.Text = PT2.PilotToneVoltage(BlockNum)
            If PT.RefImpAvgs(BlockNum) > 0 Then
                txtRefImpAvgs.Text = CInt(PT.RefImpAvgs(BlockNum))
            Else
                txtRefImpAvgs.Text = CStr(1)
            End If
            If PT.MeasureVCTemp(BlockNum) = True Then
                ' Fills the voice-coil fields from every channel whose block number equals
                ' BlockNum. When several channels match, the last one in channel order is what
                ' stays on screen.
                For j = 0 To maxchannels - 1
                    If PT.Block(j) = BlockNum Then
                        TxtR0.Text = PT.VCR0(j)
                        txtT0.Text = PT.VCT0(j)
                        txtTempCoef.Text = PT.VCWireTempCoef(j)
                        chkCalcVCTemp.Checked = PT.MeasureVCTemp(j)
                    End If
                Next
            End If
        Else
            chkUsePilotTone.Enabled = False
            chkUsePilotTone.Checked = False
            txtPilotFreq.Text = ""
            txtPilotPeriod.Text = ""
            txtPilotVoltage.Text = ""
        End If

        '*Also set up the Vc monitor info for the group. 
        If PT.VCTempMon(BlockNum) Then
            txtT0.Text = PT.VCT0(BlockNum).ToString
            TxtR0.Text = PT.VCR0(BlockNum).ToString
            chkCalcVCTemp.Checked = True
            ' The "use first impedance reading" box is checked when either stored first reading is
            ' still zero.
            If PT.VCRO_FirstRefImpReading(BlockNum) = 0 Or PT.VCRO_FirstReReading(BlockNum) = 0 Then
                chkUseFirstImpReadingForVCCalc.Checked = True
            Else
                chkUseFirstImpReadingForVCCalc.Checked = False
            End If

            txtTempCoef.Text = PT.VCWireTempCoef(BlockNum)
            txtRefImpAvgs.Text = CInt(PT.RefImpAvgs(BlockNum))
            If Val(PT.RefImpAvgs(BlockNum)) = 0 Then
                txtRefImpAvgs.Text = "1"
            End If
        Else
            chkCalcVCTemp.Checked = False
            txtT0.Text = ""
            TxtR0.Text = ""
            chkUseFirstImpReadingForVCCalc.Checked = False
        End If

        If PT.UseDataSmooth(cmbBlockName.SelectedIndex) Then
            chkDataSmooth.CheckState = CheckState.Checked
        Else
            chkDataSmooth.CheckState = CheckState.Unchecked
        End If

        If PT.UseDutyCycle(cmbBlockName.SelectedIndex) Then
            chkDutyCycling.CheckState = CheckState.Checked
        Else
            chkDutyCycling.CheckState = CheckState.Unchecked
        End If

        If PT.UsePwrRamp(cmbBlockName.SelectedIndex) Then
            chkPwrRamp.CheckState = CheckState.Checked
        Else
            chkPwrRamp.CheckState = CheckState.Unchecked
        End If

        If PT.FollowDutyCycle(cmbBlockName.SelectedIndex) Then
            chkSyncRampDuty.CheckState = CheckState.Checked
        Else
            chkSyncRampDuty.CheckState = CheckState.Unchecked
        End If

        SignalList.Items.Clear()
        If PT2.UseSignalList(cmbBlockName.SelectedIndex) Then
            chkUseSignalList.Checked = True
            ' When NumSignalsInList is 0 the range is 0 to -1, so no items are added. Empty slots
            ' are skipped.
            For j = 0 To CShort(PT2.NumSignalsInList(cmbBlockName.SelectedIndex) - 1)
                If SignalListArray(cmbBlockName.SelectedIndex, j) IsNot Nothing Then
                    SignalList.Items.Add(SignalListArray(cmbBlockName.SelectedIndex, j))
                End If
            Next
        Else
            chkUseSignalList.Checked = False
        End If

    End Sub

    Private Sub Form_Terminate_Renamed()

        ' Passes control element 0 as the sender, so Command1_Click runs as if the first button
        ' had been pressed.
        Command1_Click(Command1.Item(0), New System.EventArgs())
    End Sub

    Private Sub Fsa_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Fsa.TextChanged
        Dim Index As Short = Fsa.GetIndex(eventSender)

        If cmbBlockName.SelectedIndex = -1 Then Exit Sub

        ' Val reads the leading number of the text, so "12abc" stores 12 and empty text stores 0.
        PT.NomRes(cmbBlockName.SelectedIndex) = CSng(Val(_Fsa_0.Text))

    End Sub

    Private Sub Impp_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Impp.TextChanged
        Dim Index As Short = Impp.GetIndex(eventSender)

        Dim i As Single

        If cmbBlockName.SelectedIndex = -1 Then Exit Sub

        ' Reverses the conversion in FillBlockFormValues: bin = frequency / binWidth + 1. With a
        ' bin width of 11.72, entering 46.9 gives 5.0, and CShort rounds this to 5.
        i = AxisInfo.SampRate / (PT.RecSamples(cmbBlockName.SelectedIndex))

        If Index = 0 Then
            PT.MinImpSearchBin(cmbBlockName.SelectedIndex) = CShort(Val(_Impp_0.Text) / i + 1)
        End If

    End Sub

    Public Sub mnuExit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuExit.Click

        '***Run the command 1 click, then close this form.
        Command1_Click(_Command1_1, New System.EventArgs())
        Me.Close()
        PTMainForm.BringToFront()

    End Sub

    Private Sub NomImp_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles NomImp.TextChanged

        If cmbBlockName.SelectedIndex = -1 Then Exit Sub

        If SkipBlockName Then Exit Sub

        ' Marks the block's signal as changed when the entered impedance differs from the stored
        ' one. The flag is set again unconditionally at the end of the method anyway.
        If PT.NomImp(cmbBlockName.SelectedIndex) <> Val(NomImp.Text) Then
            SignalChange(cmbBlockName.SelectedIndex) = True
        End If

        If Val(Pwr.Text) < 0 Then
            Pwr.Text = "0"
        End If

        ' Writing "0" into the box raises TextChanged again, so this handler re-enters once with a
        ' non-negative value.
        If Val(NomImp.Text) < 0 Then
            NomImp.Text = "0"
        End If

        Debug.Print(NomImp.Text)

        SignalChange(cmbBlockName.SelectedIndex) = True
    End Sub

    Private Sub PN_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PN.TextChanged

        If cmbBlockName.SelectedIndex = -1 Then Exit Sub

        ' Stores the text exactly as typed. FillBlockFormValues trims it when showing it.
        PT.PartNum(cmbBlockName.SelectedIndex) = PN.Text
    End Sub

    Private Sub Project_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Project.TextChanged

        If cmbBlockName.SelectedIndex = -1 Then Exit Sub

        PT.Project(cmbBlockName.SelectedIndex) = Project.Text
    End Sub

    Private Sub Pwr_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Pwr.TextChanged
        ' Once SkipBlockName is checked, the handler makes no further changes.
        On Error Resume Next

        If SkipBlockName Then Exit Sub

    End Sub
End Class
