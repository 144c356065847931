' Fills the block setup form when it loads, and ticks each channel's sensor boxes for a given
' block. The load handler repairs block data, sets which buttons may be used, lists the signal
' files, reads the saved setup and turns each channel's status and block into a checkbox state, an
' ID text and a caption. After that it builds the sensor grid and removes tabs. BlockFormLoading
' and SkipBlockName stay True while this runs and are cleared near the end.
Partial Friend Class PTBlock
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Marks in THSensorTemporaryCheck, for each channel from 0 to maxchannels-1, whether block Blk
	''' tracks that channel's sensor. The chkTH boxes are stricter: a box is ticked only when the
	''' sensor is tracked and also active, so the array and the boxes can differ.
	''' </summary>
	Private Sub CheckSensorsInBlock(ByVal Blk As Short)
		
		Dim TelephoneHandle As Short
		Dim sn As Short
		
		For sn = 0 To maxchannels - 1
			If PT.TrackThisSensorWithThisChannel(Blk, sn) = True Then
				THSensorTemporaryCheck(sn) = True
			Else
				THSensorTemporaryCheck(sn) = False
			End If
		Next sn

        If PT.TrackThisSensorWithThisChannel(Blk, 0) = True And PT.SensorActive(0) Then
            chkTH0.Checked = True
        Else
            chkTH0.Checked = False
        End If

        If PT.TrackThisSensorWithThisChannel(Blk, 1) = True And PT.SensorActive(1) Then
            chkTH1.Checked = True
        Else
            chkTH1.Checked = False
        End If

        If PT.TrackThisSensorWithThisChannel(Blk, 2) = True And PT.SensorActive(2) Then
            chkTH2.Checked = True
        Else
            chkTH2.Checked = False
        End If

        If PT.TrackThisSensorWithThisChannel(Blk, 3) = True And PT.SensorActive(3) Then
            chkTH3.Checked = True
        Else
            chkTH3.Checked = False
        End If

        If PT.TrackThisSensorWithThisChannel(Blk, 4) = True And PT.SensorActive(4) Then
            chkTH4.Checked = True
        Else
            chkTH4.Checked = False
        End If

        If PT.TrackThisSensorWithThisChannel(Blk, 5) = True And PT.SensorActive(5) Then
            chkTH5.Checked = True
        Else
            chkTH5.Checked = False
        End If

        If PT.TrackThisSensorWithThisChannel(Blk, 6) = True And PT.SensorActive(6) Then
            chkTH6.Checked = True
        Else
            chkTH6.Checked = False
        End If

        If PT.TrackThisSensorWithThisChannel(Blk, 7) = True And PT.SensorActive(7) Then
            chkTH7.Checked = True
        Else
            chkTH7.Checked = False
        End If

        ' With 8 channels the boxes from chkTH8 onward are left as they were; with 16 channels,
        ' those from chkTH16 onward.
        If maxchannels = 8 Then
            Exit Sub
        End If

        If PT.TrackThisSensorWithThisChannel(Blk, 8) = True And PT.SensorActive(8) Then
            chkTH8.Checked = True
        Else
            chkTH8.Checked = False
        End If

        If PT.TrackThisSensorWithThisChannel(Blk, 9) = True And PT.SensorActive(9) Then
            chkTH9.Checked = True
        Else
            chkTH9.Checked = False
        End If

        If PT.TrackThisSensorWithThisChannel(Blk, 10) = True And PT.SensorActive(10) Then
            chkTH10.Checked = True
        Else
            chkTH10.Checked = False
        End If

        If PT.TrackThisSensorWithThisChannel(Blk, 11) = True And PT.SensorActive(11) Then
            chkTH11.Checked = True
        Else
            chkTH11.Checked = False
        End If

        If PT.TrackThisSensorWithThisChannel(Blk, 12) = True And PT.SensorActive(12) Then
            chkTH12.Checked = True
        Else
            chkTH12.Checked = False
        End If

        If PT.TrackThisSensorWithThisChannel(Blk, 13) = True And PT.SensorActive(13) Then
            chkTH13.Checked = True
        Else
            chkTH13.Checked = False
        End If

        If PT.TrackThisSensorWithThisChannel(Blk, 14) = True And PT.SensorActive(14) Then
            chkTH14.Checked = True
        Else
            chkTH14.Checked = False
        End If

        If PT.TrackThisSensorWithThisChannel(Blk, 15) = True And PT.SensorActive(15) Then
            chkTH15.Checked = True
        Else
            chkTH15.Checked = False
        End If

        If maxchannels = 16 Then
            Exit Sub
        End If

        If PT.TrackThisSensorWithThisChannel(Blk, 16) = True And PT.SensorActive(16) Then
            chkTH16.Checked = True
        Else
            chkTH16.Checked = False
        End If

        If PT.TrackThisSensorWithThisChannel(Blk, 17) = True And PT.SensorActive(17) Then
            chkTH17.Checked = True
        Else
            chkTH17.Checked = False
        End If

        If PT.TrackThisSensorWithThisChannel(Blk, 18) = True And PT.SensorActive(18) Then
            chkTH18.Checked = True
        Else
            chkTH18.Checked = False
        End If

        If PT.TrackThisSensorWithThisChannel(Blk, 19) = True And PT.SensorActive(19) Then
            chkTH19.Checked = True
        Else
            chkTH19.Checked = False
        End If

        If PT.TrackThisSensorWithThisChannel(Blk, 20) = True And PT.SensorActive(20) Then
            chkTH20.Checked = True
        Else
            chkTH20.Checked = False
        End If

        If PT.TrackThisSensorWithThisChannel(Blk, 21) = True And PT.SensorActive(21) Then
            chkTH21.Checked = True
        Else
            chkTH21.Checked = False
        End If

        If PT.TrackThisSensorWithThisChannel(Blk, 22) = True And PT.SensorActive(22) Then
            chkTH22.Checked = True
        Else
            chkTH22.Checked = False
        End If

        If PT.TrackThisSensorWithThisChannel(Blk, 23) = True And PT.SensorActive(23) Then
            chkTH23.Checked = True
        Else
            chkTH23.Checked = False
        End If

	End Sub
	
	Private Sub PTBlock_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim BaseIndex As Single
        Dim Blk, Index, ChList As Short
        Dim TempStr As String
        Dim Telephone, sn As Short

        BlockFormLoading = True

        ' If blocks are counted but the first block has a blank name, the block list is treated as
        ' empty: the count is set to 0 and saved.
        If PT.TotBlocks > 0 Then
            If PT.BlockName(0).Trim.Length = 0 Then
                MsgBox("No blocks found.  Block setup may be corrupt.")
                PT.TotBlocks = 0
                WriteTestSetupInfo()
            End If
        End If


        If CMonOnly Then
            chkSaveVoltageData.Checked = False
        End If

        btnUpdateSSPFreqRange.Enabled = True
        txtMTFreqHigh.Enabled = True
        txtMTFreqLow.Enabled = True

        ' While a life test is running (the main button reads "Stop LifeTest") or archive data is
        ' being viewed, blocks can't be deleted or edited and passwords can't be changed; the
        ' frequency range controls stay enabled.
        If PTMainForm.Run_PowerTest.Text = "Stop LifeTest" Or ViewingArchiveData Then
            cmdDelBlock.Enabled = False
            cmdEditBlock.Enabled = False
            Command1(1).Enabled = False
            Command1(3).Enabled = False
            Command1(4).Enabled = False 'Cannot change block passwords if in the process of running tests
            btnUpdateSSPFreqRange.Enabled = True
            txtMTFreqHigh.Enabled = True
            txtMTFreqLow.Enabled = True
        End If

        ' A block 0 status of 1 turns block editing back on, even when the check above turned it
        ' off.
        If PT.BlockStatus(0) = 1 Then
            cmdEditBlock.Enabled = True
        End If

        Text = HeaderLabel & " - Block Setup"

        If ViewingArchiveData Then Text = Text & " (Archive) " & PT.BlockName(0)
        ' The grid takes two thirds of the group box, so a box 600 wide gives a grid 402 wide.
        DataGridView1.Width = CInt(GroupBox13.Width * 0.67)

        ' Dir with a pattern returns the first matching .wav file, each later Dir() returns the
        ' next one, and "" ends the loop.
        TempStr = Dir(DataStoreRoot & "\PTest Signals\*.wav")

        Do While Not (TempStr = "")
            ' Only the name after the last "\" is the signal's: where the folder part comes back in
            ' the name (a backslash is no separator under Mono), it is cut off as Save Wave does.
            TempStr = TempStr.Substring(TempStr.LastIndexOf("\") + 1)

            ' Signals whose name contains "Ch" are left out of the test signal list.
            If InStr(TempStr, "Ch") = 0 Then
                cmbTestSignal.Items.Add(TempStr)
            End If

            TempStr = Dir()

        Loop

        Command1(4).Enabled = False 'Actually, this line could be dropped with similiar code in cmbBlockName_Click

        SkipBlockName = True
        ' The setup is read again from storage only when archive data is not being viewed.
        If ViewingArchiveData = False Then ReadTestSetupInfo()

        For sn = 0 To maxchannels - 1 Step 1

            ' A channel marked as in use whose block has no name is reset to NotUsed, and the
            ' block is saved.
            If (PT.ChStatus(sn) <> PTStatus.NotUsed) And (PT.BlockName(PT.Block(sn)) Is Nothing) Then
                PT.ChStatus(sn) = PTStatus.NotUsed
                If PT.ChStatus(sn) = PTStatus.DutyOff And TestIO Then
                    TestIO = True
                End If
                SaveBlock()
            End If
        Next sn

        FillBlockFormValues(0)

        ' Controls for channels from maxchannels up to 23 are disabled; with 16 channels that
        ' covers 16 to 23.
        For Index = maxchannels To 23
            EnableCheckBox(Index, False)
            EnableSpkrID(Index, False)
        Next Index

        ' With 8 channels both frames are disabled; with 16 channels only _Frame11_1 is.
        If maxchannels < 9 Then
            _Frame11_2.Enabled = False
        End If

        If maxchannels < 17 Then
            _Frame11_1.Enabled = False
        End If


        For Index = 0 To (maxchannels - 1)
            ' A channel counts as unused when its status is NotUsed or above 16, or when there are
            ' no blocks. It is then unticked, forced to NotUsed and its speaker ID is cleared.
            If PT.ChStatus(Index) = PTStatus.NotUsed Or CInt(PT.ChStatus(Index)) > 16 Or PT.TotBlocks <= 0 Then
                SetCheckstate(Index, False)
                PT.ChStatus(Index) = PTStatus.NotUsed
                If PT.ChStatus(Index) = PTStatus.DutyOff And TestIO Then
                    TestIO = True
                End If
                SetIDText(Index, "")
            Else
                ' A used channel is ticked only if its block index is not maxchannels and falls
                ' within TotBlocks. With 2 blocks, indexes 0 and 1 are ticked, and index 2 is
                ' unticked and set to NotUsed.
                If PT.Block(Index) <> maxchannels And (PT.Block(Index) + 1) <= PT.TotBlocks Then
                    SetCheckstate(Index, True)
                Else
                    SetCheckstate(Index, False)
                    PT.ChStatus(Index) = PTStatus.NotUsed
                End If
                SetIDText(Index, Trim(PT.SpkrID(Index)))
            End If

            ' Every channel's checkbox and ID box is left disabled here, whatever its state.
            EnableCheckBox(Index, False)
            EnableSpkrID(Index, False)

        Next Index

        For Index = 0 To 23

            If Index >= maxchannels Then
                ' Str puts a leading space before a positive number, so index 0 with BaseChannel 0
                ' gives "Ch 1". A used channel gets its block name added after a slash.
                SetCheckText(Index, "Ch" & Str(Index + 1 + BaseChannel))
            Else

                If PT.ChStatus(Index) = PTStatus.NotUsed Or CInt(PT.ChStatus(Index)) > 16 Or PT.TotBlocks <= 0 Then
                    SetCheckText(Index, "Ch" & Str(Index + 1 + BaseChannel))
                Else
                    SetCheckText(Index, "Ch" & Str(Index + 1 + BaseChannel) & "/" & Trim(PT.BlockName(PT.Block(Index))))
                End If
            End If

        Next Index

        SetupSensorDataGrid()

        SkipBlockName = False

        LockBoxes()

        SetCheck1Font(0)

        BlockNotSaved = False

        BlockFormLoading = False

        ' SSP_2 is kept in TempTab before it is taken off the tab control.
        TempTab = SSP_2
        SSTab1.TabPages.Remove(SSP_2)
        ' In CMonOnly mode only current monitoring stays: the voltage, impedance, SSP and
        ' temperature tabs are removed, and saving voltage data was unticked earlier.
        If CMonOnly Then
            SSTab1.TabPages.Remove(VoltageMon)
            SSTab1.TabPages.Remove(ImpMon)
            SSTab1.TabPages.Remove(SSPMon)
            SSTab1.TabPages.Remove(TempMon)
        End If

        ' The change flag is set for the block at the selected index when block 0's stored signal
        ' differs from the signal now chosen in the list.
        If cmbBlockName.SelectedIndex > -1 Then
            If PT.SignalName(PT.Block(0)) <> cmbTestSignal.Text Then
                SignalChange(PT.Block(cmbBlockName.SelectedIndex)) = True
            Else
                SignalChange(PT.Block(cmbBlockName.SelectedIndex)) = False
            End If
        End If

EndEarly:

    End Sub
End Class
