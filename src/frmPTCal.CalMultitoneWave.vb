' Builds and reads back a calibration multitone wave. MakeCalMTWave writes PTCalFile2.wav only
' when that file is absent. It places tones on bins spaced by the cube root of two and keeps the
' best of 33 random phase sets, the one with the lowest peak-to-RMS ratio. It writes four copies
' of one 65536-sample period. GetBinNumsOfCalMTSig reads one period back, finds the bins above 1%
' of the peak magnitude and logs them to a CSV file.
Partial Friend Class frmPTCal
	Inherits System.Windows.Forms.Form

	Function MakeCalMTWave()
		Dim n As Integer
		Dim numCWs As Integer
		Dim CWBins() As Integer
		Dim SpecEnergy As Single
		Dim j As Integer
		Dim TestPeakAmp As Single
		Dim BestPeakAmp As Single
		Dim Reso As Object
		Dim WriteComplex() As Exocortex.DSP.Complex
		Dim StartBin As Object
		Dim k As Integer
		Dim l As Integer
		Dim EndBin As Object
		Dim nPts As Integer
		Dim WriteBuff() As Short
		Dim MaxAmp As Single
		Dim TestCWPhases() As Object
		Dim r As Single
		Dim BestCWPhases() As Object
		Dim Energy As Single
		Dim WriteBuff2() As Single
		Dim Coef As Single
		Dim ch As Short

		If My.Computer.FileSystem.FileExists(DataStoreRoot & "\Cal\PTCalFile2.wav") Then
		Else
			nPts = 65536
			ReDim WriteComplex(nPts - 1)
			ReDim WriteBuff(4 * nPts - 1)
			ReDim WriteBuff2(nPts - 1)
			' Bin width in Hz. At a 44100 Hz rate it is about 0.673 Hz, so StartBin is
			' Math.Round(13/0.673) = 19.
			Reso = AxisInfo.SampRate / nPts

			StartBin = Math.Round(13 / Reso)
			EndBin = 19000 / Reso
			k = StartBin
			' Each step multiplies the bin by 2^(1/3), which gives third-octave spacing; from 19
			' the next bin is CInt(23.9) = 24. CWBins is 1-based and slot 0 is unused.
			Do While k < EndBin
				numCWs = numCWs + 1
				ReDim Preserve CWBins(numCWs)
				CWBins(numCWs) = k
				k = CInt(k * 1.2599210498948732)
				Debug.Print(CWBins(numCWs).ToString & " " & (CWBins(numCWs) * Reso).ToString)
			Loop

			ReDim TestCWPhases(numCWs)
			ReDim BestCWPhases(numCWs)
			BestPeakAmp = 20000

			For l = 0 To 32
				Energy = 0
				MaxAmp = -10000
				ReDim WriteComplex(nPts - 1)
				For k = 1 To numCWs
					r = Rnd() * 6.283185308
					' Amplitude falls as 1/sqrt(frequency), so each tone's power is inversely
					' proportional to its frequency. Only positive-frequency bins are set, and the
					' real part of the inverse transform becomes the signal.
					WriteComplex(CWBins(k)).Re = 1 / (Reso * CWBins(k)) ^ 0.5 * Math.Cos(r)
					WriteComplex(CWBins(k)).Im = 1 / (Reso * CWBins(k)) ^ 0.5 * Math.Sin(r)
					TestCWPhases(k) = r
				Next
				Exocortex.DSP.Fourier.FFT(WriteComplex, nPts, Exocortex.DSP.FourierDirection.Backward)
				For k = 0 To nPts - 1
					WriteBuff2(k) = WriteComplex(k).Re
					Energy = Energy + WriteBuff2(k) ^ 2
					If MaxAmp < Math.Abs(WriteBuff2(k)) Then MaxAmp = Math.Abs(WriteBuff2(k))
				Next
				' Peak divided by RMS of the trial waveform. A lower ratio lets the tones be
				' scaled louder before they clip.
				TestPeakAmp = MaxAmp / (Energy / nPts) ^ 0.5
				If TestPeakAmp < BestPeakAmp Then
					BestPeakAmp = TestPeakAmp
					For k = 1 To numCWs
						BestCWPhases(k) = TestCWPhases(k)
					Next
				End If
			Next

			' The last trial's transform overwrote WriteComplex, so the spectrum is rebuilt from
			' the winning phases.
			ReDim WriteComplex(nPts - 1)
			For k = 1 To numCWs
				WriteComplex(CWBins(k)).Re = 1 / (Reso * CWBins(k)) ^ 0.5 * Math.Cos(BestCWPhases(k))
				WriteComplex(CWBins(k)).Im = 1 / (Reso * CWBins(k)) ^ 0.5 * Math.Sin(BestCWPhases(k))
			Next

			For j = 18 / Reso To 21000 / Reso
				SpecEnergy = SpecEnergy + WriteComplex(j).GetModulusSquared
				n = n + 1
			Next
			Coef = 1 / (SpecEnergy / n) ^ 0.5
			n = 0
			SpecEnergy = 0
			For k = 1 To numCWs
				SpecEnergy = SpecEnergy + WriteComplex(CWBins(k)).GetModulusSquared
				n = n + 1
			Next
			Coef = 1 / SpecEnergy ^ 0.5

			Exocortex.DSP.Fourier.FFT(WriteComplex, nPts, Exocortex.DSP.FourierDirection.Backward)
			Energy = 0
			MaxAmp = -10000
			For k = 0 To nPts - 1
				WriteBuff2(k) = WriteComplex(k).Re
				Energy = Energy + WriteBuff2(k) ^ 2
				If MaxAmp < Math.Abs(WriteBuff2(k)) Then MaxAmp = Math.Abs(WriteBuff2(k))
			Next

			' The period is copied four times back to back, giving the 262144 samples passed to
			' WriteWaveFile. Scaling by 32766/MaxAmp keeps the largest sample inside the Short
			' range.
			For ch = 0 To 3
				For k = 0 To nPts - 1
					WriteBuff(ch * nPts + k) = CShort(WriteBuff2(k) * 32766 / MaxAmp)
				Next
			Next
			WriteWaveFile(262144, 1, WriteBuff, DataStoreRoot & "\Cal\PTCalFile2.wav")
		End If
	End Function


#Region "Testing priors"


    Private Sub GetBinNumsOfCalMTSig(ByRef Binn() As Single)
        ''get the peaks
        Dim TotEnrg As Single
        Dim nSamples As Integer
        nSamples = 65536
        Dim iMaterials(nSamples) As Short
        TotEnrg = 0
        Dim lCnt As Short
        lCnt = 0

        ' Only one period is read. The bin width below assumes 44100 Hz, not AxisInfo.SampRate.
        Call LoadArrayFromWaveFile(nSamples, 1, iMaterials, DataStoreRoot & "\Cal\PTCalFile2.wav")
        nSamples = 65536
        Dim InputSig() As Exocortex.DSP.Complex
        ReDim InputSig(nSamples - 1)
        Dim k As Integer
        For k = 0 To nSamples - 1
            InputSig(k).Re = iMaterials(k)
            InputSig(k).Im = 0
        Next
        Dim Reso As Object
        Reso = 44100 / nSamples
        ''run FFT
        Exocortex.DSP.Fourier.FFT(InputSig, nSamples, Exocortex.DSP.FourierDirection.Forward)
        ''search for peak bin
        For k = 0 To nSamples / 2 - 1
            If InputSig(k).GetModulus > TotEnrg Then TotEnrg = InputSig(k).GetModulus
        Next
        Dim b As Int16
        b = 8
        Dim minHz As Integer
        Dim maxHz As Integer
        Dim l As Integer
        minHz = 10 / Reso
        maxHz = 20000 / Reso

        'limit the search to the area between 10 Hz and 20 kHz
        For l = minHz To maxHz
            If InputSig(l).GetModulus > TotEnrg * 0.01 Then
                lCnt = lCnt + 1
                Binn(lCnt) = l
            End If
        Next

        ' Each row holds the index, the bin, its frequency and its magnitude.
        FileOpen(17, DataStoreRoot & "\Troubleshooting\check.csv", OpenMode.Output)
        For k = 1 To lCnt
            WriteLine(17, k.ToString, Binn(k).ToString, Binn(k) * Reso.ToString, InputSig(Binn(k)).GetModulus.ToString)
        Next

        FileClose(17)


    End Sub


#End Region
End Class
