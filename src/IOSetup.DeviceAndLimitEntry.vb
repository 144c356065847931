' Lets the user assign a playback and a capture audio device to each channel pair and enter
' per-pair amplifier limits: minimum impedance, maximum current and maximum voltage. On load it
' reads the saved settings, fills every device combo box, restores the last choices (warning when
' a saved device is missing) and replaces non-positive limits with defaults. Row Index of each
' control array maps to channels Index*2 and Index*2+1 of the shared device-name and limit arrays,
' and every handler writes both. LoadingIOSetup suppresses the limit TextChanged handlers while
' Load fills the boxes. The exit menu checks the limits, writes the settings and closes the form.
Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.Compatibility
Partial Friend Class IOSetup
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Field order and sizes follow the Windows WAVEFORMATEX audio format layout, so they must not
	''' be reordered if the structure is passed to native code.
	''' </summary>
	Private Structure WAVEFORMATEX
		Dim FormatTag As Short
		Dim channels As Short
		Dim SamplesPerSec As Integer
		Dim AvgBytesPerSec As Integer
		Dim BlockAlign As Short
		Dim BitsPerSample As Short
		Dim ExtraDataSize As Short
	End Structure

	''' <summary>
	''' Follows the Windows WAVEHDR layout, with pointers held as 32-bit Integer fields.
	''' </summary>
	Private Structure WaveHdr
		Dim lpData As Integer
		Dim dwBufferLength As Integer
		Dim dwBytesRecorded As Integer
		Dim dwUser As Integer
		Dim dwFlags As Integer
		Dim dwLoops As Integer
		Dim lpNext As Integer
		Dim Reserved As Integer
	End Structure
	''' <summary>
	''' Searches the capture device list for the text of the given Combo2 row, and on a match saves
	''' the settings and returns. If nothing matches, the loop leaves i equal to numDevs (for
	''' example, 3 devices with no match leaves i = 3), which triggers the warning unless PowerTest
	''' is set or the row already shows the placeholder.
	''' </summary>
	Public Sub SetInputAudioDevices(ByRef CmbBoxNum As Short)

		Dim ReturnValue As Short
		Dim i As Short

		' Upper loop bound; with numDevs = 0 the loop body never runs.
		ReturnValue = numDevs - 1

		For i = 0 To ReturnValue
			If Combo2(CmbBoxNum).Text = ADev.AllCapDeviceNames(i) Then
				Call WritePTCalValsAndDevices()
				Exit Sub
			End If
		Next i

		'First check to see if sound card was found
		If i = numDevs And Not PowerTest And Combo2(CmbBoxNum).Text <> "<select soundcard>" Then
			' The row is reset to the placeholder text so a missing device is not kept as the
			' selection.
			MsgBox("Sound card device " & "'" & Combo2(CmbBoxNum).Text & "'" & " not found.  Make sure audio interface devices are turned on and restart the software or change the settings on the Setup Menu.")
			Combo2(CmbBoxNum).Text = "<select soundcard>"
		End If

	End Sub

	''' <summary>
	''' Index 3, for example, writes the chosen device name to play channels 6 and 7. The settings
	''' are saved before SetUpAudioDevices runs.
	''' </summary>
	Private Sub Combo1_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Combo1.SelectedIndexChanged
		Dim Index As Short = Combo1.GetIndex(eventSender)

		ADev.PlayDeviceNameForChannel(Index * 2) = Combo1(Index).Text 'change device name
		ADev.PlayDeviceNameForChannel(Index * 2 + 1) = Combo1(Index).Text 'change device name
		Call WritePTCalValsAndDevices()
		Call SetUpAudioDevices()
	End Sub

	''' <summary>
	''' Capture counterpart of Combo1: Index 2 updates capture channels 4 and 5, then saves and
	''' re-runs device setup.
	''' </summary>
	Public Sub Combo2_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Combo2.SelectedIndexChanged

		Dim Index As Short = Combo2.GetIndex(eventSender)
		ADev.CapDeviceNameForChannel(Index * 2) = Combo2(Index).Text 'change device name
		ADev.CapDeviceNameForChannel(Index * 2 + 1) = Combo2(Index).Text 'change device name
		Call WritePTCalValsAndDevices()
		Call SetUpAudioDevices()

	End Sub

	Private Sub IOSetup_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
		PTMainForm.BringToFront()

	End Sub

	''' <summary>
	''' Any runtime error jumps to PhoenixLoadvalserr, which clears the loading flag and closes open
	''' files.
	''' </summary>
	Private Sub IOSetup_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

		On Error GoTo PhoenixLoadvalserr

		' True means no warning has been shown yet. Static locals persist across calls on this
		' form instance, so each missing-device message appears at most once.
		Static OutputDeviceWarned As Boolean = True
		Static InputDeviceWarned As Boolean = True

		Dim Index As Short
		Dim ImpError As Boolean
		Dim i, j As Short

		ReadPTCalValsAndDevices()
		' Set after the first read so the TextChanged handlers ignore the values Load writes into
		' the limit boxes.
		LoadingIOSetup = True

		_Frame1_0.BackColor = Me.BackColor
		_Frame1_1.BackColor = Me.BackColor

		' Each combo is cleared only when the first device is added. If there are no devices the
		' old items stay, and only the placeholder item is appended.
		For i = 0 To ADev.NumPlayDevices - 1
			For j = 0 To Combo1.Count - 1
				If i = 0 Then Combo1(j).Items.Clear()
				Combo1(j).Items.Add(ADev.AllPlayDeviceNames(i))
			Next j
		Next i
		For j = 0 To Combo1.Count - 1
			Combo1(j).Items.Add("select sound card")
		Next j

		For i = 0 To ADev.NumCapDevices - 1
			For j = 0 To Combo2.Count - 1
				If i = 0 Then Combo2(j).Items.Clear()
				Combo2(j).Items.Add(ADev.AllCapDeviceNames(i))
			Next j
		Next i
		For j = 0 To Combo2.Count - 1
			Combo2(j).Items.Add("select sound card")
		Next j

		' The settings are read a second time and only used when the reader returns "ok";
		' otherwise just the message at the end of this block is set.
		If ReadPTCalValsAndDevices() = "ok" Then 'Read in dev names for play and capture

			' maxchannels/2 rows are filled, for example rows 0 to 3 when maxchannels is 8.
			For Index = 0 To maxchannels / 2 - 1

				' If no name matches, the loop ends with j equal to NumPlayDevices, which is the
				' test used below.
				For j = 0 To ADev.NumPlayDevices - 1

					If (Trim(ADev.PlayDeviceNameForChannel(Index * 2)) = ADev.AllPlayDeviceNames(j)) Then Exit For

				Next j

				' A saved name that is blank or equals the placeholder item leaves the row
				' unchanged and raises no warning.
				If j = ADev.NumPlayDevices Then ' Last Play device is not present
					If Trim(ADev.PlayDeviceNameForChannel(Index * 2)) <> "" And _
					   Trim(ADev.PlayDeviceNameForChannel(Index * 2)) <> "select sound card" Then ' Will not warn if last dev is none of blank
						If OutputDeviceWarned = True Then
							MsgBox("Last used output device for one or more channels " & _
										"not found - check IO Setup.")
							OutputDeviceWarned = False 'We have warned
						End If
						Combo1(Index).Text = "<select soundcard>"
					End If
				Else

					Combo1(Index).Text = Trim(ADev.PlayDeviceNameForChannel(Index * 2))
				End If

				Combo1(Index).Visible = True
			Next Index

			For Index = 0 To maxchannels / 2 - 1

				' Same search over capture devices; no match leaves j equal to NumCapDevices.
				For j = 0 To ADev.NumCapDevices - 1
					If (Trim(ADev.CapDeviceNameForChannel(Index * 2)) = ADev.AllCapDeviceNames(j)) Then Exit For

				Next j

				If j = ADev.NumCapDevices Then ' Last capture device is not found
					If Trim(ADev.CapDeviceNameForChannel(Index * 2)) <> "" And _
					   Trim(ADev.CapDeviceNameForChannel(Index * 2)) <> "select sound card" Then 'Warn only once
						If InputDeviceWarned = True Then
							MsgBox("Last used input device for one or more channels " & _
										"not found - check IO Setup.")
							InputDeviceWarned = False 'We have warned
						End If
						Combo2(Index).Text = "<select soundcard>"
					End If
				Else

					Combo2(Index).Text = Trim(ADev.CapDeviceNameForChannel(Index * 2))
				End If

				Combo2(Index).Visible = True
			Next Index

			ImpError = False
			For Index = 0 To maxchannels / 2 - 1
				' Each row shows the limits of its even channel, formatted to two decimals.
				MinImp(Index).Text = Format(MinImpedance(Index * 2), "0.00")
				MaxCurrent(Index).Text = Format(MaxCurr(Index * 2), "0.00")
				MaxVolts(Index).Text = Format(MaxVoltage(Index * 2), "0.00")
				' A limit of zero or less is replaced by a default and stored for both channels
				' of the pair. The single message after the loop reports this.
				If CDbl(MinImp(Index).Text) <= 0 Then
					ImpError = True
					MinImp(Index).Text = "4"
					MinImpedance(Index * 2) = 4
					MinImpedance(Index * 2 + 1) = 4
				End If
				If CDbl(MaxCurrent(Index).Text) <= 0 Then
					ImpError = True
					MaxCurrent(Index).Text = "10"
					MaxCurr(Index * 2) = 10
					MaxCurr(Index * 2 + 1) = 10
				End If
				If CDbl(MaxVolts(Index).Text) <= 0 Then
					ImpError = True
					MaxVolts(Index).Text = "50"
					MaxVoltage(Index * 2) = 50
					MaxVoltage(Index * 2 + 1) = 50
				End If
				Combo1(Index).Visible = True
				MinImp(Index).Visible = True
				MaxCurrent(Index).Visible = True
				MaxVolts(Index).Visible = True
				Combo2(Index).Visible = True
				Combo2(Index).Visible = True
				Label7(Index).Visible = True

				' With BaseChannel 0 and Index 2, for example, the label reads "Ch 5-6".
				Label7(Index).Text = "Ch " + (2 * Index + BaseChannel + 1).ToString + "-" + (2 * Index + BaseChannel + 2).ToString

			Next Index
			If ImpError Then MsgBox("One or more of the settings for Minimum Impedance, Max Current, or Max Voltage not set.  Using defaults of 4 Ohms/10 Amps/50 Volts.  Set the proper values if necessary.")

			' Index continues from where the previous loop stopped (maxchannels/2), so the unused
			' rows up to 11 are hidden; maxchannels 8 hides rows 4 to 11.
			For Index = Index To 11
				Combo1(Index).Visible = False
				MinImp(Index).Visible = False
				MaxCurrent(Index).Visible = False
				MaxVolts(Index).Visible = False
				Combo2(Index).Visible = False
				Combo2(Index).Visible = False
				Label7(Index).Visible = False

			Next Index
			' Frame heights scale with the row count, in units of combo height. With a combo
			' height of 21 and maxchannels 8: 21*4 + 21*4 + 21*8/24 = 175.
			_Frame1_1.Height = CInt(Combo1(0).Height * maxchannels / 2 + Combo1(0).Height * 4 + Combo1(0).Height * maxchannels / 24)
			Frame2.Height = CInt(Combo1(0).Height * maxchannels / 2 * 1.1 + Combo1(0).Height * 2)
			Frame3.Height = Frame2.Height
			_Frame1_0.Height = _Frame1_1.Height
			Me.Height = CInt((_Frame1_1.Height + MainMenu1.Height) * 1.1 + Combo1(0).Height)
		Else
			frmMyOKBox.Label1.Text = "Setup File Not Found.  Please set IO devices and enter amplifier information."

		End If

		' These twelve labels are set whatever the read result, numbering pairs 0 to 11 from
		' BaseChannel+1.
		_Label7_14.Text = "Ch " + (0 + BaseChannel + 1).ToString + "-" + (0 + BaseChannel + 2).ToString
		_Label7_13.Text = "Ch " + (2 + BaseChannel + 1).ToString + "-" + (2 + BaseChannel + 2).ToString
		_Label7_12.Text = "Ch " + (4 + BaseChannel + 1).ToString + "-" + (4 + BaseChannel + 2).ToString
		_Label7_15.Text = "Ch " + (6 + BaseChannel + 1).ToString + "-" + (6 + BaseChannel + 2).ToString
		_Label7_16.Text = "Ch " + (8 + BaseChannel + 1).ToString + "-" + (8 + BaseChannel + 2).ToString
		_Label7_17.Text = "Ch " + (10 + BaseChannel + 1).ToString + "-" + (10 + BaseChannel + 2).ToString
		_Label7_18.Text = "Ch " + (12 + BaseChannel + 1).ToString + "-" + (12 + BaseChannel + 2).ToString
		_Label7_19.Text = "Ch " + (14 + BaseChannel + 1).ToString + "-" + (14 + BaseChannel + 2).ToString
		_Label7_20.Text = "Ch " + (16 + BaseChannel + 1).ToString + "-" + (16 + BaseChannel + 2).ToString
		_Label7_21.Text = "Ch " + (18 + BaseChannel + 1).ToString + "-" + (18 + BaseChannel + 2).ToString
		_Label7_22.Text = "Ch " + (20 + BaseChannel + 1).ToString + "-" + (20 + BaseChannel + 2).ToString
		_Label7_23.Text = "Ch " + (22 + BaseChannel + 1).ToString + "-" + (22 + BaseChannel + 2).ToString

		LoadingIOSetup = False

		Exit Sub

' The error path also clears the loading flag, so the limit handlers work again afterwards.
PhoenixLoadvalserr:

		LoadingIOSetup = False
		' Without arguments, FileClose closes every file opened with FileOpen.
		FileClose()
	End Sub


	''' <summary>
	''' Val reads the leading number and gives 0 for non-numeric text, so clearing the box stores 0.
	''' The exit menu catches that value.
	''' </summary>
	Private Sub MinImp_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MinImp.TextChanged


		If LoadingIOSetup Then Exit Sub

		Dim Index As Short = MinImp.GetIndex(eventSender)

		MinImpedance(Index * 2) = Val(MinImp(Index).Text)
		MinImpedance(Index * 2 + 1) = Val(MinImp(Index).Text)


	End Sub

	Private Sub MaxCurrent_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MaxCurrent.TextChanged
		If LoadingIOSetup Then Exit Sub

		Dim Index As Short = MaxCurrent.GetIndex(eventSender)
		' Values above 30 are rejected. The box is restored from the stored even-channel value;
		' Str prefixes a positive number with a space, for example " 10". Setting Text raises this
		' handler again, which then stores the restored value for both channels.
		If (Val(MaxCurrent(Index).Text) > 30) Then
			MsgBox("System can only measure up to 30 amps (rms).")
			MaxCurrent(Index).Text = Str(MaxCurr(Index * 2))
		Else
			MaxCurr(Index * 2) = Val(MaxCurrent(Index).Text)
			MaxCurr(Index * 2 + 1) = Val(MaxCurrent(Index).Text)

		End If
	End Sub


	Private Sub MaxVolts_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MaxVolts.TextChanged


		If LoadingIOSetup Then Exit Sub

		Dim Index As Short = MaxVolts.GetIndex(eventSender)

		' No range check here; non-positive values are caught only by the exit menu.
		MaxVoltage(Index * 2) = Val(MaxVolts(Index).Text)
		MaxVoltage(Index * 2 + 1) = Val(MaxVolts(Index).Text)

	End Sub
	''' <summary>
	''' Each kind of limit gets at most one prompt covering all rows. Cancel leaves the form open
	''' for editing, and OK moves on to the next check. Only after every prompt is passed are the
	''' settings and last device setup written, then the form is closed.
	''' </summary>
	Sub mnuExitIO_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuExitIO.Click

		Dim ImpError, CurError, VoltError As Boolean
		Dim x, retval As Short

		For x = 0 To maxchannels / 2 - 1
			If Val(MinImp(x).Text) <= 0 Then
				ImpError = True
			End If
			If Val(MaxCurrent(x).Text) <= 0 Then
				CurError = True
			End If
			If Val(MaxVolts(x).Text) <= 0 Then
				VoltError = True
			End If
		Next x
		If ImpError = True Then
			retval = MsgBox("One or more Minimimum Impedance values not set." & _
							"  Click Cancel to set values now. Test will not run on the" & _
							" associated channel without this limit entered.", MsgBoxStyle.OkCancel)
			If retval = MsgBoxResult.Cancel Then
				Exit Sub
			End If
		End If
		If CurError = True Then
			retval = MsgBox("One or more Maximum Current values not set." & _
							"  Click Cancel to set values now. Test will not run on the" & _
							" associated channel without this limit entered.", MsgBoxStyle.OkCancel)
			If retval = MsgBoxResult.Cancel Then
				Exit Sub
			End If

		End If
		If VoltError = True Then
			retval = MsgBox("One or more Maximum Voltage values not set. Click Cancel to set " & _
							 "values now.  Test will not run on the associated channel " & _
							 "without this limit entered.", MsgBoxStyle.OkCancel)
			If retval = MsgBoxResult.Cancel Then
				Exit Sub
			End If
		End If

		WritePTCalValsAndDevices()
		PutFileLastAudioDeviceSetup()
		Me.Close()

	End Sub

	Private Sub _Combo2_0_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles _Combo2_0.SelectedIndexChanged

	End Sub

	Private Sub _Combo2_10_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles _Combo2_10.SelectedIndexChanged

	End Sub

End Class
