#Region "Archive Existing Data"
Partial Friend Class PTBlock
	Inherits System.Windows.Forms.Form

#Region "Save R25 Archive File"
	''' <summary>
	''' Writes the block as one unbroken run of fields in a fixed order with no field names or
	''' offsets, so a reader must read every field in this same order and with the same types;
	''' inserting, removing or retyping any field shifts everything after it.
	''' </summary>
	Private Sub ArchiveSelectedBlockR25()
		'4/22/13 archive selected block using the r13 or R25 archive file format. Try and be compatible with the version that is running on the computer that created the file.
		'When R13 was released there was a bug in the archive program so these archive files need to be read using R9. Dont fix two wrongs.
		'That is why you MUST ALWAYS Archive with the current format.
		'4/29/13 this file will probably change very little from here on so why not make it the standard until we want more speed from the program.

		Dim dwFileVersionDate As Short
		Dim dwFileVersionTime As Short
		Dim czSignatureFlags As Short
		Dim Chan As Short
		Dim dwFileType As Short
		Dim dwFileSubtype As Short
		Dim dwFileFlagsMask As Short
		Dim dwFileFlags As Short
		Dim dwFileOS As Short
		Dim intBlockNum As Short

		' Format number, written as the first Short of the file.
		dwFileVersionDate = 2

		Dim i As Short
		Dim j As Short
		Dim k As Short
		Dim pnt As Integer


		If IsNothing(PT.BlockName(cmbBlockName.SelectedIndex)) Then Exit Sub
		If Not My.Computer.FileSystem.DirectoryExists(DataStoreRoot & "\" & "Archived Data") Then
			My.Computer.FileSystem.CreateDirectory(DataStoreRoot & "\" & "Archived Data")
		End If
		Try
			If My.Computer.FileSystem.FileExists(DataStoreRoot & "\" & "Archived Data" & "\" & PT.BlockName(cmbBlockName.SelectedIndex).Trim & ".arc") Then
				My.Computer.FileSystem.DeleteFile(DataStoreRoot & "\" & "Archived Data" & "\" & PT.BlockName(cmbBlockName.SelectedIndex).Trim & ".arc")
			End If
			FileOpen(12, DataStoreRoot & "\" & "Archived Data" & "\" & PT.BlockName(cmbBlockName.SelectedIndex).Trim & ".arc", OpenMode.Binary)
			intBlockNum = cmbBlockName.SelectedIndex
			FilePut(12, dwFileVersionDate)
			FilePut(12, PT.TestStatus)
			' The channel loop below writes exactly maxchannels channel records, so this count
			' tells a reader how many to expect.
			FilePut(12, maxchannels)
			' None of these header Shorts, nor Chan and i, is assigned before this point, so each
			' is written as a zero Short; each still takes two bytes of the header layout.
			FilePut(12, dwFileVersionTime)
			FilePut(12, czSignatureFlags)
			FilePut(12, dwFileType)
			FilePut(12, dwFileSubtype)
			FilePut(12, dwFileFlagsMask)
			FilePut(12, dwFileFlags)
			FilePut(12, dwFileOS)
			FilePut(12, Chan)
			FilePut(12, i)
			FilePut(12, intBlockNum)
			BlockNameStr.Value = PT.BlockName(intBlockNum)
			FilePut(12, BlockNameStr.Value)
			SignalNameStr.Value = PT.SignalName(intBlockNum)
			FilePut(12, SignalNameStr.Value)
			FilePut(12, PT.BlkVoltage(intBlockNum))

			FilePut(12, PT.NomImp(intBlockNum))
			FilePut(12, PT.TotTestTime(intBlockNum))
			FilePut(12, PT.NomRes(intBlockNum))
			FilePut(12, PT.MTSigCol(intBlockNum))
			FilePut(12, PT.MinImpSearchBin(intBlockNum))
			FilePut(12, PT.MaxImpSearchBin(intBlockNum))
			FilePut(12, PT.UseCurrMon(intBlockNum))
			FilePut(12, PT.BlkLowCurrentLimit(intBlockNum))
			FilePut(12, PT.BlkHighCurrentLimit(intBlockNum))
			CustNameStr.Value = PT.CustName(intBlockNum)
			FilePut(12, CustNameStr.Value)
			PartNumStr.Value = PT.PartNum(intBlockNum)
			FilePut(12, PartNumStr.Value)
			ProjectStr.Value = PT.Project(intBlockNum)
			FilePut(12, ProjectStr.Value)
			SpecStr.Value = PT.Spec(intBlockNum)
			FilePut(12, SpecStr.Value)
			EngNameStr.Value = PT.EngName(intBlockNum)
			FilePut(12, EngNameStr.Value)
			StartDateStr.Value = PT.StartDate(intBlockNum)
			FilePut(12, StartDateStr.Value)
			EMailAddressStr.Value = PT.EMailAddress(intBlockNum)
			FilePut(12, EMailAddressStr.Value)

			' Four reserved string slots; they keep later fields in place, so new string fields
			' can use them without moving the rest.
			FilePut(12, FutureString200.Value)
			FilePut(12, FutureString200.Value)
			FilePut(12, FutureString200.Value)
			FilePut(12, FutureString200.Value)

			FilePut(12, PT.FinalPwr(intBlockNum))

			FilePut(12, PT.StepDur(intBlockNum))
			FilePut(12, PT.TBCycles(intBlockNum))
			FilePut(12, PT.TBFreq(intBlockNum))
			FilePut(12, PT.TBBurstSamples(intBlockNum))
			FilePut(12, PT.DutyOff(intBlockNum))
			FilePut(12, PT.DutyOn(intBlockNum))
			FilePut(12, PT.PwrStep(intBlockNum))
			FilePut(12, PT.SmoothAfterMins(intBlockNum))
			FilePut(12, PT.SmoothEveryMins(intBlockNum))
			FilePut(12, PT.TBPeakV(intBlockNum))
			FilePut(12, PT.InitPower(intBlockNum))
			FilePut(12, PT.CurrentPowerLevel(intBlockNum)) 'last auto adjusted power level
			FilePut(12, PT.BlkCrestFactorDB(intBlockNum))
			FilePut(12, PT.UsePwrRamp(intBlockNum))
			FilePut(12, PT.UseDataSmooth(intBlockNum))
			FilePut(12, PT.UseDutyCycle(intBlockNum))

			PwrStepUnitsStr.Value = PT.PwrStepUnits(intBlockNum)
			FilePut(12, PwrStepUnitsStr.Value)
			FilePut(12, PT.FollowDutyCycle(intBlockNum))
			FilePut(12, PT.TimeUnitsMult(intBlockNum))

			PowerUnitsStr.Value = PT.PowerUnits(intBlockNum)
			FilePut(12, PowerUnitsStr.Value)
			FilePut(12, PT.SavePowerProfile(intBlockNum))
			'xxxxxxxxxxxxxxxxxxxxxxx test block status xxxxxxxxxxxxxxxxxxx
			FilePut(12, PT.BlockStatus(intBlockNum))
			FilePut(12, PT.RecSamples(intBlockNum))
			FilePut(12, PT.FullSSPModel(intBlockNum))
			FilePut(12, PT.MinFsaSearchBin(intBlockNum))
			FilePut(12, PT.LogVoltage(intBlockNum))
			FilePut(12, PT.MinMaxAmpsLimit(intBlockNum))
			FilePut(12, PT.MinAmpsPeriod(intBlockNum))
			FilePut(12, PT.CheckMinMaxCurrentReading(intBlockNum))
			FilePut(12, PT.ZMinFreq(intBlockNum))
			FilePut(12, PT.MTFLow(intBlockNum))
			FilePut(12, PT.MTFHigh(intBlockNum))
			FilePut(12, PT.MTSpac(intBlockNum))
			FilePut(12, PT.MTRecLength(intBlockNum))
			FilePut(12, PT.SSPVoltage(intBlockNum))
			FilePut(12, PT.SSPInitialRate(intBlockNum))
			FilePut(12, PT.UseSSPMon(intBlockNum))
			FilePut(12, PT.MaxBlockSSPMeasNum(intBlockNum))
			FilePut(12, PT.AutoAdjCurrMon(intBlockNum))
			FilePut(12, PT.CurrentAdjustMins(intBlockNum))
			FilePut(12, PT.RemoteReportPeriod(intBlockNum))
			FilePut(12, PT.EmailNotifyPeriod(intBlockNum))
			FilePut(12, PT.EmailOnFailure(intBlockNum))
			FilePut(12, PT.PercentOverCurrentAdjust(intBlockNum))
			FilePut(12, PT.MTCF(intBlockNum))
			FilePut(12, PT.DontSmoothEnd(intBlockNum))
			FilePut(12, PT.ReduceToPeak(intBlockNum))
			FilePut(12, PT.SyncPwrRampAndDutyOn(intBlockNum))
			FilePut(12, PT.VCTimeConstant(intBlockNum))
			FilePut(12, PT.UseVoltageCorrection(intBlockNum))
			FilePut(12, PT.ShutDownIfMaxVCExceeded(intBlockNum))
			' New block fields go after this line, before the per-channel data, so files already
			' written keep their layout.
			FilePut(12, PT.MaxVC(intBlockNum))

			'3/0/13 Add new properties at END of block record (lest we create file incompatibilities)

			'2/8/13 this data for each block should be last. Each channel that uses this block has a copy of this data.
			'If it changes here it is changed for all channels. SSP Data, VC Data, Speaker Data, All channel data.
			'Once we do this we will have the VC resistance, temp, and last SSP values for each meas in
			'the archived file so you can see a history and what actually happened at the time of the test.
			'when distributed or curve fit analysis is performed this will not change. This info is with the raw
			'data for historical rechord keeping.

			'To bring up the Raw Datra AAA we can read the arc file for the data that we need

			'33333333333333333333333333333333333333333333333333333333333333333333333333333333333333333
			'1/31/13
			FilePut(12, PT2.MTHiResFLow(intBlockNum))
			FilePut(12, PT2.MTHiResFHigh(intBlockNum))
			FilePut(12, PT2.SSPSpacingMult(intBlockNum))
			FilePut(12, PT2.SSPFinalRate(intBlockNum))
			FilePut(12, PT2.SSPInitialRateUntil(intBlockNum))
			FilePut(12, PT2.CheckImpWithPilotTone(intBlockNum))


			'2/9/13
			FilePut(12, PT2.UseSignalList(intBlockNum))
			FilePut(12, PT2.Boolean3(intBlockNum))
			FilePut(12, PT2.Boolean4(intBlockNum))
			FilePut(12, PT2.Boolean5(intBlockNum))
			FilePut(12, PT2.Boolean6(intBlockNum))
			FilePut(12, PT2.Boolean7(intBlockNum))
			FilePut(12, PT2.Boolean8(intBlockNum))
			FilePut(12, PT2.Boolean9(intBlockNum))
			FilePut(12, PT2.Boolean10(intBlockNum))

			FilePut(12, PT2.PilotTonePtNum(intBlockNum))
			FilePut(12, PT2.Integer2(intBlockNum))
			FilePut(12, PT2.Integer3(intBlockNum))
			FilePut(12, PT2.Integer4(intBlockNum))
			FilePut(12, PT2.Integer5(intBlockNum))
			FilePut(12, PT2.Integer6(intBlockNum))
			FilePut(12, PT2.Integer7(intBlockNum))
			FilePut(12, PT2.Integer8(intBlockNum))
			FilePut(12, PT2.Integer9(intBlockNum))
			FilePut(12, PT2.Integer10(intBlockNum))

			FilePut(12, PT2.NumSignalsInList(intBlockNum))
			FilePut(12, PT2.Short2(intBlockNum))
			FilePut(12, PT2.Short3(intBlockNum))
			FilePut(12, PT2.Short4(intBlockNum))
			FilePut(12, PT2.Short5(intBlockNum))
			FilePut(12, PT2.Short6(intBlockNum))
			FilePut(12, PT2.Short7(intBlockNum))
			FilePut(12, PT2.Short8(intBlockNum))
			FilePut(12, PT2.Short9(intBlockNum))
			FilePut(12, PT2.Short10(intBlockNum))

			FilePut(12, PT2.NomF0(intBlockNum))
			FilePut(12, PT2.Sd(intBlockNum))
			FilePut(12, PT2.Mms(intBlockNum))
			FilePut(12, PT2.PilotToneFreq(intBlockNum))
			FilePut(12, PT2.PilotToneVoltage(intBlockNum))
			FilePut(12, PT2.PilotTonePeriod(intBlockNum))
			FilePut(12, PT2.PilotToneNextMeasTimeInMinutes(intBlockNum))
			FilePut(12, PT2.Single8(intBlockNum))
			FilePut(12, PT2.Single9(intBlockNum))
			FilePut(12, PT2.Single10(intBlockNum))

			' Always writes 101 addresses (0 to 100 inclusive), whether or not they are filled, so
			' the address table has a fixed size.
			For i = 0 To 100
				EMailAddressStr255.Value = ReportingAddresses(intBlockNum, i)
				FilePut(12, EMailAddressStr255.Value)
			Next i


			'Put the channel data for this block at the end of the block data
			'2/8/13 set up to put any number of channels in to the archive file
			For Chan = 0 To maxchannels - 1
				' Every channel writes its index and a Boolean, even channels of other blocks; for
				' those the record is just the index followed by False.
				FilePut(12, Chan)
				If PT.Block(Chan) <> intBlockNum Then FilePut(12, False) : GoTo ThisChannelNotUsedForThisBlock
				FilePut(12, True)
				FilePut(12, (PT.ChStatus(Chan)))
				FilePut(12, PT.Block(Chan))
				FilePut(12, PT.TestLastTime(Chan))
				FilePut(12, PT.TotPauseTime(Chan))
				FilePut(12, PT.TestStartTime(Chan))

				' The log name comes from the channel's block, not the channel itself.
				LogNameStr.Value = PT.LogName(PT.Block(Chan))
				' FilePutObject, unlike FilePut, writes a type tag before the value, so this field
				' must be read back as an object.
				FilePutObject(12, LogNameStr.Value)

				FilePut(12, PT.BlockMaxTimerPoint(PT.Block(Chan))) 'change from PT.maxTimerPoint  4/11/06

				' This count sets how many data points follow further down, so it must be written
				' before them.
				FilePut(12, PT.TimerPointNum(Chan))
				SpkrIDD.Value = PT.SpkrID(Chan)
				FilePut(12, SpkrIDD.Value)

				FilePut(12, PT.StartYear(Chan))

				FilePut(12, PT.Voltage(Chan))
				FilePut(12, PT.CrestFactorDB(Chan))


				FilePut(12, PT.LowCurrentLimit(Chan))
				FilePut(12, PT.HighCurrentLimit(Chan))

				FilePut(12, PT.NextCurrentLimitAdustTime(Chan))
				FilePut(12, PT.LastDataRedTime(Chan))
				FilePut(12, PT.SSPLastDataRedTime(Chan))
				FilePut(12, PT.NextDutyOnChangeInMinutes(Chan))
				FilePut(12, PT.NextDutyOffChangeInMinutes(Chan))
				FilePut(12, PT.NextPowerLevelChangeInMinutes(Chan))
				FilePut(12, PT.MeasureVCTemp(Chan))
				FilePut(12, PT.VCWireTempCoef(Chan))
				FilePut(12, PT.VCWireType(Chan))
				FilePut(12, PT.VCR0_Old(Chan))
				FilePut(12, PT.VCT0(Chan))
				FilePut(12, PT.RefImpAvgs(Chan))
				FilePut(12, PT2.PilotToneNextMeasTimeInMinutes(Chan))
				FilePut(12, PT.VCR0(Chan))
				FilePut(12, PT.VCRO_FirstReReading(Chan))
				FilePut(12, PT.VCRO_FirstRefImpReading(Chan))
				FilePut(12, PT.FutureSingle(Chan))
				FilePut(12, PT.FutureBool(Chan))

				cmt.Value = PT.Comment(Chan)
				FilePutObject(12, cmt.Value)

				' A count of 5 writes points 0 to 5, so 6 X/Y pairs; a count of 0 writes no
				' points.
				If PT.TimerPointNum(Chan) > 0 Then
					For pnt = 0 To PT.TimerPointNum(Chan)
						FilePut(12, XData(0, Chan, pnt))
						FilePut(12, YData(0, Chan, pnt))
						' Voltage values are present only when the block's LogVoltage flag,
						' written in the block record, is set, so a reader checks that flag to
						' know whether each point has 2 or 3 values.
						If PT.LogVoltage(intBlockNum) Then FilePut(12, VData(Chan, pnt))
					Next pnt
				End If

				' The True/False marker records whether SSP data follows, so a reader can tell
				' without checking UseSSPMon.
				If PT.UseSSPMon(intBlockNum) = 1 Then
					FilePut(12, True)
					FilePut(12, PT.SSPPntNumber(Chan))
					' Writes (SSPPntNumber + 1) * (MaxSSPs + 1) values, point by point; e.g. 3 and
					' 4 give 4 * 5 = 20. MaxSSPs itself is not in the file, so a reader must use
					' the same value.
					For pnt = 0 To PT.SSPPntNumber(Chan)
						For k = 0 To PT.MaxSSPs
							FilePut(12, PT.SSPs(Chan, k, pnt))
						Next
					Next pnt
				Else
					FilePut(12, False)

				End If
				'3/26/13 temperature sensor and file archiving issues
				'Archive the temp sensor ID, the number of points and the values that are used in calculations
				'for each channel using this sensor.
				For j = 0 To maxchannels - 1
					FilePut(12, PT.TrackThisSensorWithThisChannel(j, Chan))
					If PT.TrackThisSensorWithThisChannel(j, Chan) Then
						' The point count is the channel's, not the sensor's, and it bounds the
						' loop below.
						FilePut(12, PT.THSensorPntNum(Chan))
						THSensorID.Value = PT.THSensorID(j)
						FilePut(12, THSensorID.Value)
						For pnt = 0 To PT.THSensorPntNum(Chan)
							'At this point the channel index is Chan. The Sensor ID index is J.
							'If we just use GetSensorValue we will always archive the same thing.
							FilePut(12, GetSensorValue(Chan, j, pnt))
							' Each point writes two values: the one for sensor j, then the one at
							' index maxchannels.
							FilePut(12, GetSensorValue(Chan, maxchannels, pnt))
						Next
					End If
				Next

ThisChannelNotUsedForThisBlock:
			Next Chan

			'33333333333333333333333333333333333333333333333333333333333333333333333333333333333333333

		Catch ex As Exception
			' Any failure stops the write and leaves a partial file; the file is still closed
			' below.
			LogError("Error ArchivingR25 File.", True, 0, 0)
		End Try
		FileClose(12)

	End Sub
#End Region
End Class
#End Region
