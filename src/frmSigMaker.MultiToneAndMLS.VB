Imports System.Math
Imports ShapeFilt
Imports MultiTone
Imports System.Runtime.InteropServices
Imports System.IO.FileStream
Imports Microsoft.VisualBasic.FileIO
Imports FTD2XXNET

Partial Public Class frmSigMaker
    Inherits System.Windows.Forms.Form


#Region "   Multi Tone Generation"

  Private Sub GenerateMultiTone()
    Dim Sum As Single
    Dim MTC() As Exocortex.DSP.Complex
    Dim TimeDataSingle() As Single
    Dim i As Int32, kFC As Int32
    Dim FLStep As Int32, FHStep As Int32
    Dim FLower As Single, FHigher As Single
    Dim DataMax1 As Single, DataMaxMag As Single
    Dim MaxBinMag1 As Single, CrestFactor1 As Single
    Dim TempPhase() As Single
    Dim AddIMnetPhaseLoops As Int16, Reply As MsgBoxResult
    ReDim SFData(0, 2, MaxBin - 1)
    ReDim SYDataMag(0, 2, MaxBin - 1)
    ReDim SYDataPhas(0, 2, MaxBin - 1)
    ReDim MTC(MaxBin - 1)
    ReDim TimeDataInt16(MaxBin - 1)
    ReDim TimeDataSingle(MaxBin - 1)
    For i = 0 To MaxBin - 1
      SFData(0, 0, i) = i * DeltaF
      SFData(0, 1, i) = i * DeltaF
      SFData(0, 2, i) = i * DeltaF
    Next
    If MTBins Is Nothing = True Then MsgBox("No frequencies to add") : DrawGrid() : Exit Sub
    For kFC = 0 To UBound(MTBins)
      SYDataMag(0, 0, MTBins(kFC)) = 10 ^ (MTLevel(kFC) / 20) * SpectrumMag(MTBins(kFC))
      SYDataPhas(0, 0, MTBins(kFC)) = MTPhase(kFC)
    Next

    'Calc crest factor
    SFData(0, 0, 0) = 0.01
    Me.Text = "Calculating Inverse FFT ..."
    For i = 0 To MaxBin - 1
      MTC(i).Re = SYDataMag(0, 0, i) * Cos(SYDataPhas(0, 0, i))
      MTC(i).Im = SYDataMag(0, 0, i) * Sin(SYDataPhas(0, 0, i))
    Next
    Exocortex.DSP.Fourier.FFT(MTC, MaxBin, -1)
    Sum = 0 : DataMax1 = -1000
    For i = 0 To MaxBin - 1
      TimeDataSingle(i) = MTC(i).Re
      Sum = Sum + TimeDataSingle(i) ^ 2
      If DataMax1 < Abs(TimeDataSingle(i)) Then DataMax1 = Abs(TimeDataSingle(i))
    Next
    For i = 0 To MaxBin - 1
      TimeDataInt16(i) = TimeDataSingle(i) / DataMax1
    Next
    CrestFactor1 = 20 * Log10(DataMax1 / (Sum / MaxBin) ^ 0.5)

    'Find best phase for minimum crest factor
    If txtMTCF.Text <> "" Then
      ReDim TempPhase(MaxBin)
      MaxBinMag1 = CrestFactor1
      For i = 0 To MaxBin - 1
        TempPhase(i) = SYDataPhas(0, 0, i)
      Next

      Do
        Do While Abs(1 - Val(txtMTCF.Text) / CrestFactor1) * 100 > Val(txtMTCFTol.Text) And AddIMnetPhaseLoops < 20
          Sum = 0 : DataMax1 = -10000
          ReDim MTC(MaxBin - 1)
          For i = 0 To UBound(MTBins)
            SYDataPhas(0, 0, MTBins(i)) = CSng(Rnd() * TwoPi)
            MTC(MTBins(i)).Re = SYDataMag(0, 0, MTBins(i)) * Cos(SYDataPhas(0, 0, MTBins(i)))
            MTC(MTBins(i)).Im = SYDataMag(0, 0, MTBins(i)) * Sin(SYDataPhas(0, 0, MTBins(i)))
          Next
          Exocortex.DSP.Fourier.FFT(MTC, MaxBin, -1)
          For i = 0 To MaxBin - 1
            TimeDataSingle(i) = MTC(i).Re
            Sum = Sum + TimeDataSingle(i) ^ 2
            If DataMax1 < Abs(TimeDataSingle(i)) Then DataMax1 = Abs(TimeDataSingle(i))
          Next
          CrestFactor1 = 20 * Log10(DataMax1 / (Sum / MaxBin) ^ 0.5)
          If CrestFactor1 < MaxBinMag1 Then
            MaxBinMag1 = CrestFactor1
            For i = 0 To MaxBin - 1
              TempPhase(i) = SYDataPhas(0, 0, i)
            Next
          End If
          AddIMnetPhaseLoops = AddIMnetPhaseLoops + 1
        Loop

        For i = 0 To MaxBin - 1
          SYDataPhas(0, 0, i) = TempPhase(i)
          MTC(i).Re = SYDataMag(0, 0, i) * Cos(SYDataPhas(0, 0, i))
          MTC(i).Im = SYDataMag(0, 0, i) * Sin(SYDataPhas(0, 0, i))
        Next
        Exocortex.DSP.Fourier.FFT(MTC, MaxBin, -1)
        Sum = 0 : DataMax1 = -10000
        For i = 0 To MaxBin - 1
          TimeDataSingle(i) = MTC(i).Re
          Sum = Sum + TimeDataSingle(i) ^ 2
          If DataMax1 < Abs(TimeDataSingle(i)) Then DataMax1 = Abs(TimeDataSingle(i))
        Next
        CrestFactor1 = 20 * Log10(DataMax1 / (Sum / MaxBin) ^ 0.5)
        lblMTActCF.Text = CrestFactor1.ToString("0.00")
        If AddIMnetPhaseLoops = 20 Then
          Reply = MsgBox("Could not reach Crest Factor target in 20 tries.  Try again?", MsgBoxStyle.YesNo)
          If Reply = MsgBoxResult.Yes Then AddIMnetPhaseLoops = 0 Else Exit Do
        Else
          Exit Do
        End If
      Loop
    End If
    'Crest factor is now optimized
    Sum = 0 : DataMax1 = -10000
    For i = 0 To MaxBin - 1
      Sum = Sum + TimeDataSingle(i) ^ 2
      If DataMax1 < Abs(TimeDataSingle(i)) Then DataMax1 = Abs(TimeDataSingle(i))
    Next
    For i = 0 To MaxBin - 1
      TimeDataInt16(i) = TimeDataSingle(i) * 32766 / DataMax1
      MTC(i).Re = TimeDataSingle(i)
    Next
    Exocortex.DSP.Fourier.FFT(MTC, MaxBin, -1)
    For i = 0 To UBound(MTBins)
      SYDataPhas(0, 0, MTBins(i)) = MTC(MTBins(i)).GetArgument()
    Next

    CrestFactor1 = 20 * Log10(DataMax1 / (Sum / MaxBin) ^ 0.5)
    lblMTActCF.Text = CrestFactor1.ToString("0.00")

    WriteMonoWaveFile(MaxBin, TimeDataInt16, DataStoreRoot & "\Temp.wav")
    ' The new Temp.wav is loaded for Listen; the buffer of the last signal is released first.
    If Not _buffer Is Nothing Then _buffer.Dispose()
    _buffer = New Microsoft.DirectX.DirectSound.SecondaryBuffer(DataStoreRoot & "\Temp.wav", New Microsoft.DirectX.DirectSound.BufferDescription(), _dev)
    'Plot Signal Spectrum
    DataMaxMag = -10000
    For i = 0 To MaxBin - 1
      SYDataMag(0, 0, i) = 20 * Log10(SYDataMag(0, 0, i) + 1.0E-09)
      If SYDataMag(0, 0, i) > DataMaxMag Then DataMaxMag = SYDataMag(0, 0, i)
    Next
    For i = 0 To MaxBin - 1
      SYDataMag(0, 0, i) -= DataMaxMag
      SYDataMag(0, 1, i) = SYDataMag(0, 0, i)
    Next
    Me.Text = "Calculating Third Octave Response ..."
    For kFC = -17 To 13
      SFData(0, 2, kFC + 17) = 2 ^ (kFC / 3) * 1000.0
      FLower = (2 ^ ((kFC - 1) / 3) * 1000 * SFData(0, 2, kFC + 17)) ^ 0.5
      FHigher = (SFData(0, 2, kFC + 17) * 2 ^ ((kFC + 1) / 3) * 1000) ^ 0.5
      FLStep = CInt(FLower / DeltaF)
      FHStep = CInt(FHigher / DeltaF)
      If FHStep >= MaxBin - 1 Then FHStep = MaxBin - 1
      Sum = 0
      For i = FLStep To FHStep
        Sum = Sum + (10 ^ (SYDataMag(0, 1, i) / 20)) ^ 2
      Next
      SYDataMag(0, 2, kFC + 17) = 20 * Log10(Sum ^ 0.5)
      If FHStep = MaxBin Then Exit For
    Next

    SFData(0, 2, 31) = -9999

    DataMaxMag = -10000
    For i = 0 To 31
      If SYDataMag(0, 2, i) > DataMaxMag Then DataMaxMag = SYDataMag(0, 2, i)
    Next
    FileOpen(17, DataStoreRoot & "\check 3rd Oct.csv", OpenMode.Output)
    For i = 0 To 31
      SYDataMag(0, 2, i) -= DataMaxMag
      PrintLine(17, SFData(0, 2, i).ToString & "," & SYDataMag(0, 2, i).ToString)
    Next
    FileClose(17)
    ChangingGrid = True
    For i = 0 To grdSpect.Rows.Count - 1
      grdSpect.Item(1, i).Value = (SYDataMag(0, 1, MTBins(i)).ToString("0.00"))
      grdSpect.Item(2, i).Value = (SYDataPhas(0, 0, MTBins(i)).ToString("0.00"))
    Next
    ChangingGrid = False
    lblActSpectrum.ForeColor = System.Drawing.Color.Green
    Me.Text = "Contoso Signal Maker"
    SYDataMag(0, 0, i - 1) = -9999
    SFData(0, 0, i - 1) = -9999

    PlotData(0, 0, 2, False)
  End Sub

  Sub GenerateMLS()
    Dim MaxCrestFactor As Single = CSng(Val(txtMTCF.Text))
    ReDim SFData(0, 2, CInt(2 ^ FFTOrder))
    ReDim SYDataMag(0, 2, CInt(2 ^ FFTOrder))
    ReDim SYDataPhas(0, 0, CInt(2 ^ FFTOrder))
    Dim FLow As Single, FHigh As Single, CrestFactor As Single
    Dim FLStep As Int32, FHStep As Int32
    Dim x1 As Exocortex.DSP.Complex()
    Dim PhaseOfMax As Single, MaxData As Single
    Dim FLowFactor As Single, FHighFactor As Single, Amplitude1 As Single
    Dim HPslope As Int16, LPslope As Int16, f1 As Single
    Dim f As Single, f0 As Single, AmpLev As Single
    Dim Ashort() As Int16, TimeSeries() As Single
    Dim Aint(), States()
    Dim i As Int64, k As Int32, SF As Int64
    Dim MLSBit As Int16, j2 As Int64

    MaxData = -10000
    ReDim Ashort(MaxBin)
    ReDim TimeSeries(MaxBin)
    ReDim x1(MaxBin - 1)
    ReDim Aint(FFTOrder)
    ReDim States(FFTOrder)
    Select Case FFTOrder
      Case 11
        States(11) = 1
        States(10) = 1
        States(8) = 1
        States(1) = 1
      Case 12
        States(12) = 1
        States(11) = 1
        States(5) = 1
        States(1) = 1
      Case 13
        States(13) = 1
        States(12) = 1
        States(9) = 1
        States(1) = 1
      Case 14
        States(14) = 1
        States(13) = 1
        States(3) = 1
        States(1) = 1
      Case 15
        States(15) = 1
        States(1) = 1
      Case 16
        States(16) = 1
        States(14) = 1
        States(5) = 1
        States(1) = 1
      Case 17
        States(15) = 1
        States(1) = 1
      Case 18
        States(12) = 1
        States(1) = 1
      Case 19
        States(19) = 1
        States(18) = 1
        States(15) = 1
        States(1) = 1
      Case 20
        States(18) = 1
        States(1) = 1
    End Select

    Dim N As Int16 = FFTOrder
    For i = 1 To FFTOrder
      Aint(i) = 1
    Next
    Aint(0) = 0
    Dim ncomb As Int64 = 2 ^ N - 1
    For j2 = 0 To ncomb
      MLSBit = Aint(N)
      x1(j2).Re = MLSBit
      Ashort(j2) = MLSBit * 64000 - 32000
      For kk = N To 1 Step -1
        Aint(kk) = (MLSBit * States(kk) + Aint(kk - 1)) Mod 2
      Next
    Next


    Exocortex.DSP.Fourier.FFT(x1, MaxBin, 1)
    If Val(txtHP3dBFreq.Text) > 0 And Val(cmbHPSlope.Text) > 0 Then HPslope = Val(cmbHPSlope.Text) / 3 : FLow = CSng(Val(txtHP3dBFreq.Text)) Else HPslope = 1 : FLow = 0.0000001
    If Val(txtLP3dBFreq.Text) > 0 And Val(cmbLPSlope.Text) > 0 Then LPslope = Val(cmbLPSlope.Text) / 3 : FHigh = (1 / Val(txtLP3dBFreq.Text)) Else LPslope = 1 : FHigh = 0
    SF = 2 ^ (N - 1)
    For i = 0 To SF
      f = DeltaF * i
      If RadioButton2.Checked = True Then
        f0 = (1 / f ^ 0.5)
      ElseIf RadioButton3.Checked = True Then
        f0 = 1 / f
      Else
        f0 = 1
      End If
      FLowFactor = 1 / (1 + (FHigh * f) ^ LPslope) ^ 0.5
      FHighFactor = 1 / (1 + (FLow / (f + 0.1)) ^ HPslope) ^ 0.5
      x1(i).Re = x1(i).Re * f0 * FLowFactor * FHighFactor
      x1(i).Im = x1(i).Im * f0 * FLowFactor * FHighFactor
      SYDataMag(0, 0, i) = 20 * Log10(CSng(f0 * FLowFactor * FHighFactor))
    Next
    For i = 1 To SF - 1
      x1(SF + i).Re = x1(SF - i).Re
      x1(SF + i).Im = -x1(SF - i).Im
    Next
    Exocortex.DSP.Fourier.FFT(x1, MaxBin, -1)
    For i = 0 To 2 ^ N - 1
      TimeSeries(i) = x1(i).Re
      If Abs(TimeSeries(i)) > Amplitude1 Then Amplitude1 = Abs(TimeSeries(i))
    Next
    If Val(txtMTCF.Text) > 0 Then
      AmpLev = 1 / (Amplitude1)
      For i = 0 To MaxBin - 1
        TimeSeries(i) *= AmpLev
      Next
      f1 = ClipSignal(TimeSeries)
      lblMTActCF.Text = f1.ToString
      AmpLev = -1000
      For i = 0 To 2 ^ N - 1
        If Abs(TimeSeries(i)) > AmpLev Then AmpLev = Abs(TimeSeries(i))
      Next
      For i = 0 To 2 ^ N - 1
        If Abs(TimeSeries(i)) > AmpLev Then AmpLev = Abs(TimeSeries(i))
      Next
      AmpLev = 32766 / AmpLev
    Else
      AmpLev = 32766 / Amplitude1
    End If
    For i = 0 To MaxBin - 1
      Ashort(i) = CInt(TimeSeries(i) * AmpLev)
    Next
    'x1 is time series time add AmpLev to plot
    Exocortex.DSP.Fourier.FFT(x1, MaxBin, 1)


    'Calculate Spectrum
    For i = 1 To MaxGridBin - 1
      SFData(0, 0, i) = i * DeltaF
      SFData(0, 1, i) = i * DeltaF
      SFData(0, 2, i) = i * DeltaF
      SYDataMag(0, 1, i) = 20 * Log10(x1(i).GetModulus)
    Next
    PhaseOfMax = -10000
    MaxData = -10000
    PhaseOfMax = -10000
    For i = 1 To CInt(MaxBin / 2)
      If SYDataMag(0, 1, i) > MaxData Then MaxData = SYDataMag(0, 1, i)
      If SYDataMag(0, 0, i) > PhaseOfMax Then PhaseOfMax = SYDataMag(0, 0, i)
    Next
    For i = 0 To MaxBin - 1
      SYDataMag(0, 1, i) -= MaxData
      SYDataMag(0, 0, i) -= PhaseOfMax
    Next

    'Calculate third octave response
    Me.Text = "Calculating Third Octave Response ..."
    For k = -17 To 13
      SFData(0, 2, k + 17) = 2 ^ (k / 3) * 1000.0
      FLow = (2 ^ ((k - 1) / 3) * 1000 * SFData(0, 2, k + 17)) ^ 0.5
      FHigh = (SFData(0, 2, k + 17) * 2 ^ ((k + 1) / 3) * 1000) ^ 0.5
      FLStep = CInt(FLow / DeltaF)
      FHStep = CInt(FHigh / DeltaF)
      If FHStep >= MaxBin - 1 Then FHStep = MaxBin - 1
      CrestFactor = 0
      For j2 = FLStep To FHStep
        CrestFactor += (10 ^ (SYDataMag(0, 1, j2) / 20)) ^ 2
      Next
      SYDataMag(0, 2, k + 17) = 20 * Log10(CrestFactor ^ 0.5)
      If FHStep = MaxBin Then Exit For
    Next
    SFData(0, 2, 31) = -9999
    MaxData = -10000
    For j2 = 0 To 31
      If SYDataMag(0, 2, j2) > MaxData Then MaxData = SYDataMag(0, 2, j2)
    Next
    FileOpen(17, DataStoreRoot & "\check 3rd Oct.csv", OpenMode.Output)
    For j2 = 0 To 31
      SYDataMag(0, 2, j2) -= MaxData
      PrintLine(17, SFData(0, 2, j2).ToString & "," & SYDataMag(0, 2, j2).ToString)
    Next
    Me.Text = "Contoso Signal Maker"
    FileClose(17)
    PlotData(0, 0, 2, False)
  End Sub

Public Function HPFilter(ByVal xf As Single, ByVal freq As Single, ByVal order As Int16) As Single
    Return (1 / (1 + (xf / freq) ^ order) ^ 0.5)
End Function

  Public Function LPFilter(ByVal xf As Single, ByVal freq As Single, ByVal order As Int16) As Single
    Return (1 / (1 + (freq / xf) ^ order) ^ 0.5)
  End Function
  Public Function Pink(ByVal freq As Single) As Single
    Return (10000 / (freq ^ 0.5))
  End Function

  Public Function Brown(ByVal freq As Single) As Single
    Return (10000 / freq)
  End Function

#End Region

End Class
