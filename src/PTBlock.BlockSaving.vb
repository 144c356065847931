' Validates the Block Setup form for the block chosen in cmbBlockName and, when the checks pass,
' writes its settings into the per-block and per-channel arrays of GlobalsMod.PT and
' GlobalsMod.PT2. The checks run in a fixed order. Most of them show a message, set SaveError and
' return at once. The per-channel calibration, device, voltage and current checks instead collect
' failures in SaveError and stop together afterwards. Time fields are divided by the block's
' PT.TimeUnitsMult so stored periods are in minutes, and power typed as Vrms is turned into watts
' with V²/Z. After storing, the method regenerates signals for channel pairs whose block has
' SignalChange set, prepares SSP measurement signals, rebuilds sensor tracking and the SSP channel
' lists on other open forms, and puts the block's channels in the waiting-to-start state; any
' exception is logged in the Catch and leaves SaveError True.
#Region "Imports"
Imports System.Math
Imports System.Runtime.InteropServices
Imports System.Management
Imports System.Windows.Forms
Imports System
Imports Microsoft.VisualBasic.Compatibility
Imports System.IO
Imports System.IO.StringReader
Imports System.Threading
Imports System.Security.Permissions
Imports Microsoft.Win32
Imports FTChipIDNet

#End Region
Partial Friend Class PTBlock
    Inherits System.Windows.Forms.Form
#Region "Save Code"
    ''' <summary>
    ''' SaveError is the result callers can read: it is cleared on entry and set True by each failed
    ''' check and by any exception. When no block is selected or the name box is empty, the method
    ''' returns early with SaveError still False and no message shown.
    ''' </summary>
    Private Sub SaveBlock()

        ' These three are scratch values reused for different quantities: in the pilot-tone
        ' section PotentialSPL and PotentialCurrent hold the raw initial and final power text, not
        ' a sound level or a current.
        Dim PotentialCurrent As Single
        Dim PotentialSPL As Single
        Dim PotentialVoltage As Single

        Dim K As Short
        Dim ALen As Integer
        Dim C, S As Single
        Dim MsgBuf As String
        Dim m As Short
        Dim GetBlock As Short
        Dim M1 As Short
        Dim Temp As Single
        Dim FctNo As Single
        Dim NextState As Integer
        Dim CX As Single
        Dim FBin As Single
        Dim answer As Microsoft.VisualBasic.MsgBoxResult
        Dim j3 As Short
        Dim Ch As Short
        Dim k2 As Short
        ' Declared as Object, so whatever GetSamplesPerChannel returns is stored late-bound and
        ' divided that way when the wave length label is rebuilt.
        Dim WaveSamples As Object
        Dim SCalc As Single
        Dim CurrFreq As Single
        Dim PilotToneVoltage As Single
        Dim FinalPilotVoltage As Single
        Dim Copycalibration As Boolean
        Dim PTChan As Short
        Dim SavedWriteAddress As Integer

        Try

            ' Cleared first so a value left from an earlier failed save cannot make this call look
            ' failed.
            SaveError = False
            Command1.Item(4).Enabled = False
            Me.Text = "Saving Block..."
            ' Status codes above 16 are folded back to NotUsed before any of the checks below read
            ' ChStatus.
            For Ch = 0 To GlobalsMod.maxchannels
                If GlobalsMod.PT.ChStatus(Ch) > 16 Then GlobalsMod.PT.ChStatus(Ch) = GlobalsMod.PTStatus.NotUsed
                If GlobalsMod.PT.ChStatus(Ch) = GlobalsMod.PTStatus.DutyOff And GlobalsMod.TestIO Then GlobalsMod.TestIO = GlobalsMod.TestIO
            Next


            ' Returns quietly, with no message and SaveError still False, when nothing is
            ' selected.
            If cmbBlockName.SelectedIndex = -1 Then Exit Sub
            If cmbBlockName.Text = "" Then Exit Sub
            ALen = 5

            '******************************************************************

            If Me.cmbTestSignal.Text = "" Then
                MsgBox("Invalid Signal.  Select one from the drop down box.")
                UnlockBoxes()
                SaveError = True
                Exit Sub
            End If


            ' With CMonOnly set these boxes are forced off before anything is read. The pilot-tone
            ' and resonance-limit checks are then skipped, the save-voltage prompt further down is
            ' not asked, and LogVoltage and CheckImpWithPilotTone are stored as False.
            If CMonOnly Then
                Me.chkFullSSPModel.Checked = False
                Me.chkMeasVCTemp.Checked = False
                Me.chkSaveVoltageData.Checked = False
                Me.chkTempMon.Checked = False
                Me.chkUsePilotTone.Checked = False
            End If

            ' GetBlock is a Short used as a flag here, with True stored as -1. It stays True only
            ' when no channel assigned to the selected block has a status other than NotUsed. The
            ' same pass refreshes SpkrID for every channel, blanking it for unused ones and
            ' reading GetIDText for the rest.
            GetBlock = True
            For K = 0 To GlobalsMod.maxchannels - 1
                If GlobalsMod.PT.Block(K) = cmbBlockName.SelectedIndex And (GlobalsMod.PT.ChStatus(K) <> GlobalsMod.PTStatus.NotUsed Or GlobalsMod.PT.ChStatus(K) = GlobalsMod.PTStatus.NewBlockWaitingToStart) Then
                    GetBlock = False
                End If
                If GlobalsMod.PT.ChStatus(K) = GlobalsMod.PTStatus.NotUsed Then
                    GlobalsMod.PT.SpkrID(K) = ""
                Else
                    GlobalsMod.PT.SpkrID(K) = GetIDText(K)
                End If
            Next

            If GetBlock Then
                MsgBox("No channels selected.  Block will not be saved.")
                SaveError = True
                Exit Sub
            End If

            'When using signal lists, can't enter partial blocks.  All channels in block must be used.

            If Me.chkUseSignalList.Checked Then
                ' A list with a single item is refused as well as an empty one.
                If SignalList.Items.Count <= 1 Then
                    MsgBox("More than one signal file must be included in the Signal List Box when using Signal Lists.  Add more signals or uncheck the 'Use Signal List Box'  Block will not be saved.")
                    SaveError = True
                    Exit Sub
                End If
            End If

            'When using signal lists, may must assign channels in blocks to make correct amplitude pairs of speakers.
            'Audio can be paired - chn1 with chn2, chn3 with chn4, etc.

            For K = 0 To GlobalsMod.maxchannels - 1
                ' Partner channel of K: an even index pairs with the next one and an odd index
                ' with the previous one, so indices 4 and 5 pair with each other. The same-block
                ' rule below is checked on every save, whether or not a signal list is used, and
                ' it applies only when both members of the pair are in use.
                If K Mod 2 = 0 Then k2 = K + 1 Else k2 = K - 1
                If GlobalsMod.PT.ChStatus(K) <> GlobalsMod.PTStatus.NotUsed And GlobalsMod.PT.ChStatus(k2) <> GlobalsMod.PTStatus.NotUsed Then
                    If GlobalsMod.PT.Block(K) <> GlobalsMod.PT.Block(k2) Then
                        MsgBox("Channel " & (K + 1).ToString & " and Channel " & (k2 + 1).ToString & " must be in the same block (1-2, 3-4, 5-6, etc. are paired when using signal lists.)  Block will not be saved.")
                        SaveError = True
                        Exit Sub
                    End If
                End If
            Next

            ' Only a negative entry is refused here; Val gives 0 for blank or non-numeric text, so
            ' an empty box gets through this test.
            If Val(Me.Pwr.Text) < 0 Then
                MsgBox("Initial Power Value Must Be > 0.  Block will not be saved.")
                SaveError = True
                Exit Sub
            End If
            '"Empty" impedance check

            For K = 0 To GlobalsMod.maxchannels - 1
                ' Compares the impedance typed on the form, not the stored NomImp, and stops at
                ' the first channel of the block whose MinImpedance is above it.
                If GlobalsMod.PT.Block(K) = cmbBlockName.SelectedIndex Then
                    If Val(Me.NomImp.Text) < GlobalsMod.MinImpedance(K) Then
                        MsgBox("Nominal Impedance less than the lower limit for channel " & (K + 1).ToString & "  (" & GlobalsMod.MinImpedance(K).ToString & " Ohms)")
                        SaveError = True
                        Exit Sub
                    End If
                End If
            Next

            '*******************************************************************
            'Set values when block is saved

            GlobalsMod.PT.NomImp(cmbBlockName.SelectedIndex) = Val(Me.NomImp.Text)
            ' NomImp is stored just before the ramp checks, so it is written even when a later
            ' check refuses the save. The Vrms-to-watts conversions further down divide by this
            ' stored value.
            If chkPwrRamp.CheckState = CheckState.Checked Then
                ' For tone-burst signals (name containing TB) the final value is compared with the
                ' tone-burst reference voltage instead of the initial power box.
                If cmbTestSignal.Text.Contains("TB") Then
                    If Val(fpwr.Text) <= Val(TBRmsRefV.Text) Then
                        MsgBox("Final Power Value Must Be > Initial Power.  Block will not be saved.")
                        SaveError = True
                        Exit Sub
                    End If
                ElseIf Val(fpwr.Text) <= Val(Pwr.Text) Then
                    MsgBox("Final Power Value Must Be > Initial Power.  Block will not be saved.")
                    SaveError = True
                    Exit Sub
                End If

                If Val(PStep.Text) <= 0 Then
                    MsgBox("Power Step Value Must Be > 0.  Block cannot be saved.")
                    SaveError = True
                    Exit Sub
                End If
                ' Dividing by TimeUnitsMult converts the entry to minutes: the factor is 1 for
                ' minutes, 60 for seconds and 1/60 for hours, as the wave-length formatting below
                ' shows. The limit is therefore 0.25 minute, or 15 seconds. Example in seconds: 10
                ' gives 10/60 = 0.167 and is refused, while 20 gives 0.333 and passes.
                If (Val(StepDur.Text) / GlobalsMod.PT.TimeUnitsMult(Me.cmbBlockName.SelectedIndex)) < 0.25 Then
                    MsgBox("Power Step Increment Time Must Be > 15 seconds.  Block will not be saved.")
                    SaveError = True
                    Exit Sub
                End If
            End If
            'If testsignal has a tone burst signal, TBRMSV must be > 0

            If cmbTestSignal.Text.Contains("TB") And Val(TBRmsRefV.Text) <= 0 Then
                MsgBox("Tone Burst Peak Voltage Required.  Block will not be saved.")
                SaveError = True
                Exit Sub
            End If

            ' SSP monitoring range: the low end must be at least 3 Hz, the high end no more than
            ' 21000 Hz and no less than 80 Hz. Within the If/ElseIf chain only the first failing
            ' limit is reported.
            If chkSSPMon.CheckState = CheckState.Checked Then
                If Val(txtMTFreqLow.Text) < 3 Then
                    MsgBox("SSP Frequency Range Low Freq must be >= 3 Hz.  Block cannot be saved.")
                    SaveError = True
                    Exit Sub
                ElseIf Val(txtMTFreqHigh.Text) > 21000 Then
                    MsgBox("SSP Frequency Range High Freq must be less than 21kHz.  Block cannot be saved.")
                    SaveError = True
                    Exit Sub
                End If
                If Val(txtMTFreqHigh.Text) < 80 Then
                    MsgBox("High Freq Range must be at least 80 Hz.  Block will not be saved.")
                    SaveError = True
                    Exit Sub
                End If

                If Val(txtMTVoltage.Text) < 0.5 Then
                    MsgBox("SSP Measurement Voltage must be at least 1/2vrms.  Block will not be saved.")
                    SaveError = True
                    Exit Sub
                End If


                ' The period rules form one ElseIf chain, so only the first failure is reported. A
                ' final period of zero skips the final-period, rate-after and multiplier tests,
                ' but a nonzero until value below 10 is refused either way. Example in minutes:
                ' initial 1, final 5, until 30 and multiplier 1.5 pass. The same values with until
                ' 0 fail the rate-after test, because a final period needs until >= 10. Final 0
                ' with until 5 fails the until test.
                If (Val(txtSSPPeriod.Text) / GlobalsMod.PT.TimeUnitsMult(Me.cmbBlockName.SelectedIndex)) < 0.1 Then
                    MsgBox("Initial SSP Mon. Measurement Period must be at least 0.1 minute.  Block will not be saved.")
                    SaveError = True
                    Exit Sub
                ElseIf (Val(txtSSPPeriodFinal.Text) / GlobalsMod.PT.TimeUnitsMult(Me.cmbBlockName.SelectedIndex)) < 0.1 And ((Val(txtSSPPeriodFinal.Text) / GlobalsMod.PT.TimeUnitsMult(Me.cmbBlockName.SelectedIndex)) > 0) Then
                    MsgBox("Final SSP Mon. Measurement Rate must be at least 0.1 minute.  Block will not be saved.")
                    SaveError = True
                    Exit Sub
                ElseIf (Val(txtSSPRateUntil.Text) / GlobalsMod.PT.TimeUnitsMult(Me.cmbBlockName.SelectedIndex)) > 0 And (Val(txtSSPRateUntil.Text) / GlobalsMod.PT.TimeUnitsMult(Me.cmbBlockName.SelectedIndex)) < 10 Then
                    MsgBox("Final SSP Mon. Measurement Period must be at least 10 minutes. (Note, if you want to use a single constant sample period, leave the Final value empty or enter zero.)  Block will not be saved.")
                    SaveError = True
                    Exit Sub
                ElseIf (Val(txtSSPRateUntil.Text) / GlobalsMod.PT.TimeUnitsMult(Me.cmbBlockName.SelectedIndex)) < 10 And (Val(txtSSPPeriodFinal.Text) / GlobalsMod.PT.TimeUnitsMult(Me.cmbBlockName.SelectedIndex)) > 0 Then
                    MsgBox("SSP Rate After time frame must be >= 10.  Block will not be saved.")
                    SaveError = True
                    Exit Sub
                ElseIf Val(txtSSPSpacingMultiplier.Text) < 1 And Val(txtSSPPeriodFinal.Text) / GlobalsMod.PT.TimeUnitsMult(Me.cmbBlockName.SelectedIndex) > 0 Then
                    MsgBox("SSP Spacing Multiplier must be >= 1.  Block will not be saved.")
                    SaveError = True
                    Exit Sub
                End If
                ' Stored as 1 or 0 rather than a Boolean. Later code both compares it with 1 and
                ' uses it directly in an If, where 1 counts as True.
                GlobalsMod.PT.UseSSPMon(Me.cmbBlockName.SelectedIndex) = 1
            Else
                GlobalsMod.PT.UseSSPMon(Me.cmbBlockName.SelectedIndex) = 0
            End If
            '
            If Me._Units_1.Text = "Watts" Then
                GlobalsMod.PT.InitPower(Me.cmbBlockName.SelectedIndex) = Val(Me.Pwr.Text)
                GlobalsMod.PT.FinalPwr(Me.cmbBlockName.SelectedIndex) = Val(Me.fpwr.Text)
                GlobalsMod.PT.PowerUnits(Me.cmbBlockName.SelectedIndex) = "Watts"
            Else
                GlobalsMod.PT.InitPower(Me.cmbBlockName.SelectedIndex) = Val(Me.Pwr.Text) ^ 2 / GlobalsMod.PT.NomImp(Me.cmbBlockName.SelectedIndex)
                GlobalsMod.PT.FinalPwr(Me.cmbBlockName.SelectedIndex) = Val(Me.fpwr.Text) ^ 2 / GlobalsMod.PT.NomImp(Me.cmbBlockName.SelectedIndex)
                GlobalsMod.PT.PowerUnits(Me.cmbBlockName.SelectedIndex) = "Vrms"
            End If
            S = GlobalsMod.PT.InitPower(Me.cmbBlockName.SelectedIndex)
            C = GlobalsMod.PT.FinalPwr(Me.cmbBlockName.SelectedIndex)

            ' In TestIO mode every channel's calibration level is forced to -60 dB, which keeps
            ' the >= 0 uncalibrated test below from refusing the channels.
            If GlobalsMod.TestIO Then
                frmMyOKBox.Label1.Text = "TestIO is set"

                For m1 = 0 To GlobalsMod.maxchannels - 1
                    GlobalsMod.PTAmp1VLeveldB(m1) = -60.0
                Next
            End If

            ' Per-channel limits for channels of this block that are running or waiting to start.
            ' These checks only set SaveError and keep looping, so the user sees every failing
            ' channel before the combined exit further down.
            For K = 0 To GlobalsMod.maxchannels - 1
                If GlobalsMod.PT.ChStatus(K) = GlobalsMod.PTStatus.NotUsed Then
                    ' Unused channels lose their long-signal flag, whichever block they were in.
                    GlobalsMod.LongFileInfo.TestSignalIsLong(K) = False
                End If
                If GlobalsMod.PT.Block(K) = cmbBlockName.SelectedIndex And (GlobalsMod.PT.ChStatus(K) = GlobalsMod.PTStatus.InProgress Or GlobalsMod.PT.ChStatus(K) = GlobalsMod.PTStatus.NewBlockWaitingToStart) Then
                    ' A level of 0 dB or more marks a channel as uncalibrated. The check is
                    ' skipped when PTDBug is set, and for simulated channels at or above ActualCh
                    ' when SimCh9to25 is set; the initial voltage and current limits below use the
                    ' same exemption.
                    If GlobalsMod.PTAmp1VLeveldB(K) >= 0 And GlobalsMod.PTDBug = False And Not (K >= GlobalsMod.ActualCh And GlobalsMod.SimCh9to25 = True) Then    'loop until uncalibrated chans are found and (likely) fixed
                        MsgBox(" Channel " & (K + 1 + GlobalsMod.BaseChannel).ToString & " must be calibrated before it can be added to a block.")
                        If Copycalibration = True Then
                            MsgBox("copying chn " & (K - 8 + 1).ToString & " cal values to channel " & (K + 1).ToString)
                            GlobalsMod.PTAmp1VLeveldB(K) = GlobalsMod.PTAmp1VLeveldB((K - 8))
                        Else
                            SetCheckstate(K, False)
                            SaveError = True
                        End If
                    End If
                    ' Both a capture and a playback device name must be set for the channel.
                    If Play_Rec.ADev.CapDeviceNameForChannel(K) = "" Or Play_Rec.ADev.PlayDeviceNameForChannel(K) = "" Then
                        MsgBox(" The audio devices for Channel " & (K + 1 + GlobalsMod.BaseChannel).ToString & " must be set before it can be added to a block.  Go to the Setup/IO Setup screen to do this.")
                        SetCheckstate(K, False)
                        SaveError = True
                    End If
                    If Val(Me.NomImp.Text) < GlobalsMod.MinImpedance(K) Then
                        MsgBox("Impedance is below Channel " & (Str(K + 1 + GlobalsMod.BaseChannel)) & " minimum of " & Str(GlobalsMod.MinImpedance(K)) & " Ohms.  Check I/O Setup.  Block will not be saved.")
                        SaveError = True
                    End If
                    ' Voltage and current the channel must deliver at initial power, from V =
                    ' sqrt(P*Z) and I = sqrt(P/Z). Example: 50 W into 8 ohms needs 20 Vrms and 2.5
                    ' Arms, and these must not exceed the channel's MaxVoltage and MaxCurr.
                    PotentialVoltage = (S * Val(Me.NomImp.Text)) ^ 0.5
                    If PotentialVoltage > GlobalsMod.MaxVoltage(K) And Not (K >= GlobalsMod.ActualCh And GlobalsMod.SimCh9to25 = True) Then
                        MsgBox("Voltage requirement too high on channel " & (Str(K + 1 + GlobalsMod.BaseChannel)) & ".  Maximum of " & Str(GlobalsMod.MaxVoltage(K)) & " Volts(rms). Check I/O Setup.  Block will not be saved.")
                        SaveError = True
                    End If
                    PotentialCurrent = (S / Val(Me.NomImp.Text)) ^ 0.5
                    If PotentialCurrent > GlobalsMod.MaxCurr(K) And Not (K >= GlobalsMod.ActualCh And GlobalsMod.SimCh9to25 = True) Then
                        MsgBox("Current requirement too high on channel " & (Str(K + 1 + GlobalsMod.BaseChannel)) & ".  Maximum of " & Str(GlobalsMod.MaxCurr(K)) & " Amps(rms). Check I/O Setup.  Block will not be saved.")
                        SaveError = True
                    End If
                    ' With a power ramp the final power is checked too, allowing up to 0.01 V or
                    ' 0.01 A above the channel maximum.
                    If chkPwrRamp.CheckState = CheckState.Checked Then
                        PotentialVoltage = (C * Val(NomImp.Text)) ^ 0.5 ' Check final power settings
                        If PotentialVoltage > (GlobalsMod.MaxVoltage(K) + 0.01) Then
                            MsgBox("Voltage requirement for Final Power setting too high on channel " & (Str(K + 1 + GlobalsMod.BaseChannel)) & ".  Maximum of " & Str(GlobalsMod.MaxVoltage(K)) & " Volts(rms). Check I/O Setup.  Block will not be saved.")
                            SaveError = True
                        End If
                        PotentialCurrent = (C / Val(NomImp.Text)) ^ 0.5
                        If PotentialCurrent > (GlobalsMod.MaxCurr(K) + 0.01) Then
                            MsgBox("Current requirement for Final Power setting too high on channel " & (Str(K + 1 + GlobalsMod.BaseChannel)) & ".  Maximum of " & Str(GlobalsMod.MaxCurr(K)) & " Amps(rms). Check I/O Setup.  Block will not be saved.")
                            SaveError = True
                        End If
                    End If
                End If
            Next



            ' Must have cal check OK before SPL min.  Power sets current adjust range
            If SaveError = True Then
                ' This is where the accumulated channel failures end the save; the window title
                ' set at the start is restored first.
                Me.Text = "LifeTest Block Setup"
                Exit Sub
            End If

            ' The upper limit may not exceed 30 A and the lower limit may not be negative. Because
            ' of the ElseIf, a bad lower limit is reported only when the upper one is acceptable.
            If chkCurrentMonitor.CheckState = CheckState.Checked Then
                If Val(_txtCurrentLimit_1.Text) > 30 Then
                    MsgBox("Invalid Upper Current Limit.  Must be no more than 30 amps.  Block will not be saved.")
                    SaveError = True
                    Exit Sub
                ElseIf Val(_txtCurrentLimit_0.Text) < 0 Then   'Low Current must be > 0 and lower than upper limit
                    MsgBox("Invalid lower current limit.  Must be >0 AND lower than upper limit. Block will not be saved.")
                    SaveError = True
                    Exit Sub
                End If
                If chkAutoAdjCurrent.Checked Then
                    ' The auto-adjust interval, converted to minutes, must be at least one minute.
                    If Val(txtILimitAdjMins.Text) / GlobalsMod.PT.TimeUnitsMult(Me.cmbBlockName.SelectedIndex) < 1 Then
                        MsgBox("Invalid time to auto adjust upper current limet.  Must be at least 1 minute. ")
                        SaveError = True
                        Exit Sub
                    End If
                End If
                ' Minimum-max-current search: the threshold must be at least 0.02 A and the period
                ' at least half a minute, and then a period-to-duty-cycle ratio is tested. The
                ' third branch repeats the enclosing condition, so it runs whenever the first two
                ' tests pass.
                If chkMinAmpsReading.Checked Then
                    If Val(txtMinAmps.Text) < 0.02 Then
                        MsgBox("Minimum Max Current Reading Must be at least 0.020 Amps.")
                        TabPage4.BringToFront()
                        SaveError = True
                        Exit Sub
                    ElseIf Val(txtMinAmpsPeriod.Text) / GlobalsMod.PT.TimeUnitsMult(Me.cmbBlockName.SelectedIndex) < 0.5 Then
                        MsgBox("Invalid time to search for minimum max current reading.  Must be at least 1/2 minute. ")
                        TabPage4.BringToFront()
                        SaveError = True
                        Exit Sub
                    ElseIf chkMinAmpsReading.Checked Then
                        ' FBin is the search period and CX one full duty on+off cycle, both in
                        ' minutes. Example: a period of 2 with on 0.25 and off 0.25 gives 2/0.5 =
                        ' 4 and passes, while a period of 1.5 gives 3 and is refused. Empty duty
                        ' boxes make CX 0; the Single division then gives infinity, so the test
                        ' passes.
                        FBin = Val(txtMinAmpsPeriod.Text) / GlobalsMod.PT.TimeUnitsMult(Me.cmbBlockName.SelectedIndex)
                        CX = (Val(DutyOff.Text) + Val(DutyOn.Text)) / GlobalsMod.PT.TimeUnitsMult(Me.cmbBlockName.SelectedIndex)
                        If FBin / CX < 4 Then
                            MsgBox("When using duty cycling and Low Current Limit testing for minimum max reading, the min max reading period must be >= 4x the duty on+off time to prevent false readings during duty off cycles. ")
                            TabPage4.BringToFront()
                            SaveError = True
                            Exit Sub
                        End If
                    End If
                End If
            End If

            'Don't let user us VC if motional voltage > 15% (that's a big VC!!)
            If chkVoltCorrection.Checked Then
                ' txtMaxVC is a percentage, and any value over 15 is refused. A zero time window
                ' in cmbVoltTC is refused as well.
                If Val(txtMaxVC.Text) > 15 Then
                    MsgBox("Maximum allowable voltage correction is 15%.  Block will not be saved.")
                    SaveError = True
                    Exit Sub
                End If
                If Val(cmbVoltTC.Text) = 0 Then
                    MsgBox("The Voltage Monitor Time Window must be set.  Block will not be saved.")
                    SaveError = True
                    Exit Sub
                End If
            End If


            ' The test length, in minutes, must be at least one.
            If Val(TestTime.Text) / GlobalsMod.PT.TimeUnitsMult(Me.cmbBlockName.SelectedIndex) < 1 Then
                MsgBox("Invalid Test Duration.  Must be >= 1 minute. Block will not be saved.")
                SaveError = True
                Exit Sub
            End If

            ' Cleared here and set True only when both the pilot tone and the temperature
            ' calculation are checked and their values pass. It is written again later straight
            ' from chkCalcVCTemp.
            GlobalsMod.PT.MeasureVCTemp(Me.cmbBlockName.SelectedIndex) = False
            If chkUsePilotTone.Checked Then
                If chkCalcVCTemp.Checked Then
                    If Val(txtTempCoef.Text) <= 0 Then
                        MsgBox("Invalid Wire Temp Coefficient. Block will not be saved.")
                        SaveError = True
                        Exit Sub
                    ElseIf Val(TxtR0.Text) <= 0 And chkUseFirstImpReadingForVCCalc.Checked = False Then
                        MsgBox("Invalid R0 value. Block will not be saved.")
                        SaveError = True
                        Exit Sub
                    ElseIf Val(txtT0.Text) <= 0 Then
                        MsgBox("Invalid T0 value. Block will not be saved.")
                        SaveError = True
                        Exit Sub
                    End If
                    GlobalsMod.PT.MeasureVCTemp(Me.cmbBlockName.SelectedIndex) = True
                End If
                ' The pilot frequency must be above 1 Hz and the pilot period at least 0.25
                ' minute. Later in the save, the frequency is snapped to a multiple of 44100
                ' divided by a power of two.
                If Val(txtPilotFreq.Text) <= 1 Then
                    MsgBox("Invalid Pilot Tone Freq.  Must be > 1 Hz.  Block will not be saved.")
                    SaveError = True
                    Exit Sub
                End If
                If (Val(txtPilotPeriod.Text) / GlobalsMod.PT.TimeUnitsMult(Me.cmbBlockName.SelectedIndex)) < 0.25 Then
                    MsgBox("Invalid Pilot Tone Period.  Must be > 0.25 min.  Block will not be saved.")
                    SaveError = True
                    Exit Sub
                End If

                'Calc max motional and total voltage, check against Max Voltage for each channel in block
                PilotToneVoltage = Val(Me.txtPilotVoltage.Text)
                ' PowerUnits was already stored from the Units label above, so this reads the
                ' units just chosen. In the Watts branch, the larger of initial and final power is
                ' turned into a voltage with sqrt(P * Z); in the Vrms branch the larger is taken.
                If Trim(GlobalsMod.PT.PowerUnits(Me.cmbBlockName.SelectedIndex)) = "" Or Trim(GlobalsMod.PT.PowerUnits(cmbBlockName.SelectedIndex)) = "Watts" Then
                    PotentialSPL = Val(Me.Pwr.Text) ' This var is speaker power. For MTF blocks it's speaker voltage^2
                    PotentialCurrent = Val(Me.fpwr.Text)
                    ' PotentialCurrent holds the final power here only so the larger of initial
                    ' and final can be picked.
                    If PotentialCurrent > PotentialSPL Then
                        FinalPilotVoltage = (Val(Me.fpwr.Text) * Val(Me.NomImp.Text)) ^ 0.5
                    Else
                        FinalPilotVoltage = (Val(Me.Pwr.Text) * Val(Me.NomImp.Text)) ^ 0.5
                    End If

                ElseIf Trim(GlobalsMod.PT.PowerUnits(cmbBlockName.SelectedIndex)) = "Vrms" Then
                    PilotToneVoltage = Val(Me.txtPilotVoltage.Text)
                    PotentialSPL = Val(Me.Pwr.Text)
                    PotentialCurrent = Val(Me.fpwr.Text)
                    If PotentialCurrent > PotentialSPL Then
                        FinalPilotVoltage = Val(Me.fpwr.Text)
                    Else
                        FinalPilotVoltage = Val(Me.Pwr.Text)
                    End If
                End If

                ' The pilot tone and the test signal are combined as the root of the sum of their
                ' squared rms values. Example: a 1 V pilot with a 20 V test level gives sqrt(1 +
                ' 400) ≈ 20.02 V, which must stay within MaxVoltage for each channel of the block.
                ' The first channel over its limit ends the save.
                For K = 0 To GlobalsMod.maxchannels - 1
                    If GlobalsMod.PT.Block(K) = cmbBlockName.SelectedIndex Then
                        PotentialVoltage = ((PilotToneVoltage ^ 2) + FinalPilotVoltage ^ 2) ^ 0.5
                        If PotentialVoltage > GlobalsMod.MaxVoltage(K) And Not (K >= GlobalsMod.ActualCh And GlobalsMod.SimCh9to25 = True) Then
                            MsgBox("Pilot Tone Voltage and Test Voltage exceed Maximum of " & Str(GlobalsMod.MaxVoltage(K)) & " Volts(rms). Check I/O Setup.  Block will not be saved.")
                            SaveError = True
                            Exit Sub
                        End If
                    End If
                Next
            End If

            ' When duty cycling or power ramp is on, data reduction is switched off with a
            ' warning. The save still continues, and the window length below is still checked.
            If chkDataSmooth.Checked Then
                If chkDutyCycling.Checked = True Or chkPwrRamp.Checked = True Then
                    MsgBox("Data reduction cannot be used with duty cycling or power ramp features.  It will be turned off.")
                    chkDataSmooth.CheckState = CheckState.Unchecked
                End If
                If Val(SmoothEveryMins.Text) / GlobalsMod.PT.TimeUnitsMult(Me.cmbBlockName.SelectedIndex) < 0.25 Then
                    MsgBox("Invalid Data Reduction Time Window.  Must be >= 0.25 minutes. Block will not be saved.")
                    SaveError = True
                    Exit Sub
                End If
            End If

            If chkDutyCycling.CheckState = CheckState.Checked Then
                ' Multiplying the minutes value by 60 gives seconds. Example in minutes: 0.01
                ' gives 0.6 s and is refused, while 0.02 gives 1.2 s and passes. The off time has
                ' the same limit.
                If Val(DutyOn.Text) / GlobalsMod.PT.TimeUnitsMult(Me.cmbBlockName.SelectedIndex) * 60 < 1 Then
                    MsgBox("Invalid Duty On time.  Must be >= 1 seconds. Block will not be saved.")
                    SaveError = True
                    Exit Sub
                End If
                If Val(DutyOff.Text) / GlobalsMod.PT.TimeUnitsMult(Me.cmbBlockName.SelectedIndex) * 60 < 1 Then
                    MsgBox("Invalid Duty Off time.  Must be >= 1 seconds. Block will not be saved.")
                    SaveError = True
                    Exit Sub
                End If
            End If

            ' Resonance search limits: the lower one must be above 5 Hz, the upper one below 20000
            ' Hz, and the upper at least 50 Hz above the lower. Example: 20 and 60 fail because 20
            ' > 60 - 50, while 20 and 70 pass.
            If chkFullSSPModel.CheckState = CheckState.Checked Then
                If Val(_txtFreqLimit_0.Text) <= 5 Then
                    MsgBox("Invalid Lower Resonance Limit.  Must be at least 5 Hz.")     'must be MTF not MTS block???
                    SaveError = True
                    Exit Sub
                ElseIf Val(_txtFreqLimit_1.Text) >= 20000 Then
                    MsgBox("Invalid Lower Resonance Limit.  Must be at less than 20kHz.")     'must be MTF not MTS block???
                    SaveError = True
                    Exit Sub
                ElseIf Val(_txtFreqLimit_0.Text) > (Val(_txtFreqLimit_1.Text) - 50) Then
                    MsgBox("Invalid Upper Resonance Limit.  Must be at least 50 Hz higher than Lower Limit")  'Must be MTF not MTS Block
                    SaveError = True
                    Exit Sub
                End If

            End If
            'Find the volt setting, for Vr = temp rise, for Vv = voltage value
            If Me._Units_1.Text = "Watts" Then 'is units are Vrms, get back to power setting
                S = Val(Me.Pwr.Text)
            Else
                S = Val(Me.Pwr.Text) ^ 2 / Val(Me.NomImp.Text)
            End If

            ' Zero turns remote reporting off and passes; any other value must be at least 0.1
            ' minute. The email period below follows the same pattern with a half-minute minimum.
            If Val(Me.txtRemoteReportPeriod.Text) / GlobalsMod.PT.TimeUnitsMult(Me.cmbBlockName.SelectedIndex) < 0.1 And (Val(Me.txtRemoteReportPeriod.Text) / GlobalsMod.PT.TimeUnitsMult(Me.cmbBlockName.SelectedIndex) <> 0) Then
                MsgBox("Remote reporting period must be at least 0.1 minute.  Block will not be saved.")
                SaveError = True
                Exit Sub
            End If

            If Val(Me.txtEmailPeriod.Text) / GlobalsMod.PT.TimeUnitsMult(Me.cmbBlockName.SelectedIndex) < 0.5 And (Val(Me.txtEmailPeriod.Text) / GlobalsMod.PT.TimeUnitsMult(Me.cmbBlockName.SelectedIndex) <> 0) Then
                MsgBox("Email send period must be at least 1/2 minute.  Block will not be saved.")
                SaveError = True
                Exit Sub
            End If

            ' Checks each stereo pair (K, K+1) using the signal names already stored for their
            ' blocks. InStr returns 0 when TB is absent, and comparing with Nothing compares with
            ' 0, so <> Nothing means the name contains TB. The selected block's name is only
            ' stored after this loop, so for that block the name read here is the one from its
            ' previous save.
            For K = 0 To GlobalsMod.maxchannels - 1 Step 2
                If InStr(GlobalsMod.PT.SignalName(GlobalsMod.PT.Block(K)), "TB") <> Nothing And GlobalsMod.PT.ChStatus(K) <> GlobalsMod.PTStatus.NotUsed Then
                    If GlobalsMod.PT.ChStatus(K + 1) <> GlobalsMod.PTStatus.NotUsed And InStr(GlobalsMod.PT.SignalName(GlobalsMod.PT.Block(K + 1)), "TB") = Nothing Then
                        MsgBox("Stereo linked channels adjacent to channels using tone burst test signals must be in the same block (also tone burst testing) or must be left unused.  Block will not be saved.")
                        SaveError = True
                        Exit Sub
                    ElseIf InStr(GlobalsMod.PT.SignalName(GlobalsMod.PT.Block(K + 1)), "TB") <> Nothing And GlobalsMod.PT.ChStatus(K + 1) <> GlobalsMod.PTStatus.NotUsed Then
                        If GlobalsMod.PT.ChStatus(K) <> GlobalsMod.PTStatus.NotUsed And InStr(GlobalsMod.PT.SignalName(GlobalsMod.PT.Block(K)), "TB") = Nothing Then
                            MsgBox("Stereo linked channels adjacent to channels using tone burst test signals must be in the same block (also tone burst testing) or must be left unused.  Block will not be saved.")
                            SaveError = True
                            Exit Sub
                        ElseIf GlobalsMod.GetSamplesPerChannel(GlobalsMod.DataStoreRoot & "\PTest Signals\" & cmbTestSignal.Text) > GlobalsMod.PT.RecSamples(GlobalsMod.PT.Block(K)) Then    'file length > rec length
                            MsgBox("Tone Burst File Length is longer than recording window.  Reduce Tone Burst File Repeat Cycle (make a new signal) or increase record length in General Setup.")
                            SaveError = True
                            Exit Sub
                        End If
                    End If
                End If
            Next


            MsgBuf = "A"
            ' An empty wave-length label means no signal was picked; a label reading 0 is rebuilt
            ' below from the file.
            If Me.lblWaveLength.Text = "" Then
                MsgBox("Test signal must be selected before block can be saved.")
                SaveError = True
                Exit Sub
            End If

            MsgBuf = "A1"
            ' Blocks that do not use tone bursts take the global recording length, while
            ' tone-burst blocks keep their own RecSamples.
            If SignalIsToneBurst(Me.cmbBlockName.SelectedIndex) = False Then
                GlobalsMod.PT.RecSamples(cmbBlockName.SelectedIndex) = GlobalRecSamps
            End If
            ' The wave length is shown in the block's time unit. Example at 44100 samples/s with
            ' 2,646,000 samples (60 s): minutes show 1.00, hours 0.02 and seconds 60.0000. The
            ' hours case compares with a tolerance because 1/60 is not exact in floating point.
            If Val(Me.lblWaveLength.Text) = 0 Then
                WaveSamples = GetSamplesPerChannel(GlobalsMod.DataStoreRoot & "\PTest Signals\" & cmbTestSignal.Text)
                If GlobalsMod.PT.TimeUnitsMult(Me.cmbBlockName.SelectedIndex) = 1 Then
                    Me.lblWaveLength.Text = Format(WaveSamples / AxisInfo.SampRate / 60, "0.00")
                ElseIf Abs(GlobalsMod.PT.TimeUnitsMult(Me.cmbBlockName.SelectedIndex) - (1 / 60)) < 0.001 Then
                    Me.lblWaveLength.Text = Format(WaveSamples / AxisInfo.SampRate / 3600, "0.00")
                ElseIf GlobalsMod.PT.TimeUnitsMult(Me.cmbBlockName.SelectedIndex) = 60 Then
                    Me.lblWaveLength.Text = Format(WaveSamples / AxisInfo.SampRate, "0.0000")
                End If
            End If
            GlobalsMod.PT.SignalName(Me.cmbBlockName.SelectedIndex) = Me.cmbTestSignal.Text.Trim() 'This is where blk signame is set!


            ''''''''''''''''''''''''''''''''''''''''''''Save Block Dlg Info

            MsgBuf = "A2"
            Me.Text = "Filling EQ Lookup Tables"
            PTMainForm.FillLookUpTables()

            Me.btnSSPMon.Enabled = True

            ' Copies THSensorTemporaryCheck for every channel into this block's row of
            ' TrackThisSensorWithThisChannel. Channels whose stored BlockName equals the typed
            ' name get the current year as StartYear.
            For K = 0 To GlobalsMod.maxchannels - 1
                'Track any sensors that were manually enabled for this channel on the meter screen
                GlobalsMod.PT.TrackThisSensorWithThisChannel(Me.cmbBlockName.SelectedIndex, K) = THSensorTemporaryCheck(K)
                If GlobalsMod.PT.BlockName(K) = Me.cmbBlockName.Text Then GlobalsMod.PT.StartYear(K) = Today.Year
            Next

            'Set start year for all channels in block regardless of odd/even channel number
            For K = 0 To GlobalsMod.maxchannels - 1
                If GlobalsMod.PT.BlockName(K) = Me.cmbBlockName.Text Then GlobalsMod.PT.StartYear(K) = Today.Year
            Next

            MsgBuf = "A3"
            ' MTRecLength is fixed at 16384 samples, and the same value is written again further
            ' down.
            GlobalsMod.PT.MTRecLength(cmbBlockName.SelectedIndex) = 16384
            MsgBuf = "A31"
            ' The first cell of each grid row becomes a reporting address for this block, and
            ' blank cells give Nothing, hence the IsNothing test. One trailing backslash is
            ' removed: LastIndexOf returns the zero-based position of that last character, so Mid
            ' keeps that many characters. For example, a 10-character value ending in a backslash
            ' keeps its first 9.
            For K = 0 To Me.DataGridView1.RowCount - 1
                MsgBuf = "A31a"
                GlobalsMod.ReportingAddresses(Me.cmbBlockName.SelectedIndex, K) = DataGridView1.Item(0, K).Value
                If Not IsNothing(GlobalsMod.ReportingAddresses(Me.cmbBlockName.SelectedIndex, K)) Then
                    If GlobalsMod.ReportingAddresses(Me.cmbBlockName.SelectedIndex, K).EndsWith("\") Then

                        GlobalsMod.ReportingAddresses(Me.cmbBlockName.SelectedIndex, K) = Mid(GlobalsMod.ReportingAddresses(Me.cmbBlockName.SelectedIndex, K), 1, (GlobalsMod.ReportingAddresses(Me.cmbBlockName.SelectedIndex, K).LastIndexOf("\")))
                        MsgBuf = "A31" & K.ToString & " " & GlobalsMod.ReportingAddresses(Me.cmbBlockName.SelectedIndex, K).ToString
                    End If
                End If
            Next

            MsgBuf = "A4"
            ' Slots after the last grid row, up to index 100, are blanked, so the second dimension
            ' of ReportingAddresses must reach 100. With no rows, all 101 slots are blanked.
            If Me.DataGridView1.RowCount > 0 Then
                For K = Me.DataGridView1.RowCount To 100
                    GlobalsMod.ReportingAddresses(Me.cmbBlockName.SelectedIndex, K) = ""
                Next
            Else
                For K = 0 To 100
                    GlobalsMod.ReportingAddresses(Me.cmbBlockName.SelectedIndex, K) = ""
                Next
            End If

            MsgBuf = "A5"
            SkipBlockName = False

            ' Text fields are copied as typed. Current limits and later numeric fields go through
            ' Val, so non-numeric text is stored as 0.
            GlobalsMod.PT.CustName(Me.cmbBlockName.SelectedIndex) = CustName.Text
            GlobalsMod.PT.Spec(Me.cmbBlockName.SelectedIndex) = Spec.Text
            GlobalsMod.PT.EngName(Me.cmbBlockName.SelectedIndex) = EngName.Text
            GlobalsMod.PT.StartDate(Me.cmbBlockName.SelectedIndex) = StartDate.Text
            GlobalsMod.PT.Project(Me.cmbBlockName.SelectedIndex) = Project.Text
            GlobalsMod.PT.PartNum(Me.cmbBlockName.SelectedIndex) = PN.Text
            GlobalsMod.PT.BlkLowCurrentLimit(cmbBlockName.SelectedIndex) = Val(_txtCurrentLimit_0.Text)
            GlobalsMod.PT.BlkHighCurrentLimit(cmbBlockName.SelectedIndex) = Val(_txtCurrentLimit_1.Text)

            ' NomRes is taken from _Fsa_0 here and raised to at least 30 further down.
            GlobalsMod.PT.NomRes(cmbBlockName.SelectedIndex) = Val(Me._Fsa_0.Text)  'set by max impedance Block value unless voltage limits or reqressive impedance reading is lower.  cal freq 10-100, range 5-20kz
            '
            GlobalsMod.PT.DutyOff(cmbBlockName.SelectedIndex) = Val(DutyOff.Text) / GlobalsMod.PT.TimeUnitsMult(Me.cmbBlockName.SelectedIndex)
            ' Duty times, report periods and the other time values stored below are converted to
            ' minutes with the block's TimeUnitsMult.
            GlobalsMod.PT.DutyOn(cmbBlockName.SelectedIndex) = Val(DutyOn.Text) / GlobalsMod.PT.TimeUnitsMult(Me.cmbBlockName.SelectedIndex)
            GlobalsMod.PT.EmailNotifyPeriod(cmbBlockName.SelectedIndex) = Val(txtEmailPeriod.Text) / GlobalsMod.PT.TimeUnitsMult(Me.cmbBlockName.SelectedIndex)
            GlobalsMod.PT.RemoteReportPeriod(cmbBlockName.SelectedIndex) = Val(txtRemoteReportPeriod.Text) / GlobalsMod.PT.TimeUnitsMult(Me.cmbBlockName.SelectedIndex)
            GlobalsMod.PT.PwrStep(cmbBlockName.SelectedIndex) = Val(PStep.Text)
            ' MaxVC and the shut-down choice are stored only when voltage correction is on;
            ' otherwise the block keeps whatever values it held before.
            If Me.chkVoltCorrection.Checked Then
                GlobalsMod.PT.UseVoltageCorrection(Me.cmbBlockName.SelectedIndex) = True
                GlobalsMod.PT.MaxVC(Me.cmbBlockName.SelectedIndex) = Val(Me.txtMaxVC.Text)
                GlobalsMod.PT.ShutDownIfMaxVCExceeded(Me.cmbBlockName.SelectedIndex) = Me.chkShutDownMaxVC.Checked
            Else
                GlobalsMod.PT.UseVoltageCorrection(Me.cmbBlockName.SelectedIndex) = False
            End If
            GlobalsMod.PT.VCTimeConstant(Me.cmbBlockName.SelectedIndex) = Val(Me.cmbVoltTC.Text)
            MsgBuf = "A6"
            ' Same conversion as in the validation section, repeated with the same stored NomImp.
            ' For tone-burst blocks, FinalPwr is overwritten just below with the raw final value.
            If Me._Units_1.Text = "Watts" Then
                GlobalsMod.PT.InitPower(Me.cmbBlockName.SelectedIndex) = Val(Me.Pwr.Text)
                GlobalsMod.PT.FinalPwr(Me.cmbBlockName.SelectedIndex) = Val(Me.fpwr.Text)
                GlobalsMod.PT.PowerUnits(Me.cmbBlockName.SelectedIndex) = "Watts"
            Else
                GlobalsMod.PT.InitPower(Me.cmbBlockName.SelectedIndex) = Val(Me.Pwr.Text) ^ 2 / GlobalsMod.PT.NomImp(Me.cmbBlockName.SelectedIndex)
                GlobalsMod.PT.FinalPwr(Me.cmbBlockName.SelectedIndex) = Val(Me.fpwr.Text) ^ 2 / GlobalsMod.PT.NomImp(Me.cmbBlockName.SelectedIndex)
                GlobalsMod.PT.PowerUnits(Me.cmbBlockName.SelectedIndex) = "Vrms"
            End If

            MsgBuf = "B"
            GlobalsMod.PT.TotTestTime(Me.cmbBlockName.SelectedIndex) = Val(Me.TestTime.Text) / GlobalsMod.PT.TimeUnitsMult(Me.cmbBlockName.SelectedIndex)
            '***********fullblock**************
            GlobalsMod.PT.BlkCrestFactorDB(Me.cmbBlockName.SelectedIndex) = CheckSignalAndSetPeakToFS(DataStoreRoot & "\PTest Signals\" & Trim(Me.cmbTestSignal.Text))
            'Set chn value inc stereo pairs, blk value only once per blk
            If SignalIsToneBurst(Me.cmbBlockName.SelectedIndex) Then
                ' Tone-burst blocks use the reference voltage typed on the form as the block
                ' voltage and give it to every channel of the block. Other blocks derive it from
                ' power as sqrt(InitPower * NomImp); for example, 50 W into 8 ohms gives 20 V.
                ' Both paths copy to each channel the block crest factor returned by
                ' CheckSignalAndSetPeakToFS for the signal file.
                GlobalsMod.PT.BlkVoltage(Me.cmbBlockName.SelectedIndex) = Val(Me.TBRmsRefV.Text)
                GlobalsMod.PT.FinalPwr(Me.cmbBlockName.SelectedIndex) = Val(Me.fpwr.Text)
                For K = 0 To GlobalsMod.maxchannels - 1
                    If GlobalsMod.PT.Block(K) = cmbBlockName.SelectedIndex Then
                        GlobalsMod.PT.CrestFactorDB(K) = GlobalsMod.PT.BlkCrestFactorDB(Me.cmbBlockName.SelectedIndex)
                        GlobalsMod.PT.Voltage(K) = Val(Me.TBRmsRefV.Text)   'NOTE!!! THis becomes voltage set value for all chn in block including 2nd of stereo pair. !$!$!
                    End If
                Next
            Else
                GlobalsMod.PT.BlkVoltage(Me.cmbBlockName.SelectedIndex) = (GlobalsMod.PT.InitPower(Me.cmbBlockName.SelectedIndex) * GlobalsMod.PT.NomImp(Me.cmbBlockName.SelectedIndex)) ^ 0.5   'set as a block parameter. use rms or dbpk????
                For K = 0 To GlobalsMod.maxchannels - 1
                    If GlobalsMod.PT.Block(K) = cmbBlockName.SelectedIndex Then
                        GlobalsMod.PT.CrestFactorDB(K) = GlobalsMod.PT.BlkCrestFactorDB(Me.cmbBlockName.SelectedIndex)
                        GlobalsMod.PT.Voltage(K) = GlobalsMod.PT.BlkVoltage(GlobalsMod.PT.Block(K))     'set as a chn parameter - is there a better way to do this?????
                        ' Debug output only; it changes no stored value.
                        Debug.Print("Blk = " & cmbBlockName.SelectedIndex.ToString & "chn = " & CStr(K + CDbl(GlobalsMod.BaseChannel.ToString)) & " v = " & CStr(GlobalsMod.PT.Voltage(K)))
                    End If
                Next
            End If
            '********
            GlobalsMod.PT.StepDur(Me.cmbBlockName.SelectedIndex) = Val(StepDur.Text) / GlobalsMod.PT.TimeUnitsMult(Me.cmbBlockName.SelectedIndex)
            GlobalsMod.PT.SmoothAfterMins(Me.cmbBlockName.SelectedIndex) = Val(SmoothAfterMins.Text) / GlobalsMod.PT.TimeUnitsMult(Me.cmbBlockName.SelectedIndex)
            GlobalsMod.PT.SmoothEveryMins(Me.cmbBlockName.SelectedIndex) = Val(SmoothEveryMins.Text) / GlobalsMod.PT.TimeUnitsMult(Me.cmbBlockName.SelectedIndex)
            GlobalsMod.PT.DontSmoothEnd(Me.cmbBlockName.SelectedIndex) = Val(DontSmoothLastMins.Text) / GlobalsMod.PT.TimeUnitsMult(Me.cmbBlockName.SelectedIndex)
            GlobalsMod.PT.CurrentAdjustMins(Me.cmbBlockName.SelectedIndex) = Val(Me.txtILimitAdjMins.Text) / GlobalsMod.PT.TimeUnitsMult(Me.cmbBlockName.SelectedIndex)
            GlobalsMod.PT.MinAmpsPeriod(Me.cmbBlockName.SelectedIndex) = CSng(Val(txtMinAmpsPeriod.Text) / GlobalsMod.PT.TimeUnitsMult(Me.cmbBlockName.SelectedIndex))
            MsgBuf = "C"
            If optDataReducePeak.Checked Then
                GlobalsMod.PT.ReduceToPeak(Me.cmbBlockName.SelectedIndex) = True
            Else
                GlobalsMod.PT.ReduceToPeak(Me.cmbBlockName.SelectedIndex) = False
            End If

            If Me.chkSyncRampDuty.Checked Then
                GlobalsMod.PT.SyncPwrRampAndDutyOn(Me.cmbBlockName.SelectedIndex) = True
            Else
                GlobalsMod.PT.SyncPwrRampAndDutyOn(Me.cmbBlockName.SelectedIndex) = False
            End If

            GlobalsMod.PT.TBPeakV(Me.cmbBlockName.SelectedIndex) = CSng(Val(Me.TBRmsRefV.Text))
            GlobalsMod.PT.PwrStepUnits(Me.cmbBlockName.SelectedIndex) = Me.btnPowerStep.Text
            GlobalsMod.PT.MinAmpsPeriod(Me.cmbBlockName.SelectedIndex) = CSng(Val(Me.txtMinAmpsPeriod.Text) / GlobalsMod.PT.TimeUnitsMult(Me.cmbBlockName.SelectedIndex))
            GlobalsMod.PT.MinMaxAmpsLimit(Me.cmbBlockName.SelectedIndex) = CSng(Val(Me.txtMinAmps.Text))
            ' CheckState is stored, so this field holds 0, 1 or 2 (Unchecked, Checked,
            ' Indeterminate) rather than a Boolean.
            GlobalsMod.PT.CheckMinMaxCurrentReading(Me.cmbBlockName.SelectedIndex) = Me.chkMinAmpsReading.CheckState
            GlobalsMod.PT.ZMinFreq(Me.cmbBlockName.SelectedIndex) = Val(Me.txtZMinFreq.Text)   'TPS added
            GlobalsMod.PT.MTFHigh(Me.cmbBlockName.SelectedIndex) = Val(Me.txtMTFreqHigh.Text)
            GlobalsMod.PT.MTFLow(Me.cmbBlockName.SelectedIndex) = Val(Me.txtMTFreqLow.Text)

            ' The high-resolution SSP range bounds go to PT2. The SSP final rate, rate-until time
            ' and spacing multiplier are also PT2 fields, while the initial rate and the voltage
            ' stay in PT.
            GlobalsMod.PT2.MTHiResFHigh(Me.cmbBlockName.SelectedIndex) = Val(Me.txtMTHiResFreqHigh.Text)
            GlobalsMod.PT2.MTHiResFLow(Me.cmbBlockName.SelectedIndex) = Val(Me.txtMTHiResFreqLow.Text)

            GlobalsMod.PT.SSPInitialRate(Me.cmbBlockName.SelectedIndex) = CSng(Val(Me.txtSSPPeriod.Text) / GlobalsMod.PT.TimeUnitsMult(Me.cmbBlockName.SelectedIndex))
            GlobalsMod.PT2.SSPFinalRate(Me.cmbBlockName.SelectedIndex) = CSng(Val(Me.txtSSPPeriodFinal.Text) / GlobalsMod.PT.TimeUnitsMult(Me.cmbBlockName.SelectedIndex))
            GlobalsMod.PT2.SSPInitialRateUntil(Me.cmbBlockName.SelectedIndex) = CSng(Val(Me.txtSSPRateUntil.Text) / GlobalsMod.PT.TimeUnitsMult(Me.cmbBlockName.SelectedIndex))
            GlobalsMod.PT.SSPVoltage(Me.cmbBlockName.SelectedIndex) = CSng(Val(Me.txtMTVoltage.Text))
            GlobalsMod.PT2.SSPSpacingMult(Me.cmbBlockName.SelectedIndex) = CSng(Val(Me.txtSSPSpacingMultiplier.Text))


            ' FullSSPModel is 1 for the full model, 0 for the other radio button, and 2 when
            ' neither is checked. The same choice is made again below, where the full model also
            ' sets search bins.
            If RadFullSSPModel.Checked Then
                GlobalsMod.PT.FullSSPModel(Me.cmbBlockName.SelectedIndex) = 1
            ElseIf RadNotFullSSPModel.Checked Then
                GlobalsMod.PT.FullSSPModel(Me.cmbBlockName.SelectedIndex) = 0
            Else
                GlobalsMod.PT.FullSSPModel(Me.cmbBlockName.SelectedIndex) = 2
            End If

            ' The frequency response for the SSP range is loaded only when SSP monitoring was
            ' enabled above.
            If GlobalsMod.PT.UseSSPMon(Me.cmbBlockName.SelectedIndex) Then
                GlobalsMod.LoadMTFreqResponse(Me.cmbBlockName.SelectedIndex)
            End If

            GlobalsMod.PT2.NomF0(Me.cmbBlockName.SelectedIndex) = Val(Me.txtSSPNomF0.Text)
            GlobalsMod.PT2.Mms(Me.cmbBlockName.SelectedIndex) = Val(Me.txtMms.Text)
            GlobalsMod.PT2.CheckImpWithPilotTone(cmbBlockName.SelectedIndex) = chkUsePilotTone.Checked

            If chkUsePilotTone.Checked Then
                ' Snaps the pilot frequency to a multiple of 44100/N, where N is a power of two
                ' near 44100/f. Example: 100 Hz gives 441, log2 441 ≈ 8.79 rounds to 9, so N = 512
                ' and the step is 86.1328 Hz; 100/86.13 rounds to 1, so the box becomes 86.1328.
                ' Integer assignment and CInt both round rather than truncate.
                NextState = 44100 / Val(txtPilotFreq.Text)
                NextState = 2 ^ CInt(Log(NextState) / Log(2))
                FctNo = 44100 / NextState
                CurrFreq = FctNo * Math.Round(Val(txtPilotFreq.Text) / FctNo, 0, MidpointRounding.AwayFromZero)
                Me.txtPilotFreq.Text = CurrFreq.ToString("0.0000")
            End If
            Temp = Val(Me.txtPilotFreq.Text)                         'set freq
            ' Read back after snapping, so a changed frequency marks this block's signals for
            ' regeneration in the MakeSignals loop below.
            If GlobalsMod.PT2.PilotToneFreq(Me.cmbBlockName.SelectedIndex) <> Temp Then GlobalsMod.SignalChange(cmbBlockName.SelectedIndex) = True
            GlobalsMod.PT2.PilotToneFreq(Me.cmbBlockName.SelectedIndex) = Val(Me.txtPilotFreq.Text)
            GlobalsMod.PT2.PilotTonePeriod(cmbBlockName.SelectedIndex) = Val(txtPilotPeriod.Text) / GlobalsMod.PT.TimeUnitsMult(Me.cmbBlockName.SelectedIndex)
            GlobalsMod.PT2.PilotToneVoltage(cmbBlockName.SelectedIndex) = Val(txtPilotVoltage.Text)

            'Not block variables - change how to accommodate RMS chn????
            For PTChan = 0 To GlobalsMod.maxchannels - 1
                ' Inside this If, Block(PTChan) equals the selected index, so the same block slots
                ' are written once per channel of the block, each time with identical values.
                If GlobalsMod.PT.Block(PTChan) = cmbBlockName.SelectedIndex Then
                    GlobalsMod.PT.VCTempMon(GlobalsMod.PT.Block(PTChan)) = chkCalcVCTemp.Checked
                    GlobalsMod.PT.VCR0(GlobalsMod.PT.Block(PTChan)) = Val(TxtR0.Text)
                    GlobalsMod.PT.VCT0(GlobalsMod.PT.Block(PTChan)) = Val(txtT0.Text)
                    GlobalsMod.PT.VCWireTempCoef(GlobalsMod.PT.Block(PTChan)) = Val(txtTempCoef.Text)
                    GlobalsMod.PT.RefImpAvgs(GlobalsMod.PT.Block(PTChan)) = CShort(Val(txtRefImpAvgs.Text))

                    ' A blank or zero averaging count becomes 1.
                    If Val(GlobalsMod.PT.RefImpAvgs(GlobalsMod.PT.Block(PTChan))) = 0 Then
                        GlobalsMod.PT.RefImpAvgs(GlobalsMod.PT.Block(PTChan)) = 1
                    End If
                    ' -2000 is written to both fields when R0 is typed in, and 0 when the first
                    ' reading is used; no other value is set here.
                    If chkUseFirstImpReadingForVCCalc.Checked Then   'Set ref imp to first imp mon during power test (not during pre-measurement)
                        GlobalsMod.PT.VCRO_FirstReReading(GlobalsMod.PT.Block(PTChan)) = 0
                        GlobalsMod.PT.VCRO_FirstRefImpReading(GlobalsMod.PT.Block(PTChan)) = 0
                    Else
                        GlobalsMod.PT.VCRO_FirstReReading(GlobalsMod.PT.Block(PTChan)) = -2000
                        GlobalsMod.PT.VCRO_FirstRefImpReading(GlobalsMod.PT.Block(PTChan)) = -2000
                    End If

                End If
            Next

            'Set blk VC variable

            GlobalsMod.PT.MeasureVCTemp(cmbBlockName.SelectedIndex) = chkCalcVCTemp.Checked


            If RBMTSigColPink.Checked Then
                GlobalsMod.PT.MTSigCol(Me.cmbBlockName.SelectedIndex) = 1
            Else
                GlobalsMod.PT.MTSigCol(Me.cmbBlockName.SelectedIndex) = 0
            End If
            GlobalsMod.PT.MTRecLength(cmbBlockName.SelectedIndex) = 16384
            '
            GlobalsMod.PT.MTSpac(cmbBlockName.SelectedIndex) = 2 ^ (1 / 3)
            ' CShort of a Boolean gives -1 for True and 0 for False, so these two fields hold -1
            ' or 0, unlike UseSSPMon, which holds 1 or 0.
            GlobalsMod.PT.UseCurrMon(Me.cmbBlockName.SelectedIndex) = CShort(Me.chkCurrentMonitor.Checked)
            GlobalsMod.PT.AutoAdjCurrMon(Me.cmbBlockName.SelectedIndex) = CShort(Me.chkAutoAdjCurrent.Checked)
            GlobalsMod.PT.UsePwrRamp(Me.cmbBlockName.SelectedIndex) = Me.chkPwrRamp.Checked
            GlobalsMod.PT.CheckMinMaxCurrentReading(Me.cmbBlockName.SelectedIndex) = Me.chkMinAmpsReading.CheckState
            GlobalsMod.PT.UseDutyCycle(Me.cmbBlockName.SelectedIndex) = Me.chkDutyCycling.Checked
            ' Stored here too: a box cleared from code (ClearSettings) raises no CheckStateChanged
            ' under Mono, and a new block's slot may still hold a removed block's choice.
            GlobalsMod.PT.UseDataSmooth(Me.cmbBlockName.SelectedIndex) = Me.chkDataSmooth.Checked


            GlobalsMod.PT.LogVoltage(Me.cmbBlockName.SelectedIndex) = Me.chkSaveVoltageData.Checked
            '******************************************************************************
            'Email / remote reporting setup
            GlobalsMod.PT.RemoteReportPeriod(Me.cmbBlockName.SelectedIndex) = Val(Me.txtRemoteReportPeriod.Text) / GlobalsMod.PT.TimeUnitsMult(Me.cmbBlockName.SelectedIndex)
            GlobalsMod.PT.EmailOnFailure(Me.cmbBlockName.SelectedIndex) = (Me.chkEmailonFailure.Checked)
            GlobalsMod.PT.PercentOverCurrentAdjust(Me.cmbBlockName.SelectedIndex) = Val(Me.txtAdjustPeakPercent.Text)


            MsgBuf = "D"

            'Check values are within range and other value calcs
            'Note that current max impedance (imin) becomes the sample rate
            If GlobalsMod.PT.NomRes(Me.cmbBlockName.SelectedIndex) < 30 Then GlobalsMod.PT.NomRes(Me.cmbBlockName.SelectedIndex) = 30
            ' Width of one recording bin in Hz: the sample rate divided by RecSamples. Example:
            ' 48000 / 32768 ≈ 1.465 Hz, so a 20 Hz lower limit becomes CShort(13.65) = 14.
            SCalc = CInt(AxisInfo.SampRate) / CDbl(GlobalsMod.PT.RecSamples(cmbBlockName.SelectedIndex))


            If RadFullSSPModel.Checked Then
                GlobalsMod.PT.FullSSPModel(Me.cmbBlockName.SelectedIndex) = 1

                GlobalsMod.PT.MinFsaSearchBin(Me.cmbBlockName.SelectedIndex) = CShort(Val(Me._txtFreqLimit_0.Text) / SCalc)
                GlobalsMod.PT.MTSigCol(Me.cmbBlockName.SelectedIndex) = CShort(Val(Me._txtFreqLimit_1.Text) / SCalc)
            ElseIf RadNotFullSSPModel.Checked Then
                GlobalsMod.PT.FullSSPModel(Me.cmbBlockName.SelectedIndex) = 0
            Else
                GlobalsMod.PT.FullSSPModel(Me.cmbBlockName.SelectedIndex) = 2
            End If

            If RBMTSigColPink.Checked Then
                GlobalsMod.PT.MTSigCol(Me.cmbBlockName.SelectedIndex) = 1
            Else
                GlobalsMod.PT.MTSigCol(Me.cmbBlockName.SelectedIndex) = 0
            End If


            ' The impedance search bins are fixed at 1 and 2 for every block.
            GlobalsMod.PT.MinImpSearchBin(Me.cmbBlockName.SelectedIndex) = 1
            GlobalsMod.PT.MaxImpSearchBin(Me.cmbBlockName.SelectedIndex) = 2


            ' The name is stored in the slot of the selected index. The next loop finds the
            ' block's channels by comparing BlockName(Block(K)) with this same text.
            GlobalsMod.PT.BlockName(Me.cmbBlockName.SelectedIndex) = Me.cmbBlockName.Text
            MsgBuf = "E"
            ' Not asked in CMonOnly mode, where the box was cleared at the start. A Yes answer
            ' rechecks the box before LogVoltage is written again.
            If Me.chkSaveVoltageData.Checked = False And GlobalsMod.CMonOnly = False Then
                answer = MsgBox("The Save Voltage Data box has been unchecked.  You cannot monitor the test " & "voltage or true power unless voltage is saved.  Do you want to save the voltage data?", MsgBoxStyle.YesNo)
                If answer = MsgBoxResult.Yes Then
                    chkSaveVoltageData.Checked = True
                End If
            End If
            GlobalsMod.PT.LogVoltage(Me.cmbBlockName.SelectedIndex) = Me.chkSaveVoltageData.Checked

            ''''''''''''''''''''''''''''''''''''''

            Me.Text = "Making Signals"

            ' Block current limits and voltage go to each channel whose block carries this name,
            ' and the channel's next limit-adjust time starts at CurrentAdjustMins.
            For K = 0 To GlobalsMod.maxchannels - 1
                If GlobalsMod.PT.BlockName(GlobalsMod.PT.Block(K)) = Me.cmbBlockName.Text Then
                    GlobalsMod.PT.HighCurrentLimit(K) = GlobalsMod.PT.BlkHighCurrentLimit(GlobalsMod.PT.Block(K))
                    GlobalsMod.PT.LowCurrentLimit(K) = GlobalsMod.PT.BlkLowCurrentLimit(GlobalsMod.PT.Block(K))
                    GlobalsMod.PT.NextCurrentLimitAdustTime(K) = GlobalsMod.PT.CurrentAdjustMins(GlobalsMod.PT.Block(K))
                    GlobalsMod.PT.Voltage(K) = GlobalsMod.PT.BlkVoltage(Me.cmbBlockName.SelectedIndex)
                End If
            Next

            For K = 0 To GlobalsMod.maxchannels - 1

                ' Only channels of the selected block, with a block index below maxchannels, get
                ' the signal-list settings; the list items are copied in order into
                ' SignalListArray.
                If GlobalsMod.PT.Block(K) < GlobalsMod.maxchannels Then
                    If GlobalsMod.PT.Block(K) = Me.cmbBlockName.SelectedIndex Then
                        If chkUseSignalList.Checked Then
                            GlobalsMod.PT2.UseSignalList(GlobalsMod.PT.Block(K)) = True
                            GlobalsMod.PT2.NumSignalsInList(GlobalsMod.PT.Block(K)) = SignalList.Items.Count
                            For j3 = 0 To SignalList.Items.Count - 1
                                GlobalsMod.SignalListArray(GlobalsMod.PT.Block(K), j3) = SignalList.Items(j3)
                            Next
                        Else
                            GlobalsMod.PT2.UseSignalList(GlobalsMod.PT.Block(K)) = False
                        End If
                    End If
                End If
            Next

            ' For each stereo pair with either channel running or waiting, signals are made for
            ' the first channel if its block has SignalChange set; the second channel is used only
            ' when the first one's block has no change. With a signal list every entry is built by
            ' index, so 3 items call MakeSignals with 0, 1 and 2; otherwise 100 is passed.
            For K = 0 To GlobalsMod.maxchannels - 1 Step 2
                If GlobalsMod.PT.Block(K) < GlobalsMod.maxchannels Or GlobalsMod.PT.Block(K + 1) < GlobalsMod.maxchannels Then
                    If GlobalsMod.PT.ChStatus(K) = GlobalsMod.PTStatus.InProgress Or GlobalsMod.PT.ChStatus(K) = GlobalsMod.PTStatus.NewBlockWaitingToStart Or GlobalsMod.PT.ChStatus(K + 1) = GlobalsMod.PTStatus.InProgress Or GlobalsMod.PT.ChStatus(K + 1) = GlobalsMod.PTStatus.NewBlockWaitingToStart Then
                        If GlobalsMod.SignalChange(GlobalsMod.PT.Block(K)) And GlobalsMod.PT.Block(K) < GlobalsMod.maxchannels Then
                            If GlobalsMod.PT2.UseSignalList(GlobalsMod.PT.Block(K)) Then
                                For m = 0 To GlobalsMod.PT2.NumSignalsInList(GlobalsMod.PT.Block(K)) - 1 'Or whatever signal number
                                    GlobalsMod.MakeSignals(K, m)
                                Next
                            Else
                                GlobalsMod.MakeSignals(K, 100)
                            End If
                        ElseIf GlobalsMod.SignalChange(GlobalsMod.PT.Block(K + 1)) And GlobalsMod.PT.Block(K + 1) < GlobalsMod.maxchannels Then
                            If GlobalsMod.PT2.UseSignalList(GlobalsMod.PT.Block(K + 1)) Then
                                For m = 0 To GlobalsMod.PT2.NumSignalsInList(GlobalsMod.PT.Block(K + 1)) - 1 'Or whatever signal number
                                    GlobalsMod.MakeSignals(K + 1, m)
                                Next
                            Else
                                GlobalsMod.MakeSignals(K + 1, 100)
                            End If
                        End If
                    End If
                End If
            Next


            ' Only the selected block's change flag is cleared here; other blocks regenerated
            ' above keep theirs.
            GlobalsMod.SignalChange(Me.cmbBlockName.SelectedIndex) = False

            MsgBuf = "F"
            Me.Text = GlobalsMod.HeaderLabel & " Block Setup"
            PTMainForm.Text = "LifeTest"


            ' The SSP measurement count for the block restarts at 0.
            GlobalsMod.PT.MaxBlockSSPMeasNum(Me.cmbBlockName.SelectedIndex) = 0

            MsgBuf = "G"
            SavedWriteAddress = GlobalsMod.PT.NextWriteAddress(cmbBlockName.SelectedIndex)
            GlobalsMod.PT.NextWriteAddress(cmbBlockName.SelectedIndex) = -1
            GlobalsMod.PT.NextWriteAddress(cmbBlockName.SelectedIndex) = SavedWriteAddress
            GlobalsMod.UpDatecmbPTPlotControl() 'above cmd should accomplish same as this.
            ' Marks the form as saved and locks the input boxes.
            BlockNotSaved = False

            MsgBuf = "H"
            LockBoxes()

            ' With SSP monitoring on, the selected block is prepared first. Then the stereo
            ' partner of each of its channels is prepared too, if that partner is in use in
            ' another block. Example: channel index 4 in this block with index 5 in use in block 3
            ' calls PrepareMTForSSPMeas(3).
            If GlobalsMod.PT.UseSSPMon(cmbBlockName.SelectedIndex) = 1 Then
                Me.Text = "Preparing Signal for SSP Measurement..."
                Me.Text = GlobalsMod.HeaderLabel & " Preparing Signals "
                PrepareMTForSSPMeas(cmbBlockName.SelectedIndex)
                Me.Text = GlobalsMod.HeaderLabel & " Block Setup"
                For K = 0 To GlobalsMod.maxchannels - 1
                    Me.Text = GlobalsMod.HeaderLabel & " Preparing Signals For Channel " & K.ToString
                    If K Mod 2 = 0 Then   'set adjacent channel to same signal used for SSP cal
                        If GlobalsMod.PT.Block(K) = cmbBlockName.SelectedIndex Then
                            If GlobalsMod.PT.ChStatus(K + 1) <> GlobalsMod.PTStatus.NotUsed Then
                                If GlobalsMod.PT.Block(K + 1) <> cmbBlockName.SelectedIndex Then
                                    PrepareMTForSSPMeas(GlobalsMod.PT.Block(K + 1))
                                End If
                            End If
                        End If
                    Else
                        If GlobalsMod.PT.Block(K) = cmbBlockName.SelectedIndex Then
                            If GlobalsMod.PT.ChStatus(K - 1) <> GlobalsMod.PTStatus.NotUsed Then
                                If GlobalsMod.PT.Block(K - 1) <> cmbBlockName.SelectedIndex Then
                                    PrepareMTForSSPMeas(GlobalsMod.PT.Block(K - 1))
                                End If
                            End If
                        End If
                    End If
                Next
            End If



            Me.cmbBlockName.Enabled = True
            MsgBuf = "I"
            If GlobalsMod.PT.TestStatus = 0 Then
                frmMyOKBox.Label1.Text = "You must stop and restart the test from the Main Screen to start new block.  Until " & "the test is restarted, new blocks have WTS - Waiting To Start status."
            End If
            ' Clears tracking for every row against the channels of this block. It is then set
            ' again for each grid cell containing X, using the row as the first index and the
            ' column name, read with Val, as the channel.
            For Ch = 0 To GlobalsMod.maxchannels - 1
                For k2 = 0 To GlobalsMod.maxchannels - 1
                    If GlobalsMod.PT.Block(k2) = cmbBlockName.SelectedIndex Then GlobalsMod.PT.TrackThisSensorWithThisChannel(Ch, k2) = False    'Reset temporary sensor enable check for all sensors on this block
                Next
            Next

            Me.Text = "Block Setup"

            For k2 = 0 To Me.grdSensorData.RowCount - 1
                For Ch = 0 To Me.grdSensorData.ColumnCount - 1
                    If IsNothing(Me.grdSensorData(Ch, k2).Value) = False Then
                        If Me.grdSensorData(Ch, k2).Value.ToString.Contains("X") Then
                            GlobalsMod.PT.TrackThisSensorWithThisChannel(k2, CInt(Val(Me.grdSensorData.Columns(Ch).Name))) = True  'needed??
                        End If
                    End If
                Next
            Next

            PTMainForm.SaveTHSensorDataToFile(True)
            cmbBlockName.Refresh()

            WriteTestSetupInfo()
            '****************
            'for FT sensor communications
            'get channel numbers, put into IDArray.  This assigns the addr of the sensor to the channel.
            If frmPTMeter.IsHandleCreated Then
                frmPTMeter.Close()      'cause serial numbers will have changed if any sensors were changed.
                frmPTMeter.Show()       'Will switch focus from current sec win to frmptmeter. may be annoying if saving many blocks
                Me.BringToFront()
            End If
            '***************

            If SSPTable.IsHandleCreated Then
                '*******************************
                SSPTable.ComboBox2.Items.Clear()   'replacing reset all case
                ' Rebuilds the channel list from every in-use channel whose block uses SSP
                ' monitoring. Channels are shown 1-based and offset by BaseChannel, so index 0
                ' with BaseChannel 8 shows 9, and the first entry is selected when the list is not
                ' empty. The SSP graph list below is rebuilt the same way.
                For K = 0 To GlobalsMod.maxchannels - 1
                    If GlobalsMod.PT.UseSSPMon(GlobalsMod.PT.Block(K)) = 1 And GlobalsMod.PT.ChStatus(K) <> GlobalsMod.PTStatus.NotUsed Then
                        SSPTable.ComboBox2.Items.Add((K + 1 + GlobalsMod.BaseChannel).ToString)
                    End If
                Next

                If SSPTable.ComboBox2.Items.Count > 0 Then SSPTable.ComboBox2.SelectedIndex = 0
            End If


            If frmSSPGraph.IsHandleCreated Then
                frmSSPGraph.ComboBox2.Items.Clear()   'replacing reset all case
                For K = 0 To GlobalsMod.maxchannels - 1
                    If GlobalsMod.PT.UseSSPMon(GlobalsMod.PT.Block(K)) = 1 And GlobalsMod.PT.ChStatus(K) <> GlobalsMod.PTStatus.NotUsed Then
                        frmSSPGraph.ComboBox2.Items.Add((K + 1 + GlobalsMod.BaseChannel).ToString)
                    End If
                Next
                If frmSSPGraph.ComboBox2.Items.Count > 0 Then frmSSPGraph.ComboBox2.SelectedIndex = 0
            End If

            ' Block status 2 and per-channel NewBlockWaitingToStart are set after data and signals
            ' are stored. Every channel of the block ends up waiting to start, whatever its
            ' earlier status.
            GlobalsMod.PT.BlockStatus(cmbBlockName.SelectedIndex) = 2

            For K = 0 To GlobalsMod.maxchannels - 1
                If GlobalsMod.PT.Block(K) = cmbBlockName.SelectedIndex Then
                    If GlobalsMod.PT.ChStatus(K) > 99 Then GlobalsMod.PT.ChStatus(K) -= 100
                    GlobalsMod.PT.ChStatus(K) = GlobalsMod.PTStatus.NewBlockWaitingToStart
                    If GlobalsMod.PT.ChStatus(K) = GlobalsMod.PTStatus.DutyOff And GlobalsMod.TestIO Then GlobalsMod.TestIO = GlobalsMod.TestIO
                End If
            Next

            ' When a test is running (TotBlocks above 0), a notice says the block must be started
            ' from the main screen.
            If GlobalsMod.PT.TotBlocks > 0 Then 'if alrady running
                frmMyOKBox.Label1.Text = "The newly saved block will not be started until you select it from the Block Selector dropdown box on the Main Screen and the click the 'start' button. "
                frmMyOKBox.Show()
            End If
            PTMainForm.UpdateStatusPage()
            ' The meter form, reopened earlier in the save, is now closed and disposed.
            If frmPTMeter.IsHandleCreated Then
                frmPTMeter.Close()
                frmPTMeter.Dispose()
            End If
            ' SkipResetMsg is raised only around this refresh of the plot selector.
            SkipResetMsg = True
            GlobalsMod.UpDatecmbPTPlotControl()
            SkipResetMsg = False
            ' The selected index is kept in GetBlock, a Short, across FillBlockFormValues(0) and
            ' then restored, so the saved block stays selected.
            GetBlock = cmbBlockName.SelectedIndex
            FillBlockFormValues(0)
            cmbBlockName.SelectedIndex = GetBlock
            '*************************
        Catch ex As Exception
            ' FileClose with no argument closes every file opened with FileOpen. The error text is
            ' logged against the block, and text containing "cannot be" adds a message about the
            ' signal file being in use. SaveError is set so callers see the failure.
            FileClose()
            LogError("Error SaveBlock Error = " & ErrorToString(), True, 0, cmbBlockName.SelectedIndex)
            If ErrorToString().Contains("cannot be") Then
                MsgBox("Signal File or Playback file cannot be opend.  Make sure it's not in use by another program.")
            End If
            SaveError = True
            Exit Sub
        End Try
        ' This runs only after a save. The validation exits above and a caught exception skip it.
        LogError("Saved Block " & GlobalsMod.PT.BlockName(cmbBlockName.SelectedIndex), False, 0, 0)

    End Sub
#End Region
End Class
