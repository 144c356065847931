' Starts the two ways of changing block setup on this form: editing the block chosen in
' cmbBlockName, or creating a new one. Editing is refused when no blocks exist, when the selected
' block has BlockStatus 1 while TestStatus is 0, or when its BlockMaxTimerPoint is above 1.
' Otherwise it unlocks that block's channels plus unused ones. Adding needs a free channel, offers
' to save a pending block, asks for a name through frmMyOKBox, and appends an entry to the PT
' block arrays. Both paths set BlockNotSaved, so a save is expected afterwards.
Option Strict Off
Option Explicit On
Partial Friend Class PTBlock
	Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
#End Region 
	
	Private Sub cmdEditBlock_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdEditBlock.Click
		Dim i As Short
		
		If PT.TotBlocks = 0 Then
			MsgBox("No block selected for editing.")
			Exit Sub
		End If
		
		' The per-block running check is made only while TestStatus is 0; the loop just locates
		' the selected index.
		If PT.TestStatus = 0 Then
			For i = 0 To PT.TotBlocks - 1
				If cmbBlockName.SelectedIndex = i Then
					If PT.BlockStatus(i) = 1 Then
						frmMyOKBox.Label1.Text = "Cannot Edit or Add Blocks While test is running"
						If frmMyOKBox.IsHandleCreated Then
							frmMyOKBox.BringToFront()
						Else
							frmMyOKBox.Show()
						End If
						Exit Sub
					End If
				End If
			Next 
		End If
		Command1(4).Enabled = True
		_Command1_3.Enabled = True
		
		' A negative index means nothing is chosen, and it would be invalid for the PT arrays
		' below.
		If cmbBlockName.SelectedIndex < 0 Then
			Exit Sub
		End If
		
		If PT.BlockMaxTimerPoint(cmbBlockName.SelectedIndex) > 1 Then
			frmMyOKBox.Label1.Text = "Cannot edit block after test has been partially or completely run.  Reset the test from the main screen to remove collected data if you want to change block settings."
			frmMyOKBox.Show()
			Exit Sub
		End If
		
		UnlockBoxes()
		cmbBlockName.Enabled = False
		
		For i = 0 To maxchannels - 1
			If PT.Block(i) = cmbBlockName.SelectedIndex Then
				EnableCheckBox(i, True)
				
				EnableSpkrID(i, True)
				
				If PT2.UseSignalList(PT.Block(i)) Then
					SignalList.Enabled = True
					btnAddSigToList.Enabled = True
				Else
					SignalList.Enabled = False
					btnAddSigToList.Enabled = False
				End If
			End If
		Next 
		BlockNotSaved = True
		' A second pass also enables unused channels so they can be added to the block being
		' edited.
		For i = 0 To maxchannels - 1
			If PT.Block(i) = cmbBlockName.SelectedIndex Or PT.ChStatus(i) = PTStatus.NotUsed Then
				EnableCheckBox(i, True)
			End If
		Next 
		_Command1_3.Enabled = True
        If frmPTMeter.IsHandleCreated Then
        End If
	End Sub
	
	Private Sub AddNewBlock()
		Dim result As Short
		Dim BlockName As String
		Dim CurrentUnit As Single
		Dim ChPtr As Short
        Dim i As Short

		' If no channel is free, the loop runs to completion and leaves ChPtr equal to
		' maxchannels, which the next test detects.
		For ChPtr = 0 To maxchannels - 1
			If PT.ChStatus(ChPtr) = PTStatus.NotUsed Then
				Exit For
			End If
		Next 
		
		If ChPtr = maxchannels Then
			frmMyOKBox.Label1.Text = "No Channels Available."
			frmMyOKBox.Show()
			Exit Sub
		End If
		
		_Command1_3.Enabled = True
		EnableCheckBox(ChPtr, True)
		Command1(4).Enabled = True

        If BlockNotSaved And cmbBlockName.SelectedIndex <> -1 Then
            result = MsgBox("You did not save the last block.  Do you want to?", MsgBoxStyle.YesNo)
            If result = MsgBoxResult.Yes Then
                SaveBlockNow()
            Else
                ' Only a new block that was never saved is discarded; an edited existing block
                ' keeps its place so block indexes still match list positions.
                If cmbBlockName.SelectedIndex = PT.TotBlocks - 1 AndAlso BlockNotSaveYet(cmbBlockName.SelectedIndex) Then
                    cmbBlockName.Items.RemoveAt(cmbBlockName.SelectedIndex)
                    PT.TotBlocks = PT.TotBlocks - 1
                End If
                BlockNotSaved = False
            End If
        End If
		
		For i = 0 To maxchannels - 1
			If PT.ChStatus(i) = PTStatus.NotUsed Then
				EnableCheckBox((i), True)
				PT.LastDataRedTime(i) = 0
				PT.SSPLastDataRedTime(i) = 0
			End If
		Next 
		
		chkSaveVoltageData.Checked = True
		
		SetCheck1Font((0))
		
		' Stays True while the name prompt is open and is cleared on cancel or once the block is
		' created.
		SkipBlockName = True
Final: 
		frmMyOKBox.Label1.Text = "Enter a name for the new block and click Create"
		frmMyOKBox.btnOK.Visible = True
		frmMyOKBox.btnCancel.Visible = True
		frmMyOKBox.TextBox1.Visible = True
        frmMyOKBox.Show()
		
		' Pumps messages until frmMyOKBox is closed, so this method waits for the user without
		' blocking the UI; the typed name is then read from NewBlockName.
		Do While frmMyOKBox.IsHandleCreated
            My.Application.DoEvents()
		Loop 
		
		BlockName = NewBlockName
		NewBlockName = ""
		' An empty name is treated as a cancel and adds no block.
		If Len(BlockName) = 0 Then
			SkipBlockName = False
			Exit Sub
		End If
		
        ' The trimmed name is checked against the saved header files; a clash jumps back to Final
        ' and prompts again.
        If My.Computer.FileSystem.FileExists(DataStoreRoot & "\BlockInfo\Block Headers\" & BlockName.Trim() & ".bsu") Then
			MsgBox("A file with this name already exists.  Choose a different block name.")
			GoTo Final
		End If
		
		cmbBlockName.Items.Add(BlockName.Trim())
		cmbBlockName.SelectedIndex = cmbBlockName.Items.Count - 1
		
		
		UnlockBoxes()
		
		ClearSettings()
		
		frmMyOKBox.Label1.Text = "Check the channels you want to use for this block and enter the Power Level, Impedance, Duration of the test, and all other relevant information."
		frmMyOKBox.btnOK.Visible = True
		frmMyOKBox.btnOK.Text = "OK"
		frmMyOKBox.Show()
		
		SkipBlockName = False
		BlockNotSaved = True
		' The count is raised after the list item is added, so the new block's index TotBlocks - 1
		' matches its list position.
		PT.TotBlocks = PT.TotBlocks + 1
		PT.BlockStatus(PT.TotBlocks - 1) = 2
		PT.BlockName(PT.TotBlocks - 1) = cmbBlockName.Text
		
		
		' A timer point of 0 keeps the new block under the limit of 1 that blocks editing.
		PT.BlockMaxTimerPoint(PT.TotBlocks - 1) = 0
		
		' Factors are 1 for "minutes", 1/60 for "hours", and 60 for any other text, which is
		' treated as seconds.
		If _Units_0.Text = "minutes" Then
			PT.TimeUnitsMult(PT.TotBlocks - 1) = 1
			PT.TestTimeUnits(PT.TotBlocks - 1) = "mins"
			
		ElseIf _Units_0.Text = "hours" Then 
			PT.TimeUnitsMult(PT.TotBlocks - 1) = 1 / 60
			PT.TestTimeUnits(PT.TotBlocks - 1) = "hrs."
			
		Else
			PT.TestTimeUnits(PT.TotBlocks - 1) = "secs"
			PT.TimeUnitsMult(PT.TotBlocks - 1) = 60
			
		End If
		

	End Sub
End Class
