' Handles the block setup form's per-channel controls and its signal list: channel ticks, speaker
' IDs and temperature/humidity sensor ticks are copied into the PT records and working arrays,
' sensor cells are toggled, the SSP frequency range is checked and stored, a running channel can
' be stopped by hand, and the block's list of CF signals can be edited, saved and loaded. Every
' block-specific value is keyed by cmbBlockName.SelectedIndex. BlockFormLoading, SkipCheck,
' SkipBlockName and ReadingOrChangingBlock keep handlers from writing back while code is filling
' the controls. Most edits set SignalChange for the selected block and leave the rebuild to later
' code.
Option Strict Off
Option Explicit On
Imports FTChipIDNet
Imports System.Management
Partial Friend Class PTBlock
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
#End Region 


    ''' <summary>
    ''' Any of the 24 speaker ID boxes changing copies every box into PT.SpkrID by position, not
    ''' only the box that changed. While BlockFormLoading is True nothing is written, so filling the
    ''' boxes from PT does not copy them back.
    ''' </summary>
    Private Sub _SpkrID_0_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _SpkrID_0.TextChanged, _SpkrID_1.TextChanged, _SpkrID_2.TextChanged, _SpkrID_3.TextChanged, _SpkrID_4.TextChanged, _SpkrID_5.TextChanged, _SpkrID_6.TextChanged, _SpkrID_7.TextChanged, _SpkrID_8.TextChanged, _SpkrID_9.TextChanged, _SpkrID_10.TextChanged, _SpkrID_11.TextChanged, _SpkrID_12.TextChanged, _SpkrID_13.TextChanged, _SpkrID_14.TextChanged, _SpkrID_15.TextChanged, _SpkrID_16.TextChanged, _SpkrID_17.TextChanged, _SpkrID_18.TextChanged, _SpkrID_19.TextChanged, _SpkrID_20.TextChanged, _SpkrID_21.TextChanged, _SpkrID_22.TextChanged, _SpkrID_23.TextChanged
        If BlockFormLoading = True Then Exit Sub
        PT.SpkrID(0) = _SpkrID_0.Text
        PT.SpkrID(1) = _SpkrID_1.Text
        PT.SpkrID(2) = _SpkrID_2.Text
        PT.SpkrID(3) = _SpkrID_3.Text
        PT.SpkrID(4) = _SpkrID_4.Text
        PT.SpkrID(5) = _SpkrID_5.Text
        PT.SpkrID(6) = _SpkrID_6.Text
        PT.SpkrID(7) = _SpkrID_7.Text
        ' With maxchannels 8, only entries 0-7 are written. With 16, the next check stops after
        ' 15. Any other value of maxchannels writes all 24 entries.
        If maxchannels = 8 Then Exit Sub
        PT.SpkrID(8) = _SpkrID_8.Text
        PT.SpkrID(9) = _SpkrID_9.Text
        PT.SpkrID(10) = _SpkrID_10.Text
        PT.SpkrID(11) = _SpkrID_11.Text
        PT.SpkrID(12) = _SpkrID_12.Text
        PT.SpkrID(13) = _SpkrID_13.Text
        PT.SpkrID(14) = _SpkrID_14.Text
        PT.SpkrID(15) = _SpkrID_15.Text

        If maxchannels = 16 Then Exit Sub
        PT.SpkrID(16) = _SpkrID_16.Text
        PT.SpkrID(17) = _SpkrID_17.Text
        PT.SpkrID(18) = _SpkrID_18.Text
        PT.SpkrID(19) = _SpkrID_19.Text
        PT.SpkrID(20) = _SpkrID_20.Text
        PT.SpkrID(21) = _SpkrID_21.Text
        PT.SpkrID(22) = _SpkrID_22.Text
        PT.SpkrID(23) = _SpkrID_23.Text

    End Sub

    ''' <summary>
    ''' A channel box ticked by the operator puts its channel in the selected block, waiting to
    ''' start. Unticked, the channel is released the way a removed block releases it: NotUsed, block
    ''' maxchannels, its plain label and an empty ID. Ticks made from code while the form loads or
    ''' while a block is shown or removed (SkipCheck, SkipBlockName) are ignored. CheckedChanged is
    ''' joined too: Mono raises only that one when code sets Checked (Select All, SetCheckstate),
    ''' and a second call for the same state changes nothing.
    ''' </summary>
    Private Sub Check1_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles _Check1_0.CheckStateChanged, _Check1_0.CheckedChanged, _Check1_1.CheckStateChanged, _Check1_1.CheckedChanged, _Check1_2.CheckStateChanged, _Check1_2.CheckedChanged, _Check1_3.CheckStateChanged, _Check1_3.CheckedChanged, _Check1_4.CheckStateChanged, _Check1_4.CheckedChanged, _Check1_5.CheckStateChanged, _Check1_5.CheckedChanged, _Check1_6.CheckStateChanged, _Check1_6.CheckedChanged, _Check1_7.CheckStateChanged, _Check1_7.CheckedChanged, _Check1_8.CheckStateChanged, _Check1_8.CheckedChanged, _Check1_9.CheckStateChanged, _Check1_9.CheckedChanged, _Check1_10.CheckStateChanged, _Check1_10.CheckedChanged, _Check1_11.CheckStateChanged, _Check1_11.CheckedChanged, _Check1_12.CheckStateChanged, _Check1_12.CheckedChanged, _Check1_13.CheckStateChanged, _Check1_13.CheckedChanged, _Check1_14.CheckStateChanged, _Check1_14.CheckedChanged, _Check1_15.CheckStateChanged, _Check1_15.CheckedChanged, _Check1_16.CheckStateChanged, _Check1_16.CheckedChanged, _Check1_17.CheckStateChanged, _Check1_17.CheckedChanged, _Check1_18.CheckStateChanged, _Check1_18.CheckedChanged, _Check1_19.CheckStateChanged, _Check1_19.CheckedChanged, _Check1_20.CheckStateChanged, _Check1_20.CheckedChanged, _Check1_21.CheckStateChanged, _Check1_21.CheckedChanged, _Check1_22.CheckStateChanged, _Check1_22.CheckedChanged, _Check1_23.CheckStateChanged, _Check1_23.CheckedChanged
        ' Check1 has no members registered, so the channel is read from the box's name: "_Check1_5"
        ' is channel 5.
        Dim Index As Short = CShort(CType(eventSender, CheckBox).Name.Substring(8))

        If SkipCheck Or SkipBlockName Or BlockFormLoading Then Exit Sub
        ' With no block selected there is no block index to assign, so the tick is not recorded.
        If cmbBlockName.SelectedIndex = -1 Then Exit Sub

        If GetCheckState(Index) Then
            PT.Block(Index) = cmbBlockName.SelectedIndex
            PT.ChStatus(Index) = PTStatus.NewBlockWaitingToStart
            ' Str puts a leading space before a positive number, so channel index 2 with
            ' BaseChannel 0 in a block named "A" gives "Ch 3/A".
            SetCheckText(Index, "Ch" & Str(Index + 1 + BaseChannel) & "/" & Trim(PT.BlockName(cmbBlockName.SelectedIndex)))
            EnableSpkrID(Index, True)
        Else
            PT.ChStatus(Index) = PTStatus.NotUsed
            PT.Block(Index) = maxchannels
            SetCheckText(Index, "Ch" & Str(Index + 1 + BaseChannel))
            SetIDText(Index, "")
            EnableSpkrID(Index, False)
        End If
        ' The block's signals are made again for its new set of channels when it is saved.
        SignalChange(cmbBlockName.SelectedIndex) = True
        BlockNotSaved = True
        ' Runs after either branch, so the box's font is set again whether the channel joined or
        ' left the block.
        SetCheck1Font(Index)
    End Sub

    ''' <summary>
    ''' Copies all 24 sensor ticks by position each time one changes. There is no loading guard, so
    ''' this also runs while the form is being filled.
    ''' </summary>
    Private Sub chkTH_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkTH0.CheckedChanged, chkTH1.CheckedChanged, chkTH2.CheckedChanged, chkTH3.CheckedChanged, chkTH4.CheckedChanged, chkTH5.CheckedChanged, chkTH6.CheckedChanged, chkTH7.CheckedChanged, chkTH8.CheckedChanged, chkTH9.CheckedChanged, chkTH10.CheckedChanged, chkTH11.CheckedChanged, chkTH12.CheckedChanged, chkTH13.CheckedChanged, chkTH14.CheckedChanged, chkTH15.CheckedChanged, chkTH16.CheckedChanged, chkTH17.CheckedChanged, chkTH18.CheckedChanged, chkTH19.CheckedChanged, chkTH20.CheckedChanged, chkTH21.CheckedChanged, chkTH22.CheckedChanged, chkTH23.CheckedChanged

        THSensorTemporaryCheck(0) = chkTH0.Checked
        THSensorTemporaryCheck(1) = chkTH1.Checked
        THSensorTemporaryCheck(2) = chkTH2.Checked
        THSensorTemporaryCheck(3) = chkTH3.Checked
        THSensorTemporaryCheck(4) = chkTH4.Checked
        THSensorTemporaryCheck(5) = chkTH5.Checked
        THSensorTemporaryCheck(6) = chkTH6.Checked
        THSensorTemporaryCheck(7) = chkTH7.Checked
        THSensorTemporaryCheck(8) = chkTH8.Checked
        THSensorTemporaryCheck(9) = chkTH9.Checked
        THSensorTemporaryCheck(10) = chkTH10.Checked
        THSensorTemporaryCheck(11) = chkTH11.Checked
        THSensorTemporaryCheck(12) = chkTH12.Checked
        THSensorTemporaryCheck(13) = chkTH13.Checked
        THSensorTemporaryCheck(14) = chkTH14.Checked
        THSensorTemporaryCheck(15) = chkTH15.Checked
        THSensorTemporaryCheck(16) = chkTH16.Checked
        THSensorTemporaryCheck(17) = chkTH17.Checked
        THSensorTemporaryCheck(18) = chkTH18.Checked
        THSensorTemporaryCheck(19) = chkTH19.Checked
        THSensorTemporaryCheck(20) = chkTH20.Checked
        THSensorTemporaryCheck(21) = chkTH21.Checked
        THSensorTemporaryCheck(22) = chkTH22.Checked
        THSensorTemporaryCheck(23) = chkTH23.Checked


    End Sub

    ''' <summary>
    ''' Grid column X is the DUT channel and row Y is the sensor channel. A click toggles an "X" in
    ''' the cell only while _Command1_3 is enabled, the column's channel is ticked and in the
    ''' selected block, and the row's sensor is active.
    ''' </summary>
    Private Sub grdSensorData_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdSensorData.MouseUp

        If Not _Command1_3.Enabled Then Exit Sub
        ' A negative column means there is no current cell column, so there is nothing to check.
        If grdSensorData.CurrentCellAddress.X < 0 Then Exit Sub
        If (Not Me.GetCheckState(grdSensorData.CurrentCellAddress.X)) Or (PT.Block(grdSensorData.CurrentCellAddress.X) <> cmbBlockName.SelectedIndex) Then

            frmMyOKBox.Label1.Text = "Sensors can only be assigned to DUT channels selected for testing as part of the current block."

            ' Clears the cell the user tried to mark before the message is shown, so no mark stays
            ' on a channel outside the block.
            grdSensorData.CurrentCell.Value = ""
            frmMyOKBox.Show()
            frmMyOKBox.BringToFront()
        Else
            ' Rows at or past maxchannels are ignored without a message. Only rows below it are
            ' checked against PT.SensorActive.
            If grdSensorData.CurrentCellAddress.Y < maxchannels Then
                If Not PT.SensorActive(grdSensorData.CurrentCellAddress.Y) Then
                    frmMyOKBox.Label1.Text = "This sensor channel must first be setup and enabled in the Temp/Humidity Sensors setup from the main setup menu."
                    frmMyOKBox.Show()
                    frmMyOKBox.BringToFront()
                    Exit Sub
                End If
            Else
                Exit Sub
            End If


            ' Toggles the mark. For example, with channel 3 in the block and sensor 1 active,
            ' clicking column 3, row 1 changes "" to "X", and a second click sets it back to "".
            If grdSensorData.Item(grdSensorData.CurrentCellAddress.X, grdSensorData.CurrentCellAddress.Y).Value = "X" Then
                grdSensorData.Item(grdSensorData.CurrentCellAddress.X, grdSensorData.CurrentCellAddress.Y).Value = ""
            Else
                grdSensorData.Item(grdSensorData.CurrentCellAddress.X, grdSensorData.CurrentCellAddress.Y).Value = "X"
            End If

        End If


    End Sub

    Private Sub chkVoltCorrection_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkVoltCorrection.CheckStateChanged
        ' The maximum-correction value and its shutdown option only apply with voltage correction
        ' on, so they are disabled while it is off.
        If chkVoltCorrection.Checked Then
            txtMaxVC.Enabled = True
            chkShutDownMaxVC.Enabled = True
        Else
            txtMaxVC.Enabled = False
            chkShutDownMaxVC.Enabled = False
        End If

    End Sub

    Private Sub txtMTFreqHigh_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtMTFreqHigh.TextChanged

    End Sub

    Private Sub txtMTFreqLow_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtMTFreqLow.TextChanged

    End Sub
    Private Sub btnSigMaker_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnSigMaker.Click
        frmSigMaker.Show()

    End Sub

    ''' <summary>
    ''' The three buttons share one handler. The sender picks the first channel index (0, 8 or 16),
    ''' and endch then runs through that group of eight. For example, btnSelClear9to16 covers
    ''' indexes 8 to 15.
    ''' </summary>
    Private Sub btnSelClear1to8_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnSelClear9to16.Click, btnSelClear17to24.Click, btnSelClear1to8.Click
        Dim startch As Short
        Dim endch As Short

        If eventSender.Equals(btnSelClear1to8) Then
            startch = 0
        ElseIf eventSender.Equals(btnSelClear9to16) Then
            startch = 8
        Else
            startch = 16
        End If

        For endch = startch To startch + 7
            ' Only NotUsed channels are ticked, so channels already held by any block, or running,
            ' keep their state.
            If PT.ChStatus(endch) = PTStatus.NotUsed Then SetCheckstate((endch), True)

        Next
    End Sub

    ''' <summary>
    ''' A high limit over 21000 stops everything, and nothing is stored. Otherwise the
    ''' high-resolution checks below are warnings only. A low limit under 3 is the one other case
    ''' that prevents storing.
    ''' </summary>
    Private Sub Button4_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnUpdateSSPFreqRange.Click
        ' Val reads non-numeric text as 0. A blank high limit therefore passes here and is stored
        ' as 0, while a blank low limit is rejected by the low-limit check.
        If Val(txtMTFreqHigh.Text) > 21000 Then

            frmMyOKBox.Label1.Text = "High Freq Must Be < 21000"
            frmMyOKBox.Show()
            frmMyOKBox.BringToFront()
        Else
            ' A negative high limit is treated as the single-point case. The message is shown, and
            ' further down MTFHigh is set equal to the low limit. For example, High -1 with Low 50
            ' stores 50 for both.
            If Val(txtMTFreqHigh.Text) < 0 Then

            frmMyOKBox.Label1.Text = "High Freq is zero. Only a single point Impedance near Low Freq will be measured."
            frmMyOKBox.Show()
            frmMyOKBox.BringToFront()
            ElseIf Val(txtMTHiResFreqHigh.Text) > Val(txtMTFreqHigh.Text) Then
                frmMyOKBox.Label1.Text = "High resolution range above overall frequency range upper limit will be ignored."
                frmMyOKBox.Show()
                frmMyOKBox.BringToFront()
            End If
            ' All these warnings set frmMyOKBox.Label1, so when several apply, the label holds the
            ' text set last.
            If Val(txtMTHiResFreqLow.Text) < Val(txtMTFreqLow.Text) Then
                frmMyOKBox.Label1.Text = "High resolution range below overall frequency range upper limit will be ignored."
                frmMyOKBox.Show()
                frmMyOKBox.BringToFront()
            End If
            If Val(txtMTHiResFreqLow.Text) > Val(txtMTHiResFreqHigh.Text) Then
                frmMyOKBox.Label1.Text = "High resolution low limit is above high limit - no high resolution points will be added."
                frmMyOKBox.Show()
                frmMyOKBox.BringToFront()
            End If

            If Val(txtMTFreqLow.Text) < 3 Then

                frmMyOKBox.Label1.Text = "Low Freq Must Be > 3"
                frmMyOKBox.Show()
                frmMyOKBox.BringToFront()
            Else

                If Val(txtMTFreqHigh.Text) < 0 Then
                    ' Worked case: High 20000, Low 20 and a high-resolution range of 100-500 raise
                    ' no warnings and store MTFHigh 20000, MTFLow 20 and the high-resolution
                    ' limits for the selected block.
                    PT.MTFHigh(cmbBlockName.SelectedIndex) = CSng(Val(txtMTFreqLow.Text))
                Else
                    PT.MTFHigh(cmbBlockName.SelectedIndex) = CSng(Val(txtMTFreqHigh.Text))
                End If

                PT.MTFLow(cmbBlockName.SelectedIndex) = CSng(Val(txtMTFreqLow.Text))
                PT2.MTHiResFHigh(cmbBlockName.SelectedIndex) = CSng(Val(txtMTHiResFreqHigh.Text))
                PT2.MTHiResFLow(cmbBlockName.SelectedIndex) = CSng(Val(txtMTHiResFreqLow.Text))
                ' The limits must be stored for the selected block before these calls run. The
                ' setup file is written last so it holds the new range. The channel records go in
                ' too, since ReadTestSetupInfo reads this file as the full layout.
                PrepareMTForSSPMeas(cmbBlockName.SelectedIndex)
                LoadMTFreqResponse(cmbBlockName.SelectedIndex)
                WritePTBlockSetup(DataStoreRoot & "\PTBlockSetup.dat", 99, True)
            End If
        End If

    End Sub

    Private Sub btnManualKill_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnManualKill.Click
        Dim response As MsgBoxResult
        Dim SBUChnl As String
        Dim SBUchnlnum As Short

        ' Cancel leaves every channel untouched. The user enters the channel number as displayed,
        ' from BaseChannel+1 to BaseChannel+24.
        response = MsgBox("This action will mark the DUT as 'SBU' for Stopped By User and the testing for this channel will be halted.  The data will be retained.  The test can be resumed by clicking the status button for the channel on the DUT Status Panel.", MsgBoxStyle.OkCancel)
        If response = MsgBoxResult.Cancel Then Exit Sub

        SBUChnl = InputBox("Enter the channel to halt testing for ")
        ' Val returns a Double. Values outside the Short range are turned away here, before the
        ' assignment into SBUchnlnum. Under Option Strict Off a fractional entry is rounded on
        ' that assignment.
        If Math.Abs(Val(SBUChnl)) >= Short.MaxValue Then MsgBox("Invalid Channel # " & SBUChnl & ". No Action Taken.") : Exit Sub
        SBUchnlnum = Val(SBUChnl)
        ' The displayed number is mapped to a channel index as number - BaseChannel - 1. For
        ' example, with BaseChannel 24, entry 30 gives index 5. Blank input reads as 0 and lands
        ' in the invalid branch whenever BaseChannel is 0 or more.
        If SBUchnlnum <= BaseChannel Or SBUchnlnum > BaseChannel + 24 Then : MsgBox("Invalid Channel # " & SBUchnlnum.ToString & ". No Action Taken.") : Exit Sub
        ElseIf PT.ChStatus(SBUchnlnum - BaseChannel - 1) <> PTStatus.InProgress Then : MsgBox("Channel # " & SBUchnlnum.ToString & " is not in use or has already been stopped by the system.") : GoTo EndSttmnt
        End If

        ' Only an InProgress channel reaches this line. Other statuses jump past it to EndSttmnt,
        ' so their status is unchanged.
        PT.ChStatus(SBUchnlnum - BaseChannel - 1) = PTStatus.StoppedByUser

EndSttmnt:
        If PT.ChStatus(SBUchnlnum - BaseChannel - 1) = PTStatus.DutyOff And TestIO Then TestIO = TestIO


    End Sub

    Private Sub ShortcutsToolStripMenuItem_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ShortcutsToolStripMenuItem.Click

        ' Switches to the Power tab, then shows or hides SSP_2. With 12 or more tabs, SSP_2 is
        ' kept in TempTab and removed. With fewer, TempTab is inserted again at position 9, so
        ' successive clicks alternate. Any exception from Insert or Remove is swallowed.
        SSTab1.SelectedTab = Power

        Try
            If SSTab1.TabCount < 12 Then
                SSTab1.TabPages.Insert(9, TempTab)
            Else
                TempTab = SSP_2
                SSTab1.TabPages.Remove(SSP_2)
            End If
        Catch
        End Try


    End Sub

    Private Sub TabPage3_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ImpMon.Click

    End Sub

    Private Sub CheckBox1_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkUsePilotTone.CheckedChanged
        ' The pilot tone settings group is usable only while the pilot tone box is ticked.
        grpPilotSetup.Enabled = chkUsePilotTone.Checked
    End Sub

    Private Sub Label78_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)

    End Sub

    Private Sub ComboBox2_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        If ComboBox2.Text.Contains("Cu/Al") Then
            txtTempCoef.Text = "0.0039"
        End If

    End Sub

    Private Sub TabPage8_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles VoltageMon.Click

    End Sub

    Private Sub Button5_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Button5.Click
        frmMyOKBox.Label1.Text = "To calculate and plot the Voice Coil Temperature, check the box and fill in the text boxes on this screen.  The data can be plotted plotted by selecting it in the plot setup window drop down box for either the Right Vertical Axis 1 or the Right Vertical Axis 2." & vbCrLf & vbCrLf & " The VC Temp can be calculated from Re taken from the SSP model that is setup on the SSPMon tab, or from the Reference Impedance (RefImp) measured using a pilot tone as setup on the ImpMon tab.  At least one of these functions must be setup in order to plot the VC Temp.  If 'Use The First Reading for R0' is checked, the R0 text box is ignored and Re or RefImp measured u"

        ' The height is multiplied from its current value, so each click makes the label 1.5 times
        ' taller than the click before.
        frmMyOKBox.Label1.Height = frmMyOKBox.Label1.Height * 1.5
        frmMyOKBox.Show()
    End Sub

    ''' <summary>
    ''' Only a selection whose text contains "Cu/Al" fills in a coefficient, 0.0039. Other
    ''' selections leave txtTempCoef as it is.
    ''' </summary>
    Private Sub ComboBox2_SelectedIndexChanged_1(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ComboBox2.SelectedIndexChanged
        If ComboBox2.Text.Contains("Cu/Al") Then
            txtTempCoef.Text = "0.0039"
        End If

    End Sub

    Private Sub chkUseSignalList_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkUseSignalList.CheckedChanged

        ' Cleared on entry, so the test at the end only sees a value set while this handler runs.
        ' If it is set, unticking the box re-enters this handler through the Else branch, which
        ' disables the list controls.
        CancelSweep = False
        If cmbBlockName.SelectedIndex < 0 Then Exit Sub
        If chkUseSignalList.Checked Then 'Use Signal List

            ' While a block is being read, the tick only reflects the stored setting. The list
            ' controls are left as they are and SignalChange is not raised.
            If Not ReadingOrChangingBlock Then
                SignalChange(cmbBlockName.SelectedIndex) = True
                SignalList.Enabled = True
                btnAddSigToList.Enabled = True
                btnSaveSigList.Enabled = True
                btnLoadSigList.Enabled = True
                btnMoveSigUp.Enabled = True
                btnMoveSigDown.Enabled = True
            End If

            If CancelSweep Then chkUseSignalList.Checked = False : Exit Sub
        Else

            btnSaveSigList.Enabled = False
            btnLoadSigList.Enabled = False
            btnMoveSigUp.Enabled = False
            btnMoveSigDown.Enabled = False
            SignalList.Enabled = False
            btnAddSigToList.Enabled = False
            ' The controls are disabled even while a block is being read. Only a change made by
            ' the user marks the block's signals for rebuilding.
            If ReadingOrChangingBlock Then Exit Sub
            SignalChange(cmbBlockName.SelectedIndex) = True

        End If
    End Sub

    Private Sub btnAddSigToList_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnAddSigToList.Click

        ' Only signals whose text contains "CF" are added. SignalChange is set even when nothing
        ' was added.
        If cmbTestSignal.Text.Contains("CF") Then SignalList.Items.Add(cmbTestSignal.Text)
        SignalChange(cmbBlockName.SelectedIndex) = True
    End Sub

    Private Sub SignalList_KeyUp(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles SignalList.KeyUp
        Dim KeyCode As Short = eventArgs.KeyCode
        ' Shift is derived from the modifier bits of KeyData but is not used below.
        Dim Shift As Short = eventArgs.KeyData \ &H10000
        Dim Prevlocate As Short

        Prevlocate = SignalList.SelectedIndex
        ' The item above the one to be deleted gets the selection afterwards. For example,
        ' deleting index 3 selects index 2, and deleting index 0 selects the new first item.
        If Prevlocate > 0 Then Prevlocate = Prevlocate - 1

        ' Key code 46 is the Delete key. Remove works on the item's value, so with duplicate
        ' entries the first equal string in the list is the one taken out.
        If KeyCode = 46 And SignalList.SelectedIndex >= 0 Then
            SignalList.Items.Remove(SignalList.SelectedItem)
            If SignalList.Items.Count > 0 Then SignalList.SelectedIndex = Prevlocate
        End If

        ' Set on every key release in the list, not only after a delete.
        SignalChange(cmbBlockName.SelectedIndex) = True
    End Sub

    Private Sub chkUseFirstImpReadingForVCCalc_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkUseFirstImpReadingForVCCalc.CheckedChanged


    End Sub

    Private Sub btnMoveSigUp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnMoveSigUp.Click

        Dim newindex As Short

        newindex = SignalList.SelectedIndex


        ' With no selection (-1) or the top item selected, there is nothing above to swap with.
        If newindex <= 0 Then Exit Sub
        ' Swaps the selected item with the one above, then moves the selection up with it. For
        ' example, selecting "B" at index 2 under "A" at index 1 leaves "B" at 1, "A" at 2, and
        ' index 1 selected.
        Dim itemabove As String = SignalList.Items.Item(SignalList.SelectedIndex - 1)
        Dim itembelow As String = SignalList.Items.Item(SignalList.SelectedIndex)
        SignalList.Items.Item(SignalList.SelectedIndex - 1) = itembelow
        SignalList.Items.Item(SignalList.SelectedIndex) = itemabove
        If SignalList.SelectedIndex = 0 Then
        Else : SignalList.SelectedIndex = SignalList.SelectedIndex - 1
        End If

        SignalChange(cmbBlockName.SelectedIndex) = True

    End Sub


    Private Sub btnMoveSigDown_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnMoveSigDown.Click
        Dim newindex As Short

        newindex = SignalList.SelectedIndex
        ' With no selection or the last item selected, there is nothing below to swap with.
        If newindex < 0 Or newindex = SignalList.Items.Count - 1 Then Exit Sub
        Dim itemabove As String = SignalList.Items.Item(SignalList.SelectedIndex + 1)
        Dim itembelow As String = SignalList.Items.Item(SignalList.SelectedIndex)
        SignalList.Items.Item(SignalList.SelectedIndex + 1) = itembelow
        SignalList.Items.Item(SignalList.SelectedIndex) = itemabove

        SignalList.Items.Item(SignalList.SelectedIndex) = itemabove


        If SignalList.SelectedIndex = SignalList.Items.Count - 1 Then
        Else : SignalList.SelectedIndex = SignalList.SelectedIndex + 1
        End If

        SignalChange(cmbBlockName.SelectedIndex) = True

    End Sub

    Private Sub btnSaveSigList_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnSaveSigList.Click
        Dim FileCompleteName As String
        Dim i As Short

        ' The Signal Lists folder is created on demand, so the dialog always opens on an existing
        ' folder.
        If Not My.Computer.FileSystem.DirectoryExists(DataStoreRoot & "\PTest Signals\Signal Lists") Then My.Computer.FileSystem.CreateDirectory(DataStoreRoot & "\PTest Signals\Signal Lists")

        SaveFileDialog1.InitialDirectory = DataStoreRoot & "\PTest Signals\Signal Lists"
        SaveFileDialog1.Filter = "Text Files (*.lst)|*.lst"

        If SaveFileDialog1.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
            FileCompleteName = SaveFileDialog1.FileName : Else : Exit Sub
        End If

        Try
            ' File number 14 is fixed, and the load handler opens the same number. WriteLine
            ' writes each item as a quoted string on its own line, which is why loading trims the
            ' quotes.
            FileOpen(14, FileCompleteName, OpenMode.Output)
            For i = 0 To SignalList.Items.Count - 1
                ' The flag is raised around each write and cleared again. The Catch also clears
                ' it, so an error part-way does not leave it set.
                ReadingOrChangingBlock = True
                WriteLine(14, SignalList.Items(i))
                ReadingOrChangingBlock = False
            Next
        Catch
            ReadingOrChangingBlock = False
            FileClose(14)
            MsgBox("Error writing signal list. The list was not saved.")
            Exit Sub
        End Try

        FileClose(14)
        SignalChange(cmbBlockName.SelectedIndex) = True

    End Sub


    Private Sub btnLoadSigList_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnLoadSigList.Click
        Dim savstring As String
        Dim SignalCount As Short
        Dim FileCompleteName As String

        If Not My.Computer.FileSystem.DirectoryExists(DataStoreRoot & "\PTest Signals\Signal Lists") Then My.Computer.FileSystem.CreateDirectory(DataStoreRoot & "\PTest Signals\Signal Lists")

        CommonDialog1Open.InitialDirectory = DataStoreRoot & "\PTest Signals\Signal Lists"
        CommonDialog1Open.Filter = "Text Files (*.lst)|*.lst"

        If CommonDialog1Open.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
            FileCompleteName = CommonDialog1Open.FileName : Else : Exit Sub
        End If

        Try
            ' The list is cleared before the file is opened, so if the open fails the list stays
            ' empty.
            SignalList.Items.Clear()
            FileOpen(14, FileCompleteName, OpenMode.Input)

            Do While EOF(14) = False
                savstring = LineInput(14)
                ReadingOrChangingBlock = True
                ' Removes the quotes that WriteLine added on saving. For example, the line "CF_1k"
                ' (with its quotes) comes back as CF_1k. Quote characters at either end of a name
                ' are trimmed as well.
                SignalList.Items.Add(savstring.Trim(""""c))
                ' Each signal is also stored in SignalListArray for the selected block, by
                ' position starting at 0, in step with the list box.
                SignalListArray(cmbBlockName.SelectedIndex, SignalCount) = savstring.Trim(""""c)
                ReadingOrChangingBlock = False
                SignalCount += 1
            Loop
        Catch
            Debug.Print("Error reading signal list")
            ReadingOrChangingBlock = False
            MsgBox("Error reading signal list. The list may be incomplete.")
        End Try

        FileClose(14)
        SignalChange(cmbBlockName.SelectedIndex) = True

    End Sub

End Class
