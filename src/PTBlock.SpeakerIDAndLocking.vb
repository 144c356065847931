' Reads or writes one of twenty-four per-channel controls, chosen by a numeric index, and switches
' off most of the form's setup controls. GetIDText and SetIDText map an index to the matching
' _SpkrID_ box, and SetSensorCheckstate maps it to the matching chkTH box. All three use the same
' If/ElseIf ladder, so an index that matches none of 0 through 22 always lands on control 23.
' LockBoxes disables configuration inputs one by one and also calls EnableCheckBox and
' EnableSpkrID once per channel up to maxchannels.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.IO.Ports
Imports System.IO.File
Imports System.Math
Partial Friend Class PTBlock
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
    ''' <summary>
    ''' Disabled by LockBoxes together with _Units_0.
    ''' </summary>
    Public WithEvents _Units_1 As System.Windows.Forms.Button
#End Region

    Public Function GetIDText(ByVal I) As String

        If I = 0 Then
            GetIDText = _SpkrID_0.Text
        ElseIf I = 1 Then
            GetIDText = _SpkrID_1.Text
        ElseIf I = 2 Then
            GetIDText = _SpkrID_2.Text
        ElseIf I = 3 Then
            GetIDText = _SpkrID_3.Text
        ElseIf I = 4 Then
            GetIDText = _SpkrID_4.Text
        ElseIf I = 5 Then
            GetIDText = _SpkrID_5.Text
        ElseIf I = 6 Then
            GetIDText = _SpkrID_6.Text
        ElseIf I = 7 Then
            GetIDText = _SpkrID_7.Text
        ElseIf I = 8 Then
            GetIDText = _SpkrID_8.Text
        ElseIf I = 9 Then
            GetIDText = _SpkrID_9.Text
        ElseIf I = 10 Then
            GetIDText = _SpkrID_10.Text
        ElseIf I = 11 Then
            GetIDText = _SpkrID_11.Text
        ElseIf I = 12 Then
            GetIDText = _SpkrID_12.Text
        ElseIf I = 13 Then
            GetIDText = _SpkrID_13.Text
        ElseIf I = 14 Then
            GetIDText = _SpkrID_14.Text
        ElseIf I = 15 Then
            GetIDText = _SpkrID_15.Text
        ElseIf I = 16 Then
            GetIDText = _SpkrID_16.Text
        ElseIf I = 17 Then
            GetIDText = _SpkrID_17.Text
        ElseIf I = 18 Then
            GetIDText = _SpkrID_18.Text
        ElseIf I = 19 Then
            GetIDText = _SpkrID_19.Text
        ElseIf I = 20 Then
            GetIDText = _SpkrID_20.Text
        ElseIf I = 21 Then
            GetIDText = _SpkrID_21.Text
        ElseIf I = 22 Then
            GetIDText = _SpkrID_22.Text
        Else
            GetIDText = _SpkrID_23.Text
        End If

    End Function
    Public Sub SetIDText(ByVal I As Short, ByVal ChLab As String)

        If I = 0 Then
            _SpkrID_0.Text = ChLab
        ElseIf I = 1 Then
            _SpkrID_1.Text = ChLab
        ElseIf I = 2 Then
            _SpkrID_2.Text = ChLab
        ElseIf I = 3 Then
            _SpkrID_3.Text = ChLab
        ElseIf I = 4 Then
            _SpkrID_4.Text = ChLab
        ElseIf I = 5 Then
            _SpkrID_5.Text = ChLab
        ElseIf I = 6 Then
            _SpkrID_6.Text = ChLab
        ElseIf I = 7 Then
            _SpkrID_7.Text = ChLab
        ElseIf I = 8 Then
            _SpkrID_8.Text = ChLab
        ElseIf I = 9 Then
            _SpkrID_9.Text = ChLab
        ElseIf I = 10 Then
            _SpkrID_10.Text = ChLab
        ElseIf I = 11 Then
            _SpkrID_11.Text = ChLab
        ElseIf I = 12 Then
            _SpkrID_12.Text = ChLab
        ElseIf I = 13 Then
            _SpkrID_13.Text = ChLab
        ElseIf I = 14 Then
            _SpkrID_14.Text = ChLab
        ElseIf I = 15 Then
            _SpkrID_15.Text = ChLab
        ElseIf I = 16 Then
            _SpkrID_16.Text = ChLab
        ElseIf I = 17 Then
            _SpkrID_17.Text = ChLab
        ElseIf I = 18 Then
            _SpkrID_18.Text = ChLab
        ElseIf I = 19 Then
            _SpkrID_19.Text = ChLab
        ElseIf I = 20 Then
            _SpkrID_20.Text = ChLab
        ElseIf I = 21 Then
            _SpkrID_21.Text = ChLab
        ElseIf I = 22 Then
            _SpkrID_22.Text = ChLab
        Else
            _SpkrID_23.Text = ChLab
        End If

    End Sub

    ''' <summary>
    ''' Uses the same index-to-control ladder as SetIDText, with chkTH0 through chkTH23. In Windows
    ''' Forms, assigning Checked a value different from the current one raises that box's
    ''' CheckedChanged event, so any handler attached to it runs during this call.
    ''' </summary>
    Public Sub SetSensorCheckstate(ByVal I As Short, ByVal CheckedState As Boolean)

        If I = 0 Then
            chkTH0.Checked = CheckedState
        ElseIf I = 1 Then
            chkTH1.Checked = CheckedState
        ElseIf I = 2 Then
            chkTH2.Checked = CheckedState
        ElseIf I = 3 Then
            chkTH3.Checked = CheckedState
        ElseIf I = 4 Then
            chkTH4.Checked = CheckedState
        ElseIf I = 5 Then
            chkTH5.Checked = CheckedState
        ElseIf I = 6 Then
            chkTH6.Checked = CheckedState
        ElseIf I = 7 Then
            chkTH7.Checked = CheckedState
        ElseIf I = 8 Then
            chkTH8.Checked = CheckedState
        ElseIf I = 9 Then
            chkTH9.Checked = CheckedState
        ElseIf I = 10 Then
            chkTH10.Checked = CheckedState
        ElseIf I = 11 Then
            chkTH11.Checked = CheckedState
        ElseIf I = 12 Then
            chkTH12.Checked = CheckedState
        ElseIf I = 13 Then
            chkTH13.Checked = CheckedState
        ElseIf I = 14 Then
            chkTH14.Checked = CheckedState
        ElseIf I = 15 Then
            chkTH15.Checked = CheckedState
        ElseIf I = 16 Then
            chkTH16.Checked = CheckedState
        ElseIf I = 17 Then
            chkTH17.Checked = CheckedState
        ElseIf I = 18 Then
            chkTH18.Checked = CheckedState
        ElseIf I = 19 Then
            chkTH19.Checked = CheckedState
        ElseIf I = 20 Then
            chkTH20.Checked = CheckedState
        ElseIf I = 21 Then
            chkTH21.Checked = CheckedState
        ElseIf I = 22 Then
            chkTH22.Checked = CheckedState
        Else
            ' Indexes outside 0 through 22 set chkTH23.
            chkTH23.Checked = CheckedState
        End If

    End Sub
    ''' <summary>
    ''' Disables signal-list, sweep, power, duty-cycle, project-detail, limit and monitoring inputs.
    ''' It only ever sets Enabled to False, except for three controls it sets to True. Nothing in
    ''' this method restores the previous state, so re-enabling needs a separate routine.
    ''' </summary>
    Public Sub LockBoxes()

        btnSaveSigList.Enabled = False
        btnLoadSigList.Enabled = False
        btnMoveSigUp.Enabled = False
        btnMoveSigDown.Enabled = False

        txtSSPPeriodFinal.Enabled = False
        txtSSPRateUntil.Enabled = False
        txtSSPSpacingMultiplier.Enabled = False
        Pwr.Enabled = False
        TBRmsRefV.Enabled = False
        txtILimitAdjMins.Enabled = False
        txtEmailPeriod.Enabled = False
        txtRemoteReportPeriod.Enabled = False
        chkEmailonFailure.Enabled = False
        chkSyncRampDuty.Enabled = False
        chkSaveVoltageData.Enabled = False
        NomImp.Enabled = False
        TestTime.Enabled = False
        _Fsa_0.Enabled = False
        _Fsa_1.Enabled = False
        _Impp_0.Enabled = False
        txtAlpha.Enabled = False
        txtAmbientTemp.Enabled = False

        txtMinAmps.Enabled = False
        txtMinAmpsPeriod.Enabled = False

        txtSSPNomF0.Enabled = False
        txtMms.Enabled = False
        txtZMin.Enabled = False
        txtZMinFreq.Enabled = False
        chkSSPMon.Enabled = False
        cmbWireType.Enabled = False
        chkTempMon.Enabled = False
        _txtCurrentLimit_0.Enabled = False
        _txtCurrentLimit_1.Enabled = False
        chkCurrentMonitor.Enabled = False
        chkFullSSPModel.Enabled = False
        RadFullSSPModel.Enabled = False
        RadReOnly.Enabled = False
        RadNotFullSSPModel.Enabled = False
        RBMTSigColPink.Enabled = False
        RBMTSigColWhite.Enabled = False
        _txtFreqLimit_0.Enabled = False
        _txtFreqLimit_1.Enabled = False
        PN.Enabled = False
        Project.Enabled = False
        StartDate.Enabled = False
        EngName.Enabled = False
        Spec.Enabled = False
        CustName.Enabled = False
        DutyOff.Enabled = False
        DutyOn.Enabled = False
        PStep.Enabled = False
        fpwr.Enabled = False
        StepDur.Enabled = False
        SmoothAfterMins.Enabled = False
        SmoothEveryMins.Enabled = False
        ' Disabling a GroupBox in Windows Forms also disables every control inside it, whatever
        ' each child's own Enabled value is.
        GroupBox16.Enabled = False
        GroupBox17.Enabled = False

        DontSmoothLastMins.Enabled = False
        chkDataSmooth.Enabled = False
        ' This sets ReadOnly, not Enabled. The box was already disabled a few lines above, so it
        ' stays uneditable either way.
        TBRmsRefV.ReadOnly = False
        chkPwrRamp.Enabled = False
        chkDutyCycling.Enabled = False
        btnPowerStep.Enabled = False
        _Command1_3.Enabled = False

        ' Per-channel controls are handled through helpers rather than by name. The loop covers
        ' indexes 0 through maxchannels - 1, and does nothing if maxchannels is 0 or less.
        Dim I As Short
        For I = 0 To maxchannels - 1
            EnableCheckBox((I), False)
            EnableSpkrID((I), False)
        Next I
        _Units_0.Enabled = False
        _Units_1.Enabled = False
        cmbTestSignal.Enabled = False
        Button1.Enabled = False
        ' NomImp was already disabled earlier in this method. Repeating it has no further effect,
        ' and the same holds for TBRmsRefV, txtILimitAdjMins and cmbWireType below.
        NomImp.Enabled = False
        Button2.Enabled = False


        ' These two frequency boxes are set to True rather than False. After LockBoxes they are
        ' editable whatever their state was before.
        txtMTFreqHigh.Enabled = True
        txtMTFreqLow.Enabled = True
        txtSSPPeriod.Enabled = False
        txtMTVoltage.Enabled = False
        cmbMTRecLength.Enabled = False
        cmbMTSpacing.Enabled = False
        cmbRecPeriod.Enabled = False
        TBRmsRefV.Enabled = False
        txtILimitAdjMins.Enabled = False
        _Command1_4.Enabled = False
        chkAutoAdjCurrent.Enabled = False
        chkMinAmpsReading.Enabled = False
        txtMaxVC.Enabled = False
        cmbVoltTC.Enabled = False
        chkShutDownMaxVC.Enabled = False
        chkVoltCorrection.Enabled = False
        btnAddSigToList.Enabled = False
        SignalList.Enabled = False
        chkUseSignalList.Enabled = False
        ' btnSSPMon is also forced to True, even though chkSSPMon above is disabled.
        btnSSPMon.Enabled = True
        ' Disabling grpPilotSetup disables every control inside it, in the same way as the
        ' GroupBoxes above.
        grpPilotSetup.Enabled = False
        chkUsePilotTone.Enabled = False
        chkCalcVCTemp.Enabled = False
        TxtR0.Enabled = False
        txtT0.Enabled = False
        txtTempCoef.Enabled = False
        txtRefImpAvgs.Enabled = False
        cmbWireType.Enabled = False
        chkUseFirstImpReadingForVCCalc.Enabled = False
        ComboBox2.Enabled = False
    End Sub
End Class
