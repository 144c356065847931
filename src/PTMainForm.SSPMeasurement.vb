Option Strict Off
Option Explicit On
Imports System.IO
Imports VB = Microsoft.VisualBasic
Imports Microsoft.DirectX.DirectSound
Imports System.Management
Imports Exocortex.DSP
Imports System.Drawing.Printing

Partial Friend Class PTMainForm
	Inherits System.Windows.Forms.Form

  'This Routine just pulls the Data for voltage and current from the buffer and does the proper FFT
  '5.8.7
  Sub GetSSP(ByVal chn As Short)
    ' Plays the multi-tone signal on one channel, records current and voltage, and leaves their
    ' spectra in IFFTData and VFFTData. On error it only logs, so those arrays may be stale or
    ' partly filled.
    Dim EndofCaptureBufPos As Short
    Text = "Measuring SSPs on Channel " & CStr(chn + 1)
    Debug.Print("GetSSP " & CStr(chn + 1))

    Dim Count As Integer
    Dim E2() As Byte = Nothing
    Dim DropCountBase As Single
    Dim NumberOfUnusedDataSamples As Integer
    Dim BufferBytesFromBuf As Integer
    Dim LastRecSampleSize, i As Integer
    Dim Temp As Short
    Dim TestString As String
    Dim SamplePerFrequencyStep As Single
    Dim j, k, l As Integer
    Dim TestData(GlobalsMod.PT.MTRecLength(GlobalsMod.PT.Block(chn)) * 2) As Short
    Dim IOpenShortDevice As Integer
    Dim BytesToRead As Integer
    Dim BufferBytesSaved As Integer
    Dim id As UShort
    Dim ivar() As Short 'value is used as a dummy for passing arguments that require some value

    SamplePerFrequencyStep = CSng(GlobalsMod.AxisInfo.SampRate) / GlobalsMod.PT.MTRecLength(GlobalsMod.PT.Block(chn)) 'Hz

    Try
      ReDim ivar(500)
      GlobalsMod.SetRelayToRecVandI(chn)
      id = chn
      Play_Rec.PlaySSP_MT(id)   'Get one second of data from the current channel and Measure voltage at the same time
      chn = id  'the Id passing now has the position of the bar on the screen and is now removed
      ' Keeps the normal capture size so it can be restored once this longer capture is read.
      i = Play_Rec.ADev.CapBufdesc(Play_Rec.ADev.CapDeviceForChannel(GlobalsMod.SCChan(chn))).BufferBytes

      If Play_Rec.ADev.CapBuf(Play_Rec.ADev.CapDeviceForChannel(GlobalsMod.SCChan(chn))) IsNot Nothing Then Play_Rec.ADev.CapBuf(Play_Rec.ADev.CapDeviceForChannel(GlobalsMod.SCChan(chn))).Dispose()
      ' Sized from the channel's own block record length plus 8000 bytes, so the offset used for
      ' the copy below stays non-negative.
      Play_Rec.ADev.CapBufdesc(Play_Rec.ADev.CapDeviceForChannel(GlobalsMod.SCChan(chn))).BufferBytes = 4 * GlobalsMod.PT.MTRecLength(GlobalsMod.PT.Block(chn)) + 8000
      Play_Rec.ADev.CapBuf(Play_Rec.ADev.CapDeviceForChannel(GlobalsMod.SCChan(chn))) = New Microsoft.DirectX.DirectSound.CaptureBuffer(Play_Rec.ADev.CapBufdesc(Play_Rec.ADev.CapDeviceForChannel(GlobalsMod.SCChan(chn))), Play_Rec.ADev.CapDevice(Play_Rec.ADev.CapDeviceForChannel(GlobalsMod.SCChan(chn))))
      ' Start(False) does not loop, so Capturing turns False once the buffer is full. DoEvents
      ' keeps the form responsive while waiting.
      Play_Rec.ADev.CapBuf(Play_Rec.ADev.CapDeviceForChannel(GlobalsMod.SCChan(chn))).Start(False)
      Do While Play_Rec.ADev.CapBuf(Play_Rec.ADev.CapDeviceForChannel(GlobalsMod.SCChan(chn))).Capturing
        My.Application.DoEvents()
      Loop
      Play_Rec.StopSSPSignal(chn)

      E2 = Play_Rec.ADev.CapBuf(Play_Rec.ADev.CapDeviceForChannel(GlobalsMod.SCChan(chn))).Read(0, GetType(Byte), LockFlag.None, New Integer() {Play_Rec.ADev.CapBuf(Play_Rec.ADev.CapDeviceForChannel(GlobalsMod.SCChan(chn))).Caps.BufferBytes})
      ' Skips the head of the buffer and keeps only its last 2 * UBound(TestData) bytes, the most
      ' recent part of the recording. With a 40000-byte buffer and MTRecLength 8000 it skips 8000
      ' bytes and copies 32000 bytes, so TestData(16000) stays 0.
      NumberOfUnusedDataSamples = Play_Rec.ADev.CapBuf(Play_Rec.ADev.CapDeviceForChannel(GlobalsMod.SCChan(chn))).Caps.BufferBytes - VB.UBound(TestData, 1) * 2
      System.Buffer.BlockCopy(E2, NumberOfUnusedDataSamples, TestData, 0, (Play_Rec.ADev.CapBuf(Play_Rec.ADev.CapDeviceForChannel(GlobalsMod.SCChan(chn))).Caps.BufferBytes - NumberOfUnusedDataSamples))

      If Play_Rec.ADev.CapBuf(Play_Rec.ADev.CapDeviceForChannel(GlobalsMod.SCChan(chn))) IsNot Nothing Then Play_Rec.ADev.CapBuf(Play_Rec.ADev.CapDeviceForChannel(GlobalsMod.SCChan(chn))).Dispose()
      ' Puts back the saved size and makes a new buffer, so later captures on this device use the
      ' normal length again.
      Play_Rec.ADev.CapBufdesc(Play_Rec.ADev.CapDeviceForChannel(GlobalsMod.SCChan(chn))).BufferBytes = i
      Play_Rec.ADev.CapBuf(Play_Rec.ADev.CapDeviceForChannel(GlobalsMod.SCChan(chn))) = New Microsoft.DirectX.DirectSound.CaptureBuffer(Play_Rec.ADev.CapBufdesc(Play_Rec.ADev.CapDeviceForChannel(GlobalsMod.SCChan(chn))), Play_Rec.ADev.CapDevice(Play_Rec.ADev.CapDeviceForChannel(GlobalsMod.SCChan(chn))))

      ReDim IFFTData(GlobalsMod.PT.MTRecLength(GlobalsMod.PT.Block(chn)) - 1)
      ReDim VFFTData(GlobalsMod.PT.MTRecLength(GlobalsMod.PT.Block(chn)) - 1)

      ' Samples are interleaved in pairs: even indexes are current, odd indexes are voltage.
      For j = 0 To GlobalsMod.PT.MTRecLength(GlobalsMod.PT.Block(chn)) - 1
        IFFTData(j) = TestData(j * 2)
        VFFTData(j) = TestData(j * 2 + 1)
      Next j

      If GlobalsMod.PT.TroubleShooting = True Then WriteWaveFile(GlobalsMod.PT.MTRecLength(GlobalsMod.PT.Block(chn)), 2, TestData, GlobalsMod.DataStoreRoot & "\troubleshooting\ImpFromSSP " & CStr(chn + 1) & "_" & CStr(GlobalsMod.PT.SSPPntNumber(chn)) & "_.wav")

      'Transform From Time to Frequency
      Fourier.FFT(IFFTData, GlobalsMod.PT.MTRecLength(GlobalsMod.PT.Block(chn)), FourierDirection.Forward)
      Fourier.FFT(VFFTData, GlobalsMod.PT.MTRecLength(GlobalsMod.PT.Block(chn)), FourierDirection.Forward)
      ' SetNextSSPMeasTime runs before GetParamsFromMultiTone, so PT values set by that call are
      ' not yet updated when SetNextSSPMeasTime reads them.
      SetNextSSPMeasTime(chn)
      GetParamsFromMultiTone(chn, False, False)  'sets PT.Voltage(chn) and PT.IEffective(chn) used in SetNextSSPMeasTime
    Catch
      Play_Rec.StopSSPSignal(chn)
      Debug.Print("Error GetSSP  Error = " & ErrorToString() & " chn = " & chn.ToString & " Pos = " & EndofCaptureBufPos.ToString)
      LogError("Error GetSSP Error = " & ErrorToString() & " chn = " & chn.ToString & " Pos = " & EndofCaptureBufPos.ToString, True)
      If i > 0 Then
        Try
          If Play_Rec.ADev.CapBuf(Play_Rec.ADev.CapDeviceForChannel(GlobalsMod.SCChan(chn))) IsNot Nothing Then Play_Rec.ADev.CapBuf(Play_Rec.ADev.CapDeviceForChannel(GlobalsMod.SCChan(chn))).Dispose()
          Play_Rec.ADev.CapBufdesc(Play_Rec.ADev.CapDeviceForChannel(GlobalsMod.SCChan(chn))).BufferBytes = i
          Play_Rec.ADev.CapBuf(Play_Rec.ADev.CapDeviceForChannel(GlobalsMod.SCChan(chn))) = New Microsoft.DirectX.DirectSound.CaptureBuffer(Play_Rec.ADev.CapBufdesc(Play_Rec.ADev.CapDeviceForChannel(GlobalsMod.SCChan(chn))), Play_Rec.ADev.CapDevice(Play_Rec.ADev.CapDeviceForChannel(GlobalsMod.SCChan(chn))))
        Catch
          LogError("Error GetSSP restoring capture buffer Error = " & ErrorToString() & " chn = " & chn.ToString, True)
        End Try
      End If
    End Try
    Text = "LifeTest"
  End Sub

  ''' <summary>
  ''' Returns the pilot-tone impedance in ohms, using equalized voltage over equalized current at a
  ''' single FFT bin. It returns 0 when an error is caught before the result is assigned.
  ''' </summary>
  Function GetImpFromPilotTone(ByVal chn As Short) As Single

    Dim EndofCaptureBufPos As Short
    Dim Count As Integer
    Dim TestData(GlobalsMod.PT.RecSamples(GlobalsMod.PT.Block(chn)) * 2) As Short
    Dim E2() As Byte = Nothing
    Dim DropCountBase As Single
    Dim NumberOfUnusedDataSamples As Integer
    Dim BufferBytesFromBuf As Integer
    Dim LastRecSampleSize, i As Integer
    Dim Temp As Short
    Dim SamplesPerFrequencyStep As Single
    Dim FftIndexOfImpFreq As Short
    Dim TestString As String
    Dim SamplePerFrequencyStep As Single
    Dim j As Integer
    Dim IOpenShortDevice As Integer
    Dim BytesToRead As Integer
    Dim BufferBytesSaved As Integer
    Dim IFFTData() As Exocortex.DSP.Complex
    Dim VFFTData() As Exocortex.DSP.Complex
    Dim id As UShort
    Dim ivar() As Short 'value is used as a dummy for passing arguments that require some value

    SamplesPerFrequencyStep = GlobalsMod.AxisInfo.SampRate / GlobalsMod.PT.RecSamples(GlobalsMod.PT.Block(chn)) 'Hz

    'FftIndexOfImpFreq is calculated here because it is used throughout the code
    FftIndexOfImpFreq = GlobalsMod.PT2.PilotToneFreq(GlobalsMod.PT.Block(chn)) / SamplesPerFrequencyStep

    Text = "Measuring Impedance Channel " & CStr(chn + 1)

    Try
      ReDim ivar(500)
      id = chn
      Play_Rec.PlayPilotTone(id)   'Get one second of data from the current channel and Measure voltage at the same time
      chn = id  'the Id passing now has the position of the bar after it is passed
      ' Capture starts only after this pause and the relay switch.
      PauseTimer(0.1)
      'START RECORDING WHAT YOU HEAR INTO THE SOUND BUFFER
      SetRelayToRecVandI(chn)
      If Play_Rec.ADev.CapBuf(Play_Rec.ADev.CapDeviceForChannel(GlobalsMod.SCChan(chn))) IsNot Nothing Then Play_Rec.ADev.CapBuf(Play_Rec.ADev.CapDeviceForChannel(GlobalsMod.SCChan(chn))).Dispose()
      Play_Rec.ADev.CapBuf(Play_Rec.ADev.CapDeviceForChannel(GlobalsMod.SCChan(chn))) = New Microsoft.DirectX.DirectSound.CaptureBuffer(Play_Rec.ADev.CapBufdesc(Play_Rec.ADev.CapDeviceForChannel(GlobalsMod.SCChan(chn))), Play_Rec.ADev.CapDevice(Play_Rec.ADev.CapDeviceForChannel(GlobalsMod.SCChan(chn))))
      Play_Rec.ADev.CapBuf(Play_Rec.ADev.CapDeviceForChannel(GlobalsMod.SCChan(chn))).Start(False)
      If chn = 1 Or chn = 5 Then Debug.Print("Imp Recording next chn " & CStr(chn + 1))
      Do While Play_Rec.ADev.CapBuf(Play_Rec.ADev.CapDeviceForChannel(GlobalsMod.SCChan(chn))).Capturing
        My.Application.DoEvents()
      Loop

      Play_Rec.StopPilotTone(chn)

      E2 = Play_Rec.ADev.CapBuf(Play_Rec.ADev.CapDeviceForChannel(GlobalsMod.SCChan(chn))).Read(0, GetType(Byte), LockFlag.None, New Integer() {Play_Rec.ADev.CapBuf(Play_Rec.ADev.CapDeviceForChannel(GlobalsMod.SCChan(chn))).Caps.BufferBytes})
      ' The capture buffer must hold at least 4 * RecSamples bytes, or the offset goes negative
      ' and the copy fails into the Catch.
      NumberOfUnusedDataSamples = Play_Rec.ADev.CapBuf(Play_Rec.ADev.CapDeviceForChannel(GlobalsMod.SCChan(chn))).Caps.BufferBytes - VB.UBound(TestData, 1) * 2
      System.Buffer.BlockCopy(E2, NumberOfUnusedDataSamples, TestData, 0, (Play_Rec.ADev.CapBuf(Play_Rec.ADev.CapDeviceForChannel(GlobalsMod.SCChan(chn))).Caps.BufferBytes - NumberOfUnusedDataSamples))

      ReDim IFFTData(GlobalsMod.PT.RecSamples(GlobalsMod.PT.Block(chn)) - 1)
      ReDim VFFTData(GlobalsMod.PT.RecSamples(GlobalsMod.PT.Block(chn)) - 1)

      For j = 0 To GlobalsMod.PT.RecSamples(GlobalsMod.PT.Block(chn)) - 1
        IFFTData(j) = TestData(j * 2)
        VFFTData(j) = TestData(j * 2 + 1)
      Next j

      If GlobalsMod.PT.TroubleShooting = True Then WriteWaveFile(GlobalsMod.PT.RecSamples(GlobalsMod.PT.Block(chn)), 2, TestData, GlobalsMod.DataStoreRoot & "\troubleshooting\ImpFromPilotTone" & CStr(chn + 1) & "_" & CStr(GlobalsMod.PT2.PilotTonePtNum(chn)) & "_.wav")
      'Transform From Time to Frequency  

      Fourier.FFT(IFFTData, GlobalsMod.PT.RecSamples(GlobalsMod.PT.Block(chn)), FourierDirection.Forward)
      Fourier.FFT(VFFTData, GlobalsMod.PT.RecSamples(GlobalsMod.PT.Block(chn)), FourierDirection.Forward)

      'This give the Voltage and Current at PilotToneFreq only, this is all that is needed in the code for life test
      PToneCurrent(chn) = IFFTData(FftIndexOfImpFreq).GetModulus
      PToneVoltage(chn) = VFFTData(FftIndexOfImpFreq).GetModulus

      'This next line calculates the impedance at PilotToneFreq
      GetImpFromPilotTone = PToneVoltage(chn) * VEQLookUp(chn, FftIndexOfImpFreq) / (PToneCurrent(chn) * IEQLookUp(chn, FftIndexOfImpFreq))

      If chn = 1 Or chn = 5 Then Debug.Print("ImpTone Chn " & CStr(chn + 1) & " " & GetImpFromPilotTone.ToString & " Ohms")
      If chn = 2 And GlobalsMod.PlayThisSignalFromList(2) = 1 Then chn = 2

    Catch
      Debug.Print("Error GetImpFromPilotTone Error = " & ErrorToString() & " chn = " & chn.ToString & " Pos = " & EndofCaptureBufPos.ToString)
      LogError("Error GetImpFromPilotTone Error = " & ErrorToString() & " chn = " & chn.ToString & " Pos = " & EndofCaptureBufPos.ToString, True)
    End Try

    Text = "LifeTest"
  End Function


  Sub LoadFFTArrayFromMTSSPRecording(ByVal chn As Short, ByRef MTArray() As Short, ByVal IorV As String)

    Dim EndofCaptureBufPos As Short
    Dim LastRecSampleSize As Integer
    Dim Temp As Short
    Dim NumSamples As Single
    Dim TestString As String
    Dim SamplePerFrequencyStep As Single
    Dim Times As Date
    Dim TestData() As Short
    Dim position As Integer
    Dim ivar() As Short 'value is used as a dummy for passing arguments that require some value
    Dim CaptureStep As Single  'Seconds per CBuffer

    ' Sized before any early exit, so the caller always gets MTArray(0 To MTRecLength). It is all
    ' zero when there is no capture buffer or the copy fails, and the last element always stays 0.
    ReDim MTArray(GlobalsMod.PT.MTRecLength(GlobalsMod.PT.Block(chn)))
    Dim E2() As Byte = Nothing
    Dim i, Pos, CurrentCapBufDescSize As Integer
    Dim ReadPosition, WritePosition As Integer
    Dim DropCountBase As Single
    Dim NumberOfUnusedDataSamples As Integer
    Dim BufferBytesFromBuf As Integer
    Try
      If Play_Rec.ADev.MTCapBuf(Play_Rec.ADev.CapDeviceForChannel(GlobalsMod.SCChan(chn))) Is Nothing Then Exit Sub
      Dim RecLengthS As Integer
      RecLengthS = GlobalsMod.PT.MTRecLength(GlobalsMod.PT.Block(chn))

      Dim CaptureCurrentPos As Integer, CapturewriteCurrentPos As Integer
      Dim PlayCurrentPos As Integer, writePlayCurrentPos As Integer
      Play_Rec.ADev.MTCapBuf(Play_Rec.ADev.CapDeviceForChannel(GlobalsMod.SCChan(chn))).GetCurrentPosition(CaptureCurrentPos, CapturewriteCurrentPos)
      Play_Rec.ADev.PlayBuf(Play_Rec.ADev.PlayDeviceForChannel(chn)).GetCurrentPosition(PlayCurrentPos, writePlayCurrentPos)

      i = Play_Rec.ADev.MTCapBuf(Play_Rec.ADev.CapDeviceForChannel(GlobalsMod.SCChan(chn))).Caps.BufferBytes
      BufferBytesFromBuf = Play_Rec.ADev.MTCapBufdesc(Play_Rec.ADev.CapDeviceForChannel(GlobalsMod.SCChan(chn))).BufferBytes
      LastRecSampleSize = i / 2
      ' Unlike GetSSP, this keeps the start of the buffer. The buffer must hold at least 4 *
      ' MTRecLength bytes for the copy below.
      E2 = Play_Rec.ADev.MTCapBuf(Play_Rec.ADev.CapDeviceForChannel(GlobalsMod.SCChan(chn))).Read(0, GetType(Byte), LockFlag.None, New Integer() {i})

      ReDim TestData(RecLengthS * 2)

      System.Buffer.BlockCopy(E2, 0, TestData, 0, 4 * GlobalsMod.PT.MTRecLength(GlobalsMod.PT.Block(chn)))

      ' Any value other than exactly "I" selects voltage.
      Dim channelOffset As Short = If(IorV = "I", 0, 1) '0 = I, 1 = V
      For i = 0 To GlobalsMod.PT.MTRecLength(GlobalsMod.PT.Block(chn)) - 1
        MTArray(i) = TestData(i * 2 + channelOffset)
      Next i
    Catch
      LogError("Error LoadFFTArrayFromMTSSPRecording Error = " & ErrorToString(), True, chn + 1, GlobalsMod.PT.Block(chn))
    End Try

  End Sub

  'This is also being used for the Reference Channel to get the current magnitude for trouble shooting this way ISample and VSample are inter spaced I then V
  '5.8.7
  Function GetCurrentMagFromFFT(ByVal chn As Short, ByVal FFTLength As Integer, ByRef FFTData() As Exocortex.DSP.Complex) As Single
    ' Returns the RMS current, summed from equalized FFT bins between FirstIndex and LastIndex.
    ' FFTData and IEQLookUp must reach LastIndex, or the error is logged and 0 is returned.
    Dim EndofCaptureBufPos As Short
    Dim Times As Date
    Dim TestData() As Short
    Dim Pos As Integer
    Dim SampleRate As Single  'Sample Rate
    Dim NomImp As Single  'Nominal Impedance
    Dim AmpsNow, VoltsNow, OhmsNow As Single
    Dim AmpsXX, VoltsXX As Exocortex.DSP.Complex
    Dim AmpsXY, VoltsXY As Exocortex.DSP.Complex
    Dim SampleNum As Single  'Present Sample number  Pos At Present Volts Maybe sign problems when Pt.Points > LenData / Xinvl
    Dim VoltsPos As Single
    Dim WorkingAverage As Integer 'How many impedances to average together to eliminate the effect of power line noise at 60 Hz
    Dim i, ip, Ip2, Ipi, NumPts As Integer
    Dim ErrNum As Integer
    Dim SampsPerBin As Single
    Dim SingleFreqVal As Single
    Dim MaxArrayCount, ZeroThisPoint As Boolean
    Dim Temp As Short
    Dim SampsPerTest As Integer
    Dim TestModulus, TestModulusSquared As Double 'Impede sample
    Dim Frequency As Double 'Frequency for sample calculation
    Dim NumSamples As Integer
    Dim RefAverages As Integer  'Number of localAverages to use
    Dim TestString As String
    Dim index40k As Short
    Dim JustCurrent() As Single
    Dim SamplesPerFrequencyStep As Single
    Dim SamplesAtPilotTone As Integer
    Dim ImpNow As Single
    Dim Threshold As Single        'Threshold for current below which we are not going to correct the Imp values for phase problems
    Dim FrequencyScale As Single   'convert from FFT bin to Frquency in Hz
    Dim ModulusSquaredAve As Single
    Dim True_Value As Double
    Dim LocalAverages As Integer

    Dim FirstIndex As Integer
    Dim LastIndex As Object
    Dim ModulusOfAmp As Double
    Dim IRef As Single

    Try

      SamplesPerFrequencyStep = GlobalsMod.AxisInfo.SampRate / GlobalsMod.PT.RecSamples(GlobalsMod.PT.Block(chn)) 'Hz

      'FftIndexOfImpFreq is calculated here because it is used throughout the code
      Dim FftIndexOfImpFreq As Short = GlobalsMod.PT2.PilotToneFreq(GlobalsMod.PT.Block(chn)) / SamplesPerFrequencyStep

      ' For example, with RecSamples 16384 this equals 2 * PTChannelIScale.
      Dim IStability As Single = (1 / (GlobalsMod.PT.RecSamples(GlobalsMod.PT.Block(chn)) / 32768)) * GlobalsMod.PTChannelIScale(chn)
      ModulusSquaredAve = 0
      True_Value = 0
      LocalAverages = 0
      ModulusOfAmp = 0
      ModulusSquaredAve = 0
      If SignalIsToneBurst(GlobalsMod.PT.Block(chn)) = True Then
        'Record length is limited to tone burst only so the FFT size is as small as possible
        'the Sample rate is 40Kz so 1KHz is about 26 samples and 500 Hz is 52 samples

        LastIndex = GlobalsMod.PT.TBBurstSamples(GlobalsMod.PT.Block(chn)) / 2
        ' The divisions run left to right, so this is SampRate / (2 * TBBurstSamples). For
        ' example, 40000 / 400 / 2 gives 50 Hz per bin.
        SamplesPerFrequencyStep = AxisInfo.SampRate / GlobalsMod.PT.TBBurstSamples(GlobalsMod.PT.Block(chn)) / 2
        FirstIndex = 18 / SamplesPerFrequencyStep

        ' The window is the burst-frequency bin plus or minus 5 bins. For example, 1000 Hz at 50
        ' Hz per bin gives bins 15 to 25.
        FirstIndex = CSng(GlobalsMod.PT.TBFreq(GlobalsMod.PT.Block(chn)) / SamplesPerFrequencyStep - 5)
        If FirstIndex < 0 Then FirstIndex = 0
        LastIndex = GlobalsMod.PT.TBFreq(GlobalsMod.PT.Block(chn)) / SamplesPerFrequencyStep + 5

      Else
        ' Uses the bin width from the start of the function, which the next line recomputes with
        ' the same formula. At 1 Hz per bin this gives bin 22000.
        LastIndex = 22000 / SamplesPerFrequencyStep
        SamplesPerFrequencyStep = AxisInfo.SampRate / GlobalsMod.PT.RecSamples(GlobalsMod.PT.Block(chn)) 'Hz
        FirstIndex = 10 / SamplesPerFrequencyStep

      End If
      Threshold = IStability / System.Math.Sqrt(CDbl(LastIndex) - CDbl(FirstIndex))

      ReDim JustCurrent(LastIndex)

      LocalAverages = 0 ' This is the number of values added to ModulusSquared average     
      ModulusSquaredAve = 0   'This zeros out the Average, otherwize it is free running, this must be zeroed here, right now just before a frequency sweep 4-30-2014

      index40k = 0
      If GlobalsMod.TestIO = True Then
        ' Diagnostic path: sums raw power scaled by 1/500000, without equalization.
        For i = FirstIndex To LastIndex
          ModulusSquaredAve = ModulusSquaredAve + FFTData(i).GetModulusSquared / 500000
        Next i

      Else
        For i = FirstIndex To LastIndex
          ' And binds tighter than Or. A zero entry is replaced only while TrigInProgress, but an
          ' entry of 1e-8 is always replaced. The change is written into the shared IEQLookUp
          ' table, so it persists after this call.
          If TrigInProgress = True And IEQLookUp(chn, i) = False Or IEQLookUp(chn, i) = 0.00000001 Then
            IEQLookUp(chn, i) = 0.0000000001
          End If
          ModulusSquaredAve = ModulusSquaredAve + FFTData(i).GetModulusSquared * IEQLookUp(chn, i) ^ 2
        Next i
      End If

      ' Only the lower window edge is checked against the pilot bin.
      If CalcPilotToneImpNow(chn) = True And FftIndexOfImpFreq >= FirstIndex Then
        ModulusOfAmp = FFTData(FftIndexOfImpFreq).GetModulus


      End If

      'This gives the I RMS (of a sine wave) from the complex FFTData 
      ImpNow = Math.Sqrt(ModulusSquaredAve) * (65536 / GlobalsMod.PT.RecSamples(GlobalsMod.PT.Block(chn)))

      If CalcPilotToneImpNow(chn) = True And FftIndexOfImpFreq >= FirstIndex Then
        IRef = ModulusOfAmp * IEQLookUp(chn, FftIndexOfImpFreq) * 65536 / (((PTChannelIScale(chn)) * (GlobalsMod.PT.RecSamples(GlobalsMod.PT.Block(chn))))) * Math.Sqrt(2)
      End If

      GetCurrentMagFromFFT = ImpNow


      If GlobalsMod.PT.TroubleShooting = True And CalcPilotToneImpNow(chn) = True Then
        'NOTE THAT THIS IS BEING OVERWRITTEN
        Text = "Saving Current Data to .csv file" & GlobalsMod.KTString
        FileOpen(25, GlobalsMod.DataStoreRoot & "\troubleshooting\IData vs Freq.csv", OpenMode.Output)
        Try
        WriteLine(25, "Bin", "Freq", "IFreqResp (lin)", "IEQ")
        For i = 0 To GlobalsMod.PT.RecSamples(GlobalsMod.PT.Block(chn)) / 2 - 1
          WriteLine(25, i.ToString, (i * SamplesPerFrequencyStep).ToString, FFTData(i).GetModulus.ToString("0.0"), (IEQLookUp(chn, i)).ToString)
        Next i
        Finally
          FileClose(25)
        End Try
        Text = "LifeTest" & GlobalsMod.KTString
      End If
      'Above we  VB 6  used "IF TRIG IN PROGESS" In VB .Net Now using IF PTDbug is true and this value is for diagnostics for (dead voice coil simulation)
      If GlobalsMod.PTDBug = True Or GlobalsMod.PTDBug2 = True Then   'PTDBug True sets the line current to 4.3 this clause runs the Dead Voice test
        If chn = 6 And GlobalsMod.PT.TimerPointNum(7) > 100 Then    'Safeguard.
          'set I to a high value to check the Pilot Tone Scheme
          GetCurrentMagFromFFT = 4.3
        Else
          ' Simulated current is Voltage / NomImp plus up to 0.04 of noise. For example, 20 V over
          ' 8 ohms gives 2.50 to 2.54.
          GetCurrentMagFromFFT = GlobalsMod.PT.Voltage(chn) / GlobalsMod.PT.NomImp(GlobalsMod.PT.Block(chn)) + Rnd() * 0.04
        End If
      End If
      If CalcPilotToneImpNow(chn) = True Then
        If GlobalsMod.PilotToneAvgCounterChannel(chn) = GlobalsMod.PT.RefImpAvgs(chn) Then
          PToneCurrent(chn) = 0 ' this zeros out the Average, otherwize it is free running, this must be zeroed here, right now just before the first value this channel
        End If
        ' Unlike the check above, this runs even when the pilot bin is below FirstIndex.
        PToneCurrent(chn) = FFTData(FftIndexOfImpFreq).GetModulus
      End If
    Catch
      LogError("Error GetCurrentMagFromFFT  Error = " & ErrorToString(), True, chn + 1, GlobalsMod.PT.Block(chn))
    End Try

    FileClose(11)


  End Function

End Class
