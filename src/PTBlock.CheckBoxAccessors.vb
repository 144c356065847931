' Keeps the PTBlock form's controls in step with the chosen test signal and block, and gives
' index-based access to the 24 numbered channel check boxes and speaker ID controls. When the test
' signal changes, the handler reads the signal file under DataStoreRoot\PTest Signals and works
' out its length in seconds. It then stores record samples and the crest factor into the PT
' per-block and per-channel arrays, and switches the form between tone-burst ("TB") entry and
' ordinary power entry. UnlockBoxes re-enables the setup controls when archive data is not being
' viewed. It calls EnableCheckBox for unused channels and picks TB or power entry by the same "TB"
' test. The accessor routines turn a channel index into the matching named control, so one index
' serves both the controls and the PT channel arrays.
Partial Class PTBlock
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every per-block array below is indexed by cmbBlockName.SelectedIndex, so a block must be
    ''' selected before any of it runs. The "TB" substring in the signal name chooses between the
    ''' tone-burst path and the ordinary power path.
    ''' </summary>
    Private Sub cmbTestSignal_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbTestSignal.SelectedIndexChanged
        Dim VpEq, CrestFactor As Single
        Dim SamplesAdjust As Long
        Dim X(5) As String
        Dim n As Short

        ' With no block selected, SelectedIndex is -1, which would fall outside the per-block
        ' arrays. The handler leaves before touching anything.
        If cmbBlockName.SelectedIndex < 0 Then
            CrestFactor = 0
            Exit Sub
        End If
        ' InStr returns the 1-based position of "TB" or 0, so "TB" anywhere in the name selects
        ' the tone-burst path.
        If InStr(cmbTestSignal.Text, "TB") <> 0 Then
            SamplesAdjust = GetSamplesPerChannel(DataStoreRoot & "\PTest Signals\" & Trim(cmbTestSignal.Text))

            ' Samples per channel divided by the sample rate gives the signal length in seconds.
            ' For example, 96000 samples at 48000 gives "2.00" in the record period box.
            cmbRecPeriod.Text = Format((SamplesAdjust / AxisInfo.SampRate), "0.00")
            lblWaveLength.Text = Format((SamplesAdjust / AxisInfo.SampRate), "")

            ' The long-file flag is only ever set here, never cleared, so a block keeps it after
            ' switching to a shorter TB signal.
            If Val(lblWaveLength.Text) > LongFileInfo.MaxShortFileLength Then
                LongFileInfo.TestSignalIsLong(Me.cmbBlockName.SelectedIndex) = True
            End If
            PT.RecSamples(Me.cmbBlockName.SelectedIndex) = GlobalRecSamps
            ' Tone-burst levels are entered as peak volts. The units button is locked so they
            ' cannot be toggled away from that.
            _PowerUnits_1.Text = "Vpeak"
            btnPowerStep.Text = "Volts"
            btnPowerStep.Enabled = False
            ' The burst frequency and cycle count are read from the third and fourth
            ' dash-separated fields of the signal name. Names with fewer than four fields leave
            ' the TB values unchanged.
            X = cmbTestSignal.Text.Split("-"c)
            If UBound(X) >= 3 Then
            PT.TBCycles(Me.cmbBlockName.SelectedIndex) = Val(X(3))
            PT.TBFreq(Me.cmbBlockName.SelectedIndex) = Val(X(2))
            ' Burst length in samples equals cycles divided by frequency, times the sample rate.
            ' For example, 10 cycles at 1000 Hz and a 48000 rate gives 480.
            PT.TBBurstSamples(Me.cmbBlockName.SelectedIndex) = PT.TBCycles(Me.cmbBlockName.SelectedIndex) / PT.TBFreq(Me.cmbBlockName.SelectedIndex) * AxisInfo.SampRate
            ' This rounds up to the next power of two: log2(480) is about 8.9, floor gives 8, plus
            ' one gives 2^9 = 512. An exact power of two is doubled, so 512 becomes 1024.
            PT.TBBurstSamples(Me.cmbBlockName.SelectedIndex) = (2.0 ^ (Math.Floor(Math.Log(PT.TBBurstSamples(Me.cmbBlockName.SelectedIndex)) / Math.Log(2)) + 1))
            End If

            ' A returned crest factor of 0 is the failure signal. ErrorToString then reports the
            ' last runtime error in the message box.
            CrestFactor = CheckSignalAndSetPeakToFS(DataStoreRoot & "\PTest Signals\" & Trim(cmbTestSignal.Text))
            If CrestFactor = 0 Then
                frmMyOKBox.Label1.Text = "Error in MakeSignals = " & ErrorToString() & " Check signal file " & Trim(PT.SignalName(PT.Block(Me.cmbBlockName.SelectedIndex))) & " and power/impedance values."
                frmMyOKBox.Show()
            Else
                PT.BlkCrestFactorDB(Me.cmbBlockName.SelectedIndex) = CrestFactor
                ' The crest factor is copied to every channel whose PT.Block entry points at the
                ' selected block, so all channels sharing a block share its value.
                For n = 0 To maxchannels - 1
                    If PT.Block(n) = Me.cmbBlockName.SelectedIndex Then PT.CrestFactorDB(n) = CrestFactor
                Next n
                _CF_1.Text = Format(CrestFactor, "0.00")
            End If

            cmbRecPeriod.Enabled = False
            cmbRecPeriod.Enabled = False
            _CF_1.Text = "NA"
            grpTB.Enabled = True
            TBRmsRefV.Enabled = True
            Pwr.Enabled = False
        Else
            ' For non-TB signals the tone-burst group is disabled and power entry is re-enabled
            ' before the file is read. An unreadable file therefore still leaves these two changes
            ' in place.
            Me.grpTB.Enabled = False
            Me.Pwr.Enabled = True
            SamplesAdjust = GetSamplesPerChannel(DataStoreRoot & "\PTest Signals\" & Trim(cmbTestSignal.Text))

            ' A sample count of 0 means the file could not be read, for instance while another
            ' program holds it open. Nothing is stored for the block in that case.
            If SamplesAdjust = 0 Then
                MsgBox("Could not read read signal file " & DataStoreRoot & _
                "\PTest Signals\" & Trim(cmbTestSignal.Text) & " make sure the file is not in " & _
                "use with another application.")
                Exit Sub
            End If

            ' Units are reset to Vrms only when they still show "Volts", the state the TB path
            ' leaves behind. A Vrms or other choice made for a non-TB signal is kept.
            If btnPowerStep.Text = "Volts" Then   ' reset the units label
                _PowerUnits_1.Text = "Vrms"
                btnPowerStep.Text = "Vrms"
                btnPowerStep.Enabled = True
            End If
            lblWaveLength.Text = Format(SamplesAdjust / (AxisInfo.SampRate), "")
            ' VpEq holds log2 of the sample count, and CInt rounds it to the nearest whole number.
            ' When these differ, the count is rounded down to a power of two: 48000 gives about
            ' 15.55, so it becomes 2^15 = 32768.
            VpEq = (Math.Log(SamplesAdjust) / Math.Log(2))
            If CInt(VpEq) <> VpEq Then
                SamplesAdjust = 2 ^ Math.Floor(VpEq)
            End If
            PT.RecSamples(Me.cmbBlockName.SelectedIndex) = GlobalRecSamps
            ' Here the record period comes from GlobalRecSamps rather than from the file length.
            ' The box therefore shows the recording length, not the signal length.
            cmbRecPeriod.Text = Format(PT.RecSamples(Me.cmbBlockName.SelectedIndex) / (AxisInfo.SampRate), "0.00")

            Call cmbTestSignal_TextChanged(cmbTestSignal, New System.EventArgs()) 'Force a Block Update

            ' The crest factor is checked and stored exactly as on the TB path. This runs after
            ' the forced block update, so the update sees the new signal name first.
            CrestFactor = CheckSignalAndSetPeakToFS(DataStoreRoot & "\PTest Signals\" & Trim(cmbTestSignal.Text))
            If CrestFactor = 0 Then
                frmMyOKBox.Label1.Text = "Error in MakeSignals = " & ErrorToString() & " Check signal file " & Trim(PT.SignalName(PT.Block(Me.cmbBlockName.SelectedIndex))) & " and power/impedance values."
                frmMyOKBox.Show()
            Else
                PT.BlkCrestFactorDB(Me.cmbBlockName.SelectedIndex) = CrestFactor
                For n = 0 To maxchannels - 1
                    If PT.Block(n) = Me.cmbBlockName.SelectedIndex Then PT.CrestFactorDB(n) = CrestFactor
                Next n
                _CF_1.Text = Format(CrestFactor, "0.00")
            End If
            _TimeUnits_9.Text = "secs."
        End If
    End Sub

    ''' <summary>
    ''' Does nothing while archive data is being viewed, so those controls stay in whatever state
    ''' the caller left them.
    ''' </summary>
    Public Sub UnlockBoxes()
        Dim i As Short
        If Not ViewingArchiveData Then   'Enable control boxes, since we are not viewing archives

            ' TBRmsRefV and Pwr are set again further down. The test near the end of this block
            ' decides which one stays enabled.
            If InStr(cmbTestSignal.Text, "TB") <> 0 Then
                TBRmsRefV.Enabled = True
            Else
                Pwr.Enabled = True
            End If
            txtSSPPeriodFinal.Enabled = True
            txtSSPRateUntil.Enabled = True
            txtSSPSpacingMultiplier.Enabled = True
            chkSyncRampDuty.Enabled = True
            txtILimitAdjMins.Enabled = True
            txtEmailPeriod.Enabled = True
            chkEmailonFailure.Enabled = True
            txtRemoteReportPeriod.Enabled = True
            chkSaveVoltageData.Enabled = True
            NomImp.Enabled = True
            TestTime.Enabled = True
            txtAlpha.Enabled = True
            txtAmbientTemp.Enabled = True
            txtMinAmps.Enabled = True
            txtMinAmpsPeriod.Enabled = True
            txtSSPNomF0.Enabled = True
            txtMms.Enabled = True
            txtZMin.Enabled = True
            txtZMinFreq.Enabled = True
            cmbWireType.Enabled = True
            chkTempMon.Enabled = True
            chkSSPMon.Enabled = True
            _Fsa_0.Enabled = True
            _Fsa_1.Enabled = True
            _Impp_0.Enabled = True
            _txtCurrentLimit_0.Enabled = True
            _txtCurrentLimit_1.Enabled = True
            _txtFreqLimit_0.Enabled = True
            _txtFreqLimit_1.Enabled = True
            chkCurrentMonitor.Enabled = True
            chkFullSSPModel.Enabled = True
            RadFullSSPModel.Enabled = True
            RadNotFullSSPModel.Enabled = True
            RadReOnly.Enabled = True
            RBMTSigColPink.Enabled = True
            RBMTSigColWhite.Enabled = True
            PN.Enabled = True
            Project.Enabled = True
            StartDate.Enabled = True
            EngName.Enabled = True
            Spec.Enabled = True
            CustName.Enabled = True
            DutyOff.Enabled = True
            DutyOn.Enabled = True
            PStep.Enabled = True
            fpwr.Enabled = True
            StepDur.Enabled = True
            SmoothAfterMins.Enabled = True
            SmoothEveryMins.Enabled = True
            DontSmoothLastMins.Enabled = True
            chkDataSmooth.Enabled = True
            GroupBox16.Enabled = True
            GroupBox17.Enabled = True
            TBRmsRefV.Enabled = True
            chkDataSmooth.Enabled = True
            chkPwrRamp.Enabled = True
            chkDutyCycling.Enabled = True
            btnPowerStep.Enabled = True
            NomImp.Enabled = True
            Button1.Enabled = True
            Button2.Enabled = True
            txtMTFreqHigh.Enabled = True
            txtMTFreqLow.Enabled = True
            txtSSPPeriod.Enabled = True
            txtMTVoltage.Enabled = True
            cmbMTRecLength.Enabled = True
            cmbMTSpacing.Enabled = True


            ' Only channels whose status is NotUsed get their check box enabled. Check boxes of
            ' channels in any other status are left as they are.
            For i = 0 To maxchannels - 1
                If PT.ChStatus(i) = PTStatus.NotUsed Then
                    EnableCheckBox(i, True)
                End If
                _Units_0.Enabled = True
                _Units_1.Enabled = True
            Next i

            cmbTestSignal.Enabled = True
            DataGridView1.Enabled = True
            cmbRecPeriod.Enabled = True

            ' This settles TB versus power entry so that exactly one of the two boxes ends up
            ' enabled. It also overrides the unconditional TBRmsRefV enable above.
            If cmbTestSignal.Text.Contains("TB") Then
                TBRmsRefV.Enabled = True
                Pwr.Enabled = False
            Else
                TBRmsRefV.Enabled = False
                Pwr.Enabled = True
            End If

            txtILimitAdjMins.Enabled = True
            chkAutoAdjCurrent.Enabled = True
            chkMinAmpsReading.Enabled = True
            btnAddEmail.Enabled = True
            btnAddRemoteAddress.Enabled = True
            _Command1_4.Enabled = True
            chkUseSignalList.Enabled = True
            If chkUseSignalList.Checked Then  'It's ok to enable these because there are no configuration changes that might have occured to signals
                Me.btnLoadSigList.Enabled = True
                Me.btnSaveSigList.Enabled = True
                btnMoveSigDown.Enabled = True
                btnMoveSigUp.Enabled = True
            End If
            cmbVoltTC.Enabled = True
            chkVoltCorrection.Enabled = True
            grdSensorData.Enabled = True
            ' The SSP monitor button is the one control this routine disables rather than enables.
            btnSSPMon.Enabled = False
            grpPilotSetup.Enabled = True
            chkUsePilotTone.Enabled = True
            chkCalcVCTemp.Enabled = True
            TxtR0.Enabled = True
            txtT0.Enabled = True
            txtTempCoef.Enabled = True
            txtRefImpAvgs.Enabled = True
            cmbWireType.Enabled = True
            chkUseFirstImpReadingForVCCalc.Enabled = True

            ComboBox2.Enabled = True
            ' Stored only when a block is selected, because index -1 is outside the per-block array.
            If Me.cmbBlockName.SelectedIndex >= 0 Then
                PT.MeasureVCTemp(Me.cmbBlockName.SelectedIndex) = chkCalcVCTemp.Checked
            End If

        End If
    End Sub
    Function GetCheckState(ByVal I As Short) As Boolean
        GetCheckState = False
        If I = 0 Then
            If _Check1_0.Checked = True Then GetCheckState = True
        ElseIf I = 1 Then
            If _Check1_1.Checked = True Then GetCheckState = True
        ElseIf I = 2 Then
            If _Check1_2.Checked = True Then GetCheckState = True
        ElseIf I = 3 Then
            If _Check1_3.Checked = True Then GetCheckState = True
        ElseIf I = 4 Then
            If _Check1_4.Checked = True Then GetCheckState = True
        ElseIf I = 5 Then
            If _Check1_5.Checked = True Then GetCheckState = True
        ElseIf I = 6 Then
            If _Check1_6.Checked = True Then GetCheckState = True
        ElseIf I = 7 Then
            If _Check1_7.Checked = True Then GetCheckState = True
        ElseIf I = 8 Then
            If _Check1_8.Checked = True Then GetCheckState = True
        ElseIf I = 9 Then
            If _Check1_9.Checked = True Then GetCheckState = True
        ElseIf I = 10 Then
            If _Check1_10.Checked = True Then GetCheckState = True
        ElseIf I = 11 Then
            If _Check1_11.Checked = True Then GetCheckState = True
        ElseIf I = 12 Then
            If _Check1_12.Checked = True Then GetCheckState = True
        ElseIf I = 13 Then
            If _Check1_13.Checked = True Then GetCheckState = True
        ElseIf I = 14 Then
            If _Check1_14.Checked = True Then GetCheckState = True
        ElseIf I = 15 Then
            If _Check1_15.Checked = True Then GetCheckState = True
        ElseIf I = 16 Then
            If _Check1_16.Checked = True Then GetCheckState = True
        ElseIf I = 17 Then
            If _Check1_17.Checked = True Then GetCheckState = True
        ElseIf I = 18 Then
            If _Check1_18.Checked = True Then GetCheckState = True
        ElseIf I = 19 Then
            If _Check1_19.Checked = True Then GetCheckState = True
        ElseIf I = 20 Then
            If _Check1_20.Checked = True Then GetCheckState = True
        ElseIf I = 21 Then
            If _Check1_21.Checked = True Then GetCheckState = True
        ElseIf I = 22 Then
            If _Check1_22.Checked = True Then GetCheckState = True
        Else
            If _Check1_23.Checked = True Then GetCheckState = True
        End If
    End Function
    ''' <summary>
    ''' Sets the Enabled state of the check box for channel I. UnlockBoxes calls it for NotUsed
    ''' channels. As in GetCheckState, any index outside 0 to 22 lands on _Check1_23.
    ''' </summary>
    Public Sub EnableCheckBox(ByVal I As Short, ByVal EnabledState As Boolean)
        If I = 0 Then
            _Check1_0.Enabled = EnabledState
        ElseIf I = 1 Then
            _Check1_1.Enabled = EnabledState
        ElseIf I = 2 Then
            _Check1_2.Enabled = EnabledState
        ElseIf I = 3 Then
            _Check1_3.Enabled = EnabledState
        ElseIf I = 4 Then
            _Check1_4.Enabled = EnabledState
        ElseIf I = 5 Then
            _Check1_5.Enabled = EnabledState
        ElseIf I = 6 Then
            _Check1_6.Enabled = EnabledState
        ElseIf I = 7 Then
            _Check1_7.Enabled = EnabledState
        ElseIf I = 8 Then
            _Check1_8.Enabled = EnabledState
        ElseIf I = 9 Then
            _Check1_9.Enabled = EnabledState
        ElseIf I = 10 Then
            _Check1_10.Enabled = EnabledState
        ElseIf I = 11 Then
            _Check1_11.Enabled = EnabledState
        ElseIf I = 12 Then
            _Check1_12.Enabled = EnabledState
        ElseIf I = 13 Then
            _Check1_13.Enabled = EnabledState
        ElseIf I = 14 Then
            _Check1_14.Enabled = EnabledState
        ElseIf I = 15 Then
            _Check1_15.Enabled = EnabledState
        ElseIf I = 16 Then
            _Check1_16.Enabled = EnabledState
        ElseIf I = 17 Then
            _Check1_17.Enabled = EnabledState
        ElseIf I = 18 Then
            _Check1_18.Enabled = EnabledState
        ElseIf I = 19 Then
            _Check1_19.Enabled = EnabledState
        ElseIf I = 20 Then
            _Check1_20.Enabled = EnabledState
        ElseIf I = 21 Then
            _Check1_21.Enabled = EnabledState
        ElseIf I = 22 Then
            _Check1_22.Enabled = EnabledState
        Else
            _Check1_23.Enabled = EnabledState
        End If
    End Sub
    ''' <summary>
    ''' Sets the Enabled state of the speaker ID control for channel I, using the same mapping.
    ''' Out-of-range indices land on _SpkrID_23.
    ''' </summary>
    Public Sub EnableSpkrID(ByVal I As Short, ByVal EnabledState As Boolean)
        If I = 0 Then
            _SpkrID_0.Enabled = EnabledState
        ElseIf I = 1 Then
            _SpkrID_1.Enabled = EnabledState
        ElseIf I = 2 Then
            _SpkrID_2.Enabled = EnabledState
        ElseIf I = 3 Then
            _SpkrID_3.Enabled = EnabledState
        ElseIf I = 4 Then
            _SpkrID_4.Enabled = EnabledState
        ElseIf I = 5 Then
            _SpkrID_5.Enabled = EnabledState
        ElseIf I = 6 Then
            _SpkrID_6.Enabled = EnabledState
        ElseIf I = 7 Then
            _SpkrID_7.Enabled = EnabledState
        ElseIf I = 8 Then
            _SpkrID_8.Enabled = EnabledState
        ElseIf I = 9 Then
            _SpkrID_9.Enabled = EnabledState
        ElseIf I = 10 Then
            _SpkrID_10.Enabled = EnabledState
        ElseIf I = 11 Then
            _SpkrID_11.Enabled = EnabledState
        ElseIf I = 12 Then
            _SpkrID_12.Enabled = EnabledState
        ElseIf I = 13 Then
            _SpkrID_13.Enabled = EnabledState
        ElseIf I = 14 Then
            _SpkrID_14.Enabled = EnabledState
        ElseIf I = 15 Then
            _SpkrID_15.Enabled = EnabledState
        ElseIf I = 16 Then
            _SpkrID_16.Enabled = EnabledState
        ElseIf I = 17 Then
            _SpkrID_17.Enabled = EnabledState
        ElseIf I = 18 Then
            _SpkrID_18.Enabled = EnabledState
        ElseIf I = 19 Then
            _SpkrID_19.Enabled = EnabledState
        ElseIf I = 20 Then
            _SpkrID_20.Enabled = EnabledState
        ElseIf I = 21 Then
            _SpkrID_21.Enabled = EnabledState
        ElseIf I = 22 Then
            _SpkrID_22.Enabled = EnabledState
        Else
            _SpkrID_23.Enabled = EnabledState
        End If
    End Sub
    ''' <summary>
    ''' Ticks or clears the check box for channel I. Any index outside 0 to 22 changes _Check1_23,
    ''' so a bad index silently alters the last channel.
    ''' </summary>
    Public Sub SetCheckstate(ByVal I As Short, ByVal CheckedState As Boolean)
        If I = 0 Then
            _Check1_0.Checked = CheckedState
        ElseIf I = 1 Then
            _Check1_1.Checked = CheckedState
        ElseIf I = 2 Then
            _Check1_2.Checked = CheckedState
        ElseIf I = 3 Then
            _Check1_3.Checked = CheckedState

        ElseIf I = 4 Then
            _Check1_4.Checked = CheckedState
        ElseIf I = 5 Then
            _Check1_5.Checked = CheckedState
        ElseIf I = 6 Then
            _Check1_6.Checked = CheckedState
        ElseIf I = 7 Then
            _Check1_7.Checked = CheckedState
        ElseIf I = 8 Then
            _Check1_8.Checked = CheckedState
        ElseIf I = 9 Then
            _Check1_9.Checked = CheckedState
        ElseIf I = 10 Then
            _Check1_10.Checked = CheckedState
        ElseIf I = 11 Then
            _Check1_11.Checked = CheckedState
        ElseIf I = 12 Then
            _Check1_12.Checked = CheckedState
        ElseIf I = 13 Then
            _Check1_13.Checked = CheckedState
        ElseIf I = 14 Then
            _Check1_14.Checked = CheckedState
        ElseIf I = 15 Then
            _Check1_15.Checked = CheckedState
        ElseIf I = 16 Then
            _Check1_16.Checked = CheckedState
        ElseIf I = 17 Then
            _Check1_17.Checked = CheckedState

        ElseIf I = 18 Then
            _Check1_18.Checked = CheckedState
        ElseIf I = 19 Then
            _Check1_19.Checked = CheckedState
        ElseIf I = 20 Then
            _Check1_20.Checked = CheckedState
        ElseIf I = 21 Then
            _Check1_21.Checked = CheckedState
        ElseIf I = 22 Then
            _Check1_22.Checked = CheckedState
        Else
            _Check1_23.Checked = CheckedState
        End If
    End Sub
    ''' <summary>
    ''' Sets a check box caption to exactly nine characters. Short labels are padded with spaces and
    ''' long ones are cut, so "Ch1" becomes "Ch1" plus six spaces.
    ''' </summary>
    Public Sub SetCheckText(ByVal I As Short, ByVal ChLab As String)
        ' Fourteen spaces of padding let Substring(0, 9) succeed even for an empty label. A
        ' Nothing label concatenates as empty, so it becomes nine spaces rather than an error.
        ChLab = ChLab & "              "
        If I = 0 Then
            _Check1_0.Text = ChLab.Substring(0, 9)
        ElseIf I = 1 Then
            _Check1_1.Text = ChLab.Substring(0, 9)
        ElseIf I = 2 Then
            _Check1_2.Text = ChLab.Substring(0, 9)
        ElseIf I = 3 Then
            _Check1_3.Text = ChLab.Substring(0, 9)
        ElseIf I = 4 Then
            _Check1_4.Text = ChLab.Substring(0, 9)
        ElseIf I = 5 Then
            _Check1_5.Text = ChLab.Substring(0, 9)
        ElseIf I = 6 Then
            _Check1_6.Text = ChLab.Substring(0, 9)
        ElseIf I = 7 Then
            _Check1_7.Text = ChLab.Substring(0, 9)
        ElseIf I = 8 Then
            _Check1_8.Text = ChLab.Substring(0, 9)
        ElseIf I = 9 Then
            _Check1_9.Text = ChLab.Substring(0, 9)
        ElseIf I = 10 Then
            _Check1_10.Text = ChLab.Substring(0, 9)
        ElseIf I = 11 Then
            _Check1_11.Text = ChLab.Substring(0, 9)
        ElseIf I = 12 Then
            _Check1_12.Text = ChLab.Substring(0, 9)
        ElseIf I = 13 Then
            _Check1_13.Text = ChLab.Substring(0, 9)
        ElseIf I = 14 Then
            _Check1_14.Text = ChLab.Substring(0, 9)
        ElseIf I = 15 Then
            _Check1_15.Text = ChLab.Substring(0, 9)
        ElseIf I = 16 Then
            _Check1_16.Text = ChLab.Substring(0, 9)
        ElseIf I = 17 Then
            _Check1_17.Text = ChLab.Substring(0, 9)
        ElseIf I = 18 Then
            _Check1_18.Text = ChLab.Substring(0, 9)
        ElseIf I = 19 Then
            _Check1_19.Text = ChLab.Substring(0, 9)
        ElseIf I = 20 Then
            _Check1_20.Text = ChLab.Substring(0, 9)
        ElseIf I = 21 Then
            _Check1_21.Text = ChLab.Substring(0, 9)
        ElseIf I = 22 Then
            _Check1_22.Text = ChLab.Substring(0, 9)
        Else
            _Check1_23.Text = ChLab.Substring(0, 9)
        End If
    End Sub
End Class
