' Builds a multitone test waveform for one block and holds the block-setup form logic around it.
' Tones sit in frequency bins spaced by third octaves, or sixth octaves inside a high-resolution
' band. Twenty-one sets of random phases are tried and the set with the lowest peak-to-RMS ratio
' is kept. That set is inverse-FFT'd into 16-bit samples, and a scaled magnitude spectrum is
' written to a per-block file. The other methods copy form fields into the PT arrays at
' cmbBlockName.SelectedIndex, cycle power-step units and rebuild the sensor/channel grid.
Imports System.IO
Imports Exocortex.DSP

Partial Class PTBlock
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	''' <summary>
	''' Returns 20*log10 of the best peak-to-RMS ratio found, and resizes MTArray to Maxbin samples.
	''' BinNum, ChPhase and BestPhases are used from index 1, so element 0 is never filled.
	''' </summary>
	Public Function MakeSSPMTWave(ByVal blk As Short, ByRef MTArray() As Short, ByVal Maxbin As Integer) As Single
		Dim CWArray(Maxbin - 1) As Exocortex.DSP.Complex
		ReDim MTArray(Maxbin - 1)

		Dim fhigh As Object
		Dim BinResolution As Object
		Dim s As Object
		Dim c2, c As Integer
		Dim s1 As Integer
		Dim MaxMagnitude As Single
		Dim PrevPhaseDiff As Single, ChPhase() As Object, LowestMaxMagnitude As Single, BestPhases() As Object
		Dim BinNum() As Integer
		Dim nBins As Integer

		Dim f As Single
		Dim bw1 As BinaryWriter
		Dim rms As Single
		Dim dB As Single
		Dim SigIsPinkNoise As Boolean
		Dim HighestMagnitudeSqr As Single
		Dim CompLow, CompHigh As Integer
		Dim MultPhase As Single
		Dim hiresFlowOverFs, hiresFHighOverFs As Single
		Dim TimeWave(Maxbin - 1) As Single

		'find freq resolution
		BinResolution = GlobalsMod.AxisInfo.SampRate / Maxbin

		' Example: SampRate 48000 and Maxbin 8192 give about 5.859 Hz per bin, so MTFLow 100 gives
		' round(17.07) - 1 = 16.
		s = System.Math.Round(PT.MTFLow(blk) / BinResolution) - 1 'gives index into CW Array of the first bin # with lowest freq over lwr limit

		fhigh = PT.MTFHigh(blk) / BinResolution

		' Keeps the first tone at or above 3 Hz. With 5.859 Hz bins this gives Ceiling(0.512) = 1,
		' which CompLow is then raised to 2.
		If (s * BinResolution) < 3 Then 's guarantee looking for phase start at bin = 3 for TB noise tests
			s = System.Math.Ceiling(3 / BinResolution)
		End If

		hiresFlowOverFs = PT2.MTHiResFLow(blk) / BinResolution
		hiresFHighOverFs = PT2.MTHiResFHigh(blk) / BinResolution

		If PT.MTSigCol(blk) <> 0 Then
			SigIsPinkNoise = True
		Else
			SigIsPinkNoise = False
		End If

		'find which bins will contain my tones (actually saving the bin numbers)

		CompLow = s
		' Bins 0 and 1 are never excited, so there is no DC tone.
		If CompLow < 2 Then
			CompLow = 2
		End If

		' Example: if fhigh does not exceed the start bin, exactly one tone is placed, at CompLow.
		If fhigh <= s Then ' only one bin in multitone

			c = 1      'bins excited = 1
			ReDim Preserve BinNum(c)
			BinNum(c) = CompLow

		Else
			' Assigning to the Integer CompLow rounds the product, e.g. 16 -> 20 -> 25 -> 32.
			' Since n*2^(1/3) - n exceeds 0.5 for every n >= 2, the loop always advances. Inside
			' the hi-res band, Ceiling with 2^(1/6) also always advances, e.g. 16 -> 18.
			Do While CompLow < fhigh

				c = c + 1
				ReDim Preserve BinNum(c)
				BinNum(c) = CompLow

				If (BinNum(c) > hiresFlowOverFs) And (BinNum(c) < hiresFHighOverFs) Then
					CompLow = System.Math.Ceiling(CompLow * (2 ^ (1 / 6)))
				Else
					CompLow = CompLow * (2 ^ (1 / 3))
				End If

			Loop
		End If

		ReDim ChPhase(c)
		ReDim BestPhases(c)

		' 20000 is a starting value above any ratio these trials produce, so trial 0 always sets
		' BestPhases.
		LowestMaxMagnitude = 20000
		Dim a As Integer
		For a = 0 To 20
			PrevPhaseDiff = 0
			MaxMagnitude = -10000

			ReDim CWArray(Maxbin - 1)

			For c2 = 1 To c
				' Each tone gets an independent random phase between 0 and 2*pi from Rnd.
				MultPhase = Rnd() * 6.283185308
				If SigIsPinkNoise = True Then
					' Pink weighting sets the amplitude to 1/sqrt(frequency in Hz), so power falls
					' by half per octave.
					CWArray(BinNum(c2)).Re = (1 / ((BinResolution * BinNum(c2)) ^ 0.5)) * Math.Cos(MultPhase)
					CWArray(BinNum(c2)).Im = (1 / ((BinResolution * BinNum(c2)) ^ 0.5)) * Math.Sin(MultPhase)
				Else
					CWArray(BinNum(c2)).Re = Math.Cos(MultPhase)
					CWArray(BinNum(c2)).Im = Math.Sin(MultPhase)
				End If

				ChPhase(c2) = MultPhase
			Next
			' Only the real part is taken as the waveform. Because the result is used only as the
			' ratio of peak to RMS, FFT scaling cancels out.
			Fourier.FFT(CWArray, Maxbin, FourierDirection.Backward) 'converts freq. domain data into time domain
			For s1 = 0 To Maxbin - 1
				TimeWave(s1) = CWArray(s1).Re
				' PrevPhaseDiff here is the running sum of squared samples, used for the RMS.
				PrevPhaseDiff = PrevPhaseDiff + TimeWave(s1) ^ 2
				If MaxMagnitude < System.Math.Abs(TimeWave(s1)) Then MaxMagnitude = System.Math.Abs(TimeWave(s1))
			Next
			' rms holds the crest factor (peak over RMS). For a single sine it is about 1.414.
			rms = MaxMagnitude / ((PrevPhaseDiff / Maxbin) ^ 0.5)

			' Keeps the phase set of the trial with the lowest crest factor so far.
			If rms < LowestMaxMagnitude Then
				LowestMaxMagnitude = rms
				For c2 = 1 To c
					BestPhases(c2) = ChPhase(c2)
				Next
			End If
		Next


		' The trial FFTs overwrote CWArray in place, so the spectrum is rebuilt from BestPhases
		' before the final transform.
		ReDim CWArray(Maxbin - 1)
		For c2 = 1 To c
			If SigIsPinkNoise = True Then
				CWArray(BinNum(c2)).Re = ((1 / ((BinResolution * BinNum(c2)) ^ 0.5)) * Math.Cos(BestPhases(c2)))
				CWArray(BinNum(c2)).Im = ((1 / ((BinResolution * BinNum(c2)) ^ 0.5)) * Math.Sin(BestPhases(c2)))
			Else
				CWArray(BinNum(c2)).Re = Math.Cos(BestPhases(c2))
				CWArray(BinNum(c2)).Im = Math.Sin(BestPhases(c2))
			End If
		Next
		CompLow = (18 / BinResolution)
		CompHigh = (21000 / BinResolution)

		For CompLow = CompLow To CompHigh
			HighestMagnitudeSqr = HighestMagnitudeSqr + CWArray(CompLow).GetModulusSquared
			nBins = nBins + 1
		Next

		rms = 1 / ((HighestMagnitudeSqr / nBins) ^ 0.5)

		' Check rms of band limited MT
		nBins = 0
		HighestMagnitudeSqr = 0
		For c2 = 1 To c
			HighestMagnitudeSqr = HighestMagnitudeSqr + CWArray(BinNum(c2)).GetModulusSquared
			nBins = nBins + 1
		Next
		' Scales so that the excited bins have unit total power. Example: 10 unit-amplitude tones
		' give 1/sqrt(10), about 0.316.
		rms = 1 / ((HighestMagnitudeSqr) ^ 0.5)

		If My.Computer.FileSystem.DirectoryExists(DataStoreRoot & "\" & "MT\") = False Then
			My.Computer.FileSystem.CreateDirectory(DataStoreRoot & "\" & "MT\")
		End If

		' FileMode.Create overwrites any earlier spectrum file for this block number.
		bw1 = New BinaryWriter(File.Open(DataStoreRoot & "\" & "MT\" & "Blk" & blk.ToString & "-" & "MTFR" & ".bin", FileMode.Create))

		' Writes one scaled magnitude per bin from 0 Hz up to the bin nearest 21000 Hz, including
		' empty bins.
		CompLow = (0 / BinResolution)
		CompHigh = (21000 / BinResolution)
		For CompLow = CompLow To CompHigh
			bw1.Write((CWArray(CompLow).GetModulus * rms))
		Next
		bw1.Close()
		FileClose(22)

		bw1.Close()
		'=============================================================

		Fourier.FFT(CWArray, Maxbin, FourierDirection.Backward) 'converts freq. domain data into time domain
		' Peak and sum of squares are recomputed for the final waveform, because the trial values
		' belong to the last trial and not the chosen one.
		PrevPhaseDiff = 0
		MaxMagnitude = -10000
		For s1 = 0 To Maxbin - 1
			TimeWave(s1) = CWArray(s1).Re
			PrevPhaseDiff = PrevPhaseDiff + TimeWave(s1) ^ 2
			If MaxMagnitude < System.Math.Abs(TimeWave(s1)) Then MaxMagnitude = System.Math.Abs(TimeWave(s1))
		Next
		f = 20 * System.Math.Log10(MaxMagnitude / ((PrevPhaseDiff / Maxbin) ^ 0.5))
		' Example: a best crest factor of 2 returns about 6.02 dB.
		dB = (20 * System.Math.Log10(LowestMaxMagnitude))
		System.Diagnostics.Debug.Print(CStr(dB))
		For s1 = 0 To Maxbin - 1
			' Normalises so that the largest sample is exactly ±32766, which keeps every value
			' within the Short range.
			MTArray(s1) = ((TimeWave(s1) * 32766) / MaxMagnitude)
		Next

		MakeSSPMTWave = dB
	End Function

	''' <summary>
	''' Times are divided by the TimeUnitsMult stored before this save; the new unit choice is
	''' applied further down, so it only affects later saves. Example: with hours (1/60), 2 entered
	''' becomes 120, so stored times are in minutes. With seconds (60), 120 becomes 2.
	''' </summary>
	Public Sub SaveBlockNow()

		PT.CustName(cmbBlockName.SelectedIndex) = CustName.Text
		PT.Spec(cmbBlockName.SelectedIndex) = Spec.Text
		PT.EngName(cmbBlockName.SelectedIndex) = EngName.Text
		PT.StartDate(cmbBlockName.SelectedIndex) = StartDate.Text
		PT.Project(cmbBlockName.SelectedIndex) = Project.Text
		PT.PartNum(cmbBlockName.SelectedIndex) = PN.Text

		PT.BlkLowCurrentLimit(cmbBlockName.SelectedIndex) = _txtCurrentLimit_0.Text
		PT.BlkHighCurrentLimit(cmbBlockName.SelectedIndex) = _txtCurrentLimit_1.Text

		PT.NomImp(cmbBlockName.SelectedIndex) = NomImp.Text

		PT.NomRes(cmbBlockName.SelectedIndex) = _Fsa_0.Text

		PT.SignalName(cmbBlockName.SelectedIndex) = cmbTestSignal.Text
		PT.DutyOff(cmbBlockName.SelectedIndex) = Val(DutyOff.Text) / PT.TimeUnitsMult(cmbBlockName.SelectedIndex)
		PT.DutyOn(cmbBlockName.SelectedIndex) = Val(DutyOn.Text) / PT.TimeUnitsMult(cmbBlockName.SelectedIndex)
		PT.PwrStep(cmbBlockName.SelectedIndex) = Val(PStep.Text) / PT.TimeUnitsMult(cmbBlockName.SelectedIndex)
		PT.EmailNotifyPeriod(cmbBlockName.SelectedIndex) = Val(txtEmailPeriod.Text) / PT.TimeUnitsMult(cmbBlockName.SelectedIndex)
		PT.RemoteReportPeriod(cmbBlockName.SelectedIndex) = Val(txtRemoteReportPeriod.Text) / PT.TimeUnitsMult(cmbBlockName.SelectedIndex)

		' Encodes 1 for full model, 0 for not full, and 2 when neither radio button is checked.
		If RadFullSSPModel.Checked = True Then
			PT.FullSSPModel(cmbBlockName.SelectedIndex) = 1
		ElseIf RadNotFullSSPModel.Checked = True Then
			PT.FullSSPModel(cmbBlockName.SelectedIndex) = 0
		Else
			PT.FullSSPModel(cmbBlockName.SelectedIndex) = 2
		End If

		If RBMTSigColPink.Checked = True Then
			PT.MTSigCol(cmbBlockName.SelectedIndex) = 1
		Else
			PT.MTSigCol(cmbBlockName.SelectedIndex) = 0
		End If

		' Power is stored in watts. Example: 20 Vrms into NomImp 8 gives 400/8 = 50 W. Any other
		' unit text leaves InitPower and FinalPwr unchanged.
		If Trim(PT.PowerUnits(cmbBlockName.SelectedIndex)) = "" Or Trim(PT.PowerUnits(cmbBlockName.SelectedIndex)) = "Watts" Then
			PT.InitPower(cmbBlockName.SelectedIndex) = Val(Pwr.Text)
			PT.FinalPwr(cmbBlockName.SelectedIndex) = Val(fpwr.Text)
		ElseIf Trim(PT.PowerUnits(cmbBlockName.SelectedIndex)) = "Vrms" Then
			PT.InitPower(cmbBlockName.SelectedIndex) = (Val(Pwr.Text)) ^ 2 / PT.NomImp(cmbBlockName.SelectedIndex)
			PT.FinalPwr(cmbBlockName.SelectedIndex) = (Val(fpwr.Text)) ^ 2 / PT.NomImp(cmbBlockName.SelectedIndex)
		End If

		PT.StepDur(cmbBlockName.SelectedIndex) = Val(StepDur.Text) / PT.TimeUnitsMult(cmbBlockName.SelectedIndex)

		PT.SmoothAfterMins(cmbBlockName.SelectedIndex) = Val(SmoothAfterMins.Text) / PT.TimeUnitsMult(cmbBlockName.SelectedIndex)
		PT.SmoothEveryMins(cmbBlockName.SelectedIndex) = Val(SmoothEveryMins.Text) / PT.TimeUnitsMult(cmbBlockName.SelectedIndex)
		PT.DontSmoothEnd(cmbBlockName.SelectedIndex) = Val(DontSmoothLastMins.Text) / PT.TimeUnitsMult(cmbBlockName.SelectedIndex)
		PT.CurrentAdjustMins(cmbBlockName.SelectedIndex) = Val(txtILimitAdjMins.Text) / PT.TimeUnitsMult(cmbBlockName.SelectedIndex)
		PT.TBPeakV(cmbBlockName.SelectedIndex) = Val(TBRmsRefV.Text)

		If _Units_0.Text = "minutes" Then
			PT.TestTimeUnits(cmbBlockName.SelectedIndex) = "mins"
			PT.TimeUnitsMult(cmbBlockName.SelectedIndex) = 1
		ElseIf _Units_0.Text = "hours" Then
			PT.TestTimeUnits(cmbBlockName.SelectedIndex) = "hrs."
			PT.TimeUnitsMult(cmbBlockName.SelectedIndex) = 1 / 60
		Else
			PT.TestTimeUnits(cmbBlockName.SelectedIndex) = "secs"
			PT.TimeUnitsMult(cmbBlockName.SelectedIndex) = 60
		End If

		Call WriteTestSetupInfo()

		BlockNotSaved = False

		' Closes the Z-min setup form only if its window handle has been created.
		If frmZMinSetup.IsHandleCreated = True Then
			frmZMinSetup.Close()
		End If
	End Sub

	''' <summary>
	''' Cycles the button through W, dBW, Vrms, dBV and back to W; unrecognised text resets to W. TB
	''' signals force "Volts" and lock the button, and that choice is stored as "Vlts".
	''' </summary>
	Private Sub Command2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnPowerStep.Click

		If cmbTestSignal.Text.Contains("TB") Then
			btnPowerStep.Text = "Volts"
			btnPowerStep.Enabled = False
		Else
			btnPowerStep.Enabled = True
			If btnPowerStep.Text = "W" Then
				btnPowerStep.Text = "dBW"
			ElseIf btnPowerStep.Text = "dBW" Then
				btnPowerStep.Text = "Vrms"
			ElseIf btnPowerStep.Text = "Vrms" Then
				btnPowerStep.Text = "dBV"
			ElseIf btnPowerStep.Text = "dBV" Then
				btnPowerStep.Text = "W"
			Else
				btnPowerStep.Text = "W"
			End If
		End If

		If btnPowerStep.Text = "Volts" Then
			PT.PwrStepUnits(cmbBlockName.SelectedIndex) = "Vlts"
		Else
			PT.PwrStepUnits(cmbBlockName.SelectedIndex) = btnPowerStep.Text
		End If
	End Sub



	Private Sub CustName_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CustName.TextChanged

		' With no block selected, SelectedIndex is -1, which cannot index PT arrays.
		If cmbBlockName.SelectedIndex = -1 Then Exit Sub

		PT.CustName(cmbBlockName.SelectedIndex) = CustName.Text
	End Sub

	Private Sub EngName_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles EngName.TextChanged

		If cmbBlockName.SelectedIndex = -1 Then Exit Sub

		PT.EngName(cmbBlockName.SelectedIndex) = EngName.Text
	End Sub


	Private Sub SetupSensorDataGrid()
		Dim a As Short
		Dim b As Short
		' Columns and rows are removed from last to first so that the remaining indices do not
		' shift during removal.
		For a = grdSensorData.ColumnCount - 1 To 0 Step -1
			grdSensorData.Columns.RemoveAt(a)
		Next
		For a = grdSensorData.RowCount - 1 To 0 Step -1
			grdSensorData.Rows.RemoveAt(a)
		Next
		For a = 0 To maxchannels - 1
			' With Option Strict off, the string BaseChannel is converted to a number and added,
			' so the header is numeric. Example: a = 0 and BaseChannel 16 give 17.
			grdSensorData.Columns.Add(a.ToString, a + 1 + BaseChannel.ToString)
			grdSensorData.Columns(a).Width = 30
		Next
		grdSensorData.RowHeadersWidth = 200

		For b = 0 To maxchannels - 1
			grdSensorData.Rows.Add()
			If PT.SensorActive(b) = True Then
				grdSensorData.Rows(b).HeaderCell.Value = PT.THSensorID(b)
				grdSensorData.Rows(b).Visible = True
			Else
				' Inactive sensors lose all their channel-tracking flags, which changes PT state
				' as well as hiding the row.
				For a = 0 To maxchannels - 1
					PT.TrackThisSensorWithThisChannel(b, a) = False
				Next
				grdSensorData.Rows(b).Visible = False
			End If
		Next

		For a = 0 To maxchannels - 1
			For b = 0 To maxchannels - 1
				' Item takes (column, row): an X appears where sensor b tracks channel a and
				' channel a belongs to the selected block.
				If PT.TrackThisSensorWithThisChannel(b, a) And PT.Block(a) = cmbBlockName.SelectedIndex Then
					grdSensorData.Item(a, b).Value = "X"
				Else
					grdSensorData.Item(a, b).Value = ""
				End If
			Next
		Next

	End Sub

#End Region 
End Class
