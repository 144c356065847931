' Turns one multitone measurement into fitted impedance-model parameters for one channel, or for
' two adjacent channels in turn. Voltage and current spectrum magnitudes at the bins the stimulus
' actually drove are corrected with per-channel lookup tables and divided to give impedance
' magnitudes, which are then scanned for a peak and a following minimum. Depending on
' PT.FullSSPModel and the curve's shape, the points are either averaged, or put through successive
' brute-force grid searches: a fit above the minimum, a resonance search, and a joint search
' around both results. Results go to per-channel PT fields and a new PT.SSPs row, after which a
' model curve is sampled for plotting and Q values are derived from it. Failed fits retry with
' wide ranges and then restart from Loop1, using the shared FitRetried and FitRestarted flags.
Option Strict Off
Option Explicit On
Imports System.Math
Imports Microsoft.Win32
Imports System.Runtime.InteropServices
Imports System.Management

Partial Friend Class PTMainForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' chn is a zero-based channel index, shown to the user as chn + 1. With BothChannels the sub
    ''' processes chn and then chn + 1 by jumping back to Loop10, so callers pass the lower channel
    ''' of the pair. Results land in PT fields, PT.SSPs and the SSPImpMeas/SSPImpModel plot arrays,
    ''' not in a return value.
    ''' </summary>
    Sub GetParamsFromMultiTone(ByVal chn As Short, ByVal StartUpOnly As Boolean, ByVal BothChannels As Boolean)
        Dim PTMultiToneFrequency, IEQSpaceDelta, Temp, STestTime, t0, tmpTime, t1, STime As Single
        Dim MultToneCnvtGain, tmpI, MaxIImped, MinIImped, SSPOptional As Single
        Dim RePeak, MinET, MinEty, BinFreq, t, Led As Single
        Dim MinF0ToStart, MaxF0ToStart, MaxFreq, FreqSum As Single
        Dim NumPoints, StartI, i, Pt1Index, Pt2Index As Integer
        Dim ipcc, istart, MaxFreqIndex, counter, JustABin, MeasIndex, ModelIndex, ComboIndex As Short
        Dim DynEx(), FoundPeaks(), CheckZImp(), CheckzFitImp() As Single
        Dim AbsValVoltsTransferFunc(), ZEInt(), IFFTDataArray(), VFFTDataArray() As Single
        Dim Ein, JustCheckingZFit As Boolean
        Dim ZAtPt1, ZAtPt2, LastZTemp, MinMidError As Object
        Dim CurrW, W1Freq, Omega, OmegaLow, OmegaHigh, OmegaStep, OmegaBest As Single
        Dim ZModel, ZBlockModel, ZCheck, ZTemp, MinZError As Single
        Dim KeLow, KeHigh, KeStep, LeLow, LeHigh, LeStep, LebLow, LebHigh, LebStep, RcuLow, RcuHigh, RcuStep As Single
        Dim KeTrial, LeTrial, LebTrial, RcuTrial, ReTrial, ResTrial, RsTrial, CmsTrial, LcesTrial As Single
        Dim KeBest, LeBest, LebBest, RcuBest, ReBest, ResBest, RsBest, CMesBest, LCesBest, FsBest As Single
        Dim ReStart, ReEnd, ReStep, CmsLow, CmsHigh, CmsStep As Single
        Dim ZCircient, ZFitZCircfadj, ZCircfadj, LostCombo, LostCombo2, ReeY, KeeStep, ReeStep, RcuZoomStep As Single
        Dim FsFitFreq, EndFrequency, Rs1, KmsCalc, CmsCalc As Single
        Dim FLow, FHigh, ZMaxFit, ZMinFit As Double
        Dim ZFeCl, ZIne, ZFitCfOk, ZFitCw, ZFitCf, ZFeClScaled As GlobalsMod.Complex

        If chn >= GlobalsMod.maxchannels Then
            chn = chn
        End If

        ' Bin spacing in Hz of the multitone spectrum: sample rate divided by record length. With
        ' AxisInfo.SampRate 44100 and MTRecLength 16384 it is about 2.69 Hz, and every bin
        ' frequency below is bin index times this value.
        PTMultiToneFrequency = AxisInfo.SampRate / PT.MTRecLength(PT.Block(chn))
        ReDim AbsValVoltsTransferFunc(NumPoints)
        ReDim ZEInt(NumPoints)
        istart = 1

        ' DoingSecondChannel selects the ...2 spectra when the data is copied and stops the
        ' BothChannels step at the end from running a third pass. It is cleared once on entry, and
        ' only that step sets it.
        DoingSecondChannel = False

        ' Ratio that turns a multitone bin index into an index of the VEQLookUp/IEQLookUp tables,
        ' whose spacing is 44100 / PT.RecSamples Hz. Example: 1.346 Hz bins against a 2.69 Hz
        ' table spacing give 0.5, so multitone bin 100 reads table entry 50.
        IEQSpaceDelta = PTMultiToneFrequency / (44100 / PT.RecSamples(PT.Block(chn)))

' Loop1 is the restart target after a second failed joint fit. It redoes the whole measurement for
' the channel, including clearing its plot rows.
Loop1:
        Try
            Temp = DateAndTime.Timer
            ' The form caption shows which one-based channel or channel pair is being processed.
            If BothChannels Then
                Text = HeaderLabel & " Processing SSP Measurement channels " & (chn + 1).ToString & " and " & (chn + 2).ToString & KTString
            Else
                Text = HeaderLabel & " Processing SSP Measurement chn " & (chn + 1).ToString & KTString
            End If

            ' In debug mode no spectra are read: control goes straight to Jump2, which fills the
            ' new SSPs row with fixed values.
            If PTDBug Then GoTo Jump2
            ' When both plot arrays exist, only row 0 (the frequency row) of this channel is
            ' zeroed. Otherwise both are allocated for every channel with third-dimension indices
            ' 0 to 100.
            If SSPImpMeas IsNot Nothing And SSPImpModel IsNot Nothing Then
                For MeasIndex = 0 To UBound(SSPImpMeas, 3)
                    SSPImpMeas(chn, 0, MeasIndex) = 0
                Next MeasIndex
                For ModelIndex = 0 To UBound(SSPImpModel, 3)
                    SSPImpModel(chn, 0, ModelIndex) = 0
                Next ModelIndex
            Else
                ReDim SSPImpModel(maxchannels - 1, 1, 100)
                ReDim SSPImpMeas(maxchannels - 1, 1, 100)
            End If

            If chn = 2 Or chn = 2 Then
                chn = chn
            End If

            If Not PTDBug Then
                ' With no USB device or a failed sound card, the sub returns before any result or
                ' SSPs row is written.
                If NoUSB Or SoundCardFailure Then Return
            End If

            istart = 2
            STestTime = DateAndTime.Timer
' Loop10 is re-entered for the second channel of a BothChannels pair, so the array clearing and
' device checks above run only once per call.
Loop10:
            If PTDBug Then

            Else
                Text = HeaderLabel & " Processing SSP Measurement chn " & (chn + 1).ToString & KTString

                StartI = CInt(0 / PTMultiToneFrequency)
                ' Analysed bins run from 0 up to 21000 Hz. With 2.69 Hz bins NumPoints is 7802,
                ' which fits the arrays of indices 0 to 16000 allocated next. A bin spacing below
                ' about 1.31 Hz would push NumPoints past 16000, and the copy loops would then
                ' index outside those arrays.
                NumPoints = CInt(21000 / PTMultiToneFrequency)
                ReDim IFFTDataArray(16000)
                ReDim VFFTDataArray(16000)

                If PT.TroubleShooting Then
                    ' The troubleshooting dump of raw spectra uses file number 66. It is closed
                    ' after the copy, so the peaks dump below can reuse number 66.
                    FileOpen(66, DataStoreRoot & "\TroubleShooting\IMeas-" & PT.SSPPntNumber(chn) & " " & chn.ToString & ".csv", OpenMode.Output)
                    WriteLine(66, "Freq", "MT", "IMag", "VMag")
                End If

                MultToneCnvtGain = CSng(10 ^ (PT.VoltageCorrectionInDB(chn) / 20))

                ' Only magnitudes of the complex spectra are kept. The second channel of a pair
                ' reads IFFTData2/VFFTData2, and the first reads IFFTData/VFFTData.
                If DoingSecondChannel Then
                    For i = StartI To NumPoints
                        If PT.TroubleShooting Then
                            WriteLine(66, i * PTMultiToneFrequency.ToString, MTFreqResp(PT.Block(chn), i).ToString, IFFTData2(i).GetModulus, VFFTData2(i).GetModulus)
                        End If
                        IFFTDataArray(i) = CSng(IFFTData2(i).GetModulus)
                        VFFTDataArray(i) = CSng(VFFTData2(i).GetModulus)
                    Next i
                Else
                    For i = StartI To NumPoints
                        If PT.TroubleShooting Then
                            WriteLine(66, i * PTMultiToneFrequency.ToString, MTFreqResp(PT.Block(chn), i).ToString, IFFTData(i).GetModulus, VFFTData(i).GetModulus)
                        End If
                        IFFTDataArray(i) = CSng(IFFTData(i).GetModulus)
                        VFFTDataArray(i) = CSng(VFFTData(i).GetModulus)
                    Next i
                End If

                If PT.TroubleShooting Then
                    FileClose(66)
                End If

                '------------FIND THE PEAK FREQUENCIES

                MaxIImped = 0
                RePeak = 0
                MinIImped = 100000000
                ' MinET starts at 1000000, which later code treats as "no minimum found after the
                ' peak". RePeak starts at 0, so the first in-window bin always becomes the running
                ' peak.
                MinET = 1000000
                ipcc = 0
                For i = StartI To CInt(18000 / PTMultiToneFrequency)
                    tmpI = VFFTDataArray(i)
                    If MaxIImped < tmpI Then MaxIImped = tmpI
                    If MinIImped > tmpI Then MinIImped = tmpI
                Next i

                ' Stimulus threshold: a bin counts as a driven tone when its MTFreqResp exceeds
                ' PT.SSPVoltage / 1000. For example, an SSPVoltage of 500 gives a threshold of
                ' 0.5.
                SSPOptional = PT.SSPVoltage(PT.Block(chn)) / 1000

                ' DynEx collects the driven bin indices in ascending order from index 1, leaving
                ' index 0 unused. ipcc ends as their count, and every later per-point loop runs
                ' from 1 to ipcc.
                For i = StartI To NumPoints
                    If MTFreqResp(PT.Block(chn), i) > SSPOptional Then
                        ipcc = ipcc + 1
                        ReDim Preserve DynEx(ipcc)
                        DynEx(ipcc) = i
                    End If
                Next i
0:
                ' FoundPeaks(k) will hold the impedance magnitude at bin DynEx(k). Ein latches
                ' true once the scan has passed the impedance peak.
                ReDim FoundPeaks(ipcc)
                Ein = False
                t = CSng(PT.MTRecLength(PT.Block(chn)) / 16384 * 55.98)
                If PT.TroubleShooting Then
                    FileOpen(66, DataStoreRoot & "\TroubleShooting\ZPeaks" & chn.ToString & ".csv", OpenMode.Output)
                    WriteLine(66, "Bin", "Freq", "ZPeaks", "ZEQLookUp", "IData", "VData")
                End If
                Led = CSng(ZEQLookUp(chn, 0))
                ' The third dimension of SSPImpMeas stays at 0 to 100. With more than 100 driven
                ' bins, the writes into it in the loop below go out of range and the Catch at the
                ' end logs the exception.
                ReDim Preserve SSPImpMeas(maxchannels - 1, 1, 100)
                MaxFreq = 5000
                MaxF0ToStart = 5000
                ' The peak search window defaults to 10 to 5000 Hz. When the block's PT2.NomF0 is
                ' above 20, it becomes 0.6 to 1.5 times NomF0; for example, NomF0 = 50 gives 30 to
                ' 75 Hz.
                MinF0ToStart = 10
                If PT2.NomF0(PT.Block(chn)) > 20 Then
                    MinF0ToStart = CSng(PT2.NomF0(PT.Block(chn)) * 0.6)
                    MaxF0ToStart = CSng(PT2.NomF0(PT.Block(chn)) * 1.5)
                End If

                For JustABin = 1 To ipcc
                    ' Impedance magnitude is the corrected voltage divided by the corrected
                    ' current. Each spectrum magnitude is multiplied by its lookup entry at the
                    ' bin's table index. Because the values are Single, a zero current term yields
                    ' Infinity or NaN here rather than an exception.
                    FoundPeaks(JustABin) = VFFTDataArray(CInt(DynEx(JustABin))) * VEQLookUp(chn, CInt(IEQSpaceDelta * DynEx(JustABin))) / (IFFTDataArray(CInt(DynEx(JustABin))) * IEQLookUp(chn, CInt(IEQSpaceDelta * DynEx(JustABin))))
                    BinFreq = DynEx(JustABin) * PTMultiToneFrequency
                    ' Row 0 of SSPImpMeas gets the bin frequency and row 1 the impedance, so index
                    ' k of both rows describes measured point k.
                    SSPImpMeas(chn, 0, JustABin) = BinFreq
                    SSPImpMeas(chn, 1, JustABin) = FoundPeaks(JustABin)
                    ' While Ein is false, RePeak and MaxFreqIndex follow the largest value inside
                    ' the window. Ein turns true, and stays true, at the first point below 0.8 of
                    ' the running peak or above the window. From then on MinET and MinEty follow
                    ' the smallest value below MaxFreq (5000 Hz). Example: window values 7, 20,
                    ' 30, 22 give a peak of 30 at index 3. Then 22 < 24 sets Ein, and 22 becomes
                    ' the first minimum candidate.
                    If RePeak < FoundPeaks(JustABin) And Not Ein And BinFreq > MinF0ToStart And BinFreq < MaxF0ToStart Then
                        RePeak = FoundPeaks(JustABin)
                        MaxFreqIndex = JustABin
                    ElseIf FoundPeaks(JustABin) < 0.8 * RePeak Or BinFreq > MaxF0ToStart Then
                        Ein = True
                    End If
                    If Ein And MinET > FoundPeaks(JustABin) And (DynEx(JustABin) * PTMultiToneFrequency) < MaxFreq Then
                        MinEty = JustABin
                        MinET = FoundPeaks(JustABin)
                    End If
                    If PT.TroubleShooting Then
                        WriteLine(66, DynEx(JustABin).ToString, DynEx(JustABin) * PTMultiToneFrequency.ToString, FoundPeaks(JustABin).ToString, ZEQLookUp(chn, CInt(DynEx(JustABin) * IEQSpaceDelta)), IFFTDataArray(CInt(DynEx(JustABin))), VFFTDataArray(CInt(DynEx(JustABin))))
                    End If
                Next JustABin

                If PT.TroubleShooting Then
                    FileClose(66)
                End If

                istart = 3
                ' A single driven bin skips all fitting. The store step further down then writes
                ' that one value as Re, ZMin and ZMax, with the other parameters zero.
                If ipcc = 1 Then

                Else
                    ' If nothing qualified after the peak, MinET is still 1000000. The minimum
                    ' then falls back to the smallest value over all bins.
                    If MinET = 1000000 Then
                        For JustABin = 1 To ipcc
                            If MinET > FoundPeaks(JustABin) Then
                                MinEty = JustABin
                                MinET = FoundPeaks(JustABin)
                            End If
                        Next JustABin
                    End If

                    istart = 4
                    ' ZL is the impedance at the lowest driven bin. With no driven bins at all,
                    ' FoundPeaks has only index 0, so this read throws and the Catch logs it.
                    PT.ZL(chn) = FoundPeaks(1)
                    counter = 0
                    ' The curve is reduced to a flat average if any of these holds: the peak is
                    ' above 10000, the minimum is 0, peak/minimum is below 1.03, the peak is among
                    ' the first two points, the minimum does not come after the peak, fewer than
                    ' two points follow the peak, or FullSSPModel is 2.
                    If RePeak > 10000 Or MinET = 0 Or (RePeak / MinET) < 1.03 _
                        Or MaxFreqIndex < 3 Or MinEty <= MaxFreqIndex _
                            Or (ipcc - MaxFreqIndex) < 2 _
                            Or PT.FullSSPModel(PT.Block(chn)) = 2 Then

                        FreqSum = 0

                        For JustABin = 1 To ipcc
                            counter = counter + 1
                            FreqSum = FreqSum + FoundPeaks(JustABin)
                        Next JustABin

                        ' In the flat case, Re, ZMin and ZMax all become the mean impedance
                        ' (values 6.0, 6.2, 6.1 give 6.1). fs and the other fitted terms are 0,
                        ' and CMes/LCes are 1000. Because RePeak then equals MinET, the model plot
                        ' is later drawn flat at that value.
                        ReBest = FreqSum / counter

                        MinET = ReBest
                        RePeak = ReBest
                        FsBest = 0
                        LeBest = 0
                        LebBest = 0
                        RcuBest = 0
                        RsBest = 0
                        ResBest = 0
                        KeBest = 0
                        CMesBest = 1000
                        LCesBest = 1000
                    Else
                        ' Only FullSSPModel 1 runs the fit above the minimum. Any other value goes
                        ' straight to the resonance search at Jump999.
                        If PT.FullSSPModel(PT.Block(chn)) <> 1 Then GoTo Jump999
2:
                        t0 = DateAndTime.Timer
                        ReDim CheckZImp(ipcc)
                        ReDim CheckzFitImp(ipcc)
                        ' Starting guesses used if the resonance search runs without the fit above
                        ' the minimum: Re at 0.8 of the minimum, and the motional resistance at
                        ' 1.1 times the peak minus that.
                        ReTrial = CSng(MinET * 0.8)
                        ResTrial = CSng(RePeak * 1.1 - ReTrial)
                        Omega = FoundPeaks(MaxFreqIndex) * PTMultiToneFrequency
                        ' Two reference points above the minimum, at two thirds and one third of
                        ' ipcc + MinEty. Example: ipcc = 60 and MinEty = 20 give Pt1Index 53 and
                        ' Pt2Index 27.
                        Pt1Index = CInt((ipcc + MinEty) * 2 / 3)
                        Pt2Index = CInt((ipcc + MinEty) / 3)
                        ' Walks down from ipcc - 3 in steps of 2 and stops at the first point at
                        ' or below a reference index, moving that index onto it. In the example,
                        ' 57, 55, 53 leaves Pt1Index at 53.
                        For JustABin = ipcc - 3 To CShort(MinEty + 6) Step -2
                            If JustABin <= Pt1Index Then
                                Pt1Index = JustABin
                                Exit For
                            End If
                            If JustABin <= Pt2Index Then
                                Pt2Index = JustABin
                                Exit For
                            End If
                        Next JustABin
                        If Pt1Index > ipcc Then Pt1Index = ipcc - 1
                        If Pt2Index > ipcc Then Pt1Index = ipcc - 4
                        ' The measured impedances at the reference points serve as targets that
                        ' prune trial combinations during the grid searches below.
                        ZAtPt1 = FoundPeaks(Pt1Index)
                        ZAtPt2 = FoundPeaks(Pt2Index)
                        ' 10000000000 marks "no combination scored yet". Several later checks
                        ' compare against this exact value, so every reset must use the same
                        ' constant.
                        MinZError = 10000000000.0#
                        ' After an earlier stored result, the search is seeded from the previous
                        ' SSPs row. Columns 12, 10 and 11 hold Ke, Le and Leb times 1000, so
                        ' dividing by 1000 undoes that scaling. Each range then runs from 0.5 to
                        ' 0.9 of the previous value, and Rcu (column 13) from 0.8 to 0.96 of it. A
                        ' previous Re of 0 in column 2 sends the search to the wide ranges
                        ' instead.
                        If PT.SSPPntNumber(chn) > 0 Then
                            If PT.SSPs(chn, 2, PT.SSPPntNumber(chn) - 1) = 0 Then GoTo JumpLow
                            KeLow = CSng(PT.SSPs(chn, 12, PT.SSPPntNumber(chn) - 1) * 0.5 / 1000)
                            KeHigh = CSng(KeLow * 1.8)
                            KeStep = 1.05
                            LeLow = CSng(PT.SSPs(chn, 10, PT.SSPPntNumber(chn) - 1) * 0.5 / 1000)
                            LeHigh = CSng(LeLow * 1.8)
                            LeStep = 1.05
                            LebLow = CSng(PT.SSPs(chn, 11, PT.SSPPntNumber(chn) - 1) * 0.5 / 1000)
                            LebHigh = CSng(LebLow * 1.8)
                            LebStep = 1.05
                            RcuLow = CSng(PT.SSPs(chn, 13, PT.SSPPntNumber(chn) - 1) * 0.8)
                            RcuHigh = CSng(RcuLow * 1.2)
                            RcuStep = 1.05
                            ' Rcu is capped by pinning both of its bounds at 15000.
                            If RcuHigh > 15000 Then
                                RcuHigh = 15000
                                RcuLow = 15000
                                RcuStep = 2
                            End If
                            istart = 5
                            GoTo SkipSSP1
                        End If
JumpLow:
                        KeLow = 0.001
                        KeHigh = 1
                        KeStep = 1.2
                        LeLow = 0.0001
                        LeHigh = 0.1
                        LeStep = 1.2
                        LebLow = 0.00001
                        LebHigh = 0.002
                        LebStep = 1.2
                        RcuLow = 2
                        RcuHigh = 1700
                        RcuStep = 1.2
                        istart = 6
SkipSSP1:
                        If PT.FullSSPModel(PT.Block(chn)) <> 1 Then GoTo Jump999

                        ' The fit above the minimum needs at least six points there. Otherwise the
                        ' sub logs, asks the SSP graph form to plot if it has a handle, and leaves
                        ' without writing an SSPs row.
                        If ipcc - MinEty < 6 Then
                            LogError("Not enough frequencies above ZMin on channel " & _
                                (chn + 1).ToString & _
                            " to fit blocked impedance model.  Skipping measurement." & _
                                "  Consider extending upper frequency limit in SSP Block setup.", False, chn + 1, CShort(PT.Block(chn).ToString))
                            If frmSSPGraph.IsHandleCreated Then frmSSPGraph.PlotData(CShort(2), CShort(0), chn, True)
                            Exit Sub
                        End If

                        tmpTime = DateAndTime.Timer

                        RcuTrial = RcuLow
                        ' The nest runs Rcu, then Ke, then Leb, then Le. DoEvents once per Rcu
                        ' value lets the window process messages during the long search.
                        Do While RcuTrial < RcuHigh
                            KeTrial = KeLow
                            Do While KeTrial < KeHigh
                                LebTrial = LebLow
                                Do While LebTrial < LebHigh
                                    LeTrial = LeLow
                                    Do While LeTrial < LeHigh
                                        ZTemp = 0
                                        ZCheck = CSng(ZAtPt1)
                                        ' Every second point from ipcc - 1 down to MinEty + 3 is
                                        ' scored, with ReTrial fixed. The model is ReTrial plus
                                        ' ZFitCw (omega times Leb), plus CPar of Rcu with CPar of
                                        ' ZFitCf and ZFitCfOk. ZFitCf has real and imaginary parts
                                        ' both 0.707 * Ke * sqrt(omega); ZFitCfOk is omega times
                                        ' Le.
                                        For JustABin = ipcc - 1 To CShort(MinEty + 3) Step -2
                                            CurrW = CSng(PTMultiToneFrequency * DynEx(JustABin) * 6.283185308)
                                            ZFitCw.I = CurrW * LebTrial
                                            ZFitCf.I = CSng(CurrW ^ 0.5 * KeTrial * 0.707)
                                            ZFitCf.R = CSng(CurrW ^ 0.5 * KeTrial * 0.707)
                                            ZFitCfOk.I = CurrW * LeTrial
                                            ZBlockModel = CMag(CAdd(ReTrial, CAdd(ZFitCw, CPar(RcuTrial, CPar(ZFitCf, ZFitCfOk)))))
                                            ' At Pt1Index, a model below 0.8 of the measurement
                                            ' abandons this Le. Because ZCheck now holds the low
                                            ' model, the next Le is scaled by LeStep * ZAtPt1 /
                                            ' ZCheck; with step 1.2 and a model at half the
                                            ' measurement, Le grows 2.4 times. A model above 1.2
                                            ' of the measurement abandons all larger Le values and
                                            ' moves on to the next Leb.
                                            If JustABin = Pt1Index Then
                                                If ZBlockModel < ZAtPt1 * 0.8 Then
                                                    ZCheck = ZBlockModel
                                                    GoTo NextLeBlock
                                                End If
                                                If ZBlockModel > ZAtPt1 * 1.2 Then
                                                    ZCheck = ZBlockModel
                                                    GoTo NextLebBlock
                                                End If
                                            End If
                                            ZTemp = ZTemp + (FoundPeaks(JustABin) - ZBlockModel) ^ 2
                                            ' Scoring stops once the running squared error exceeds
                                            ' the best so far. ZCheck still equals ZAtPt1 then, so
                                            ' Le advances by the plain step.
                                            If ZTemp > MinZError Then GoTo NextLeBlock
                                        Next JustABin
                                        ' Only a complete score that beats the best replaces the
                                        ' four best blocked terms.
                                        If ZTemp < MinZError Then
                                            LeBest = LeTrial
                                            LebBest = LebTrial
                                            KeBest = KeTrial
                                            RcuBest = RcuTrial
                                            MinZError = ZTemp
                                        End If
NextLeBlock:
                                        LeTrial = LeTrial * LeStep * ZAtPt1 / ZCheck
                                    Loop
NextLebBlock:
                                    LebTrial = LebTrial * LebStep
                                    ' A Leb at or below 0.000001 is replaced by 0 and ends the Leb
                                    ' loop for the current Ke.
                                    If LebTrial <= 0.000001 Then
                                        LebTrial = 0
                                        LebLow = 0
                                        GoTo NextKeBlock
                                    End If
                                Loop
NextKeBlock:
                                KeTrial = KeTrial * KeStep
                            Loop
                            RcuTrial = RcuTrial * RcuStep
                            Application.DoEvents()
                        Loop

                        ' A second, finer pass runs only for a first-ever measurement that used
                        ' the wide ranges (KeLow still 0.001). It searches Ke from 0.9 to 1.35, Le
                        ' and Leb from 0.8 to 1.2, and Rcu from 0.8 to 0.96 of the best values, in
                        ' 5% steps. KeLow changes, so this pass runs once. MinZError is kept, so
                        ' the pass replaces the best only when it does better.
                        If PT.SSPPntNumber(chn) = 0 And KeBest <> 0 And KeLow = 0.001 Then
                            KeLow = CSng(KeBest * 0.9)
                            KeHigh = CSng(KeLow * 1.5)
                            KeStep = 1.05
                            LeLow = CSng(LeBest * 0.8)
                            LeHigh = CSng(LeLow * 1.5)
                            LeStep = 1.05
                            LebLow = CSng(LebBest * 0.8)
                            LebHigh = CSng(LebLow * 1.5)
                            LebStep = 1.05
                            RcuLow = CSng(RcuBest * 0.8)
                            RcuHigh = CSng(RcuLow * 1.2)
                            RcuStep = 1.05
                            If RcuHigh > 15000 Then
                                RcuHigh = 15000
                                RcuLow = 15000
                                RcuStep = 2
                            End If
                            istart = 6
                            GoTo SkipSSP1
                        End If

                        istart = istart + 1

                        ' If no combination scored, the wide search reruns once, with
                        ' JustCheckingZFit marking the retry. A second miss only logs.
                        If MinZError = 10000000000.0# And Not JustCheckingZFit Then
                            JustCheckingZFit = True
                            GoTo JumpLow
                        Else
                            If MinZError = 10000000000.0# Then LogError("Error calculating SSPs.  Check model setup and DUT if this message persists.", False, chn + 1, PT.Block(chn))
                        End If

                        ' The fitted blocked terms become the fixed trial values for the resonance
                        ' search.
                        LeTrial = LeBest
                        LebTrial = LebBest
                        KeTrial = KeBest
                        RcuTrial = RcuBest

                        ' The troubleshooting file gets the measured points, then this
                        ' blocked-only model. The model runs from 20 Hz to the top driven
                        ' frequency in geometric steps of about 5.9%.
                        If PT.TroubleShooting Then
                            FileOpen(65, DataStoreRoot & "\TroubleShooting\Check ZBlock fit Le-Leb-Ke-rcu only" & _
                                PT.MaxBlockSSPMeasNum(PT.Block(chn)).ToString & ".csv", OpenMode.Output)
                        End If
                        For JustABin = 1 To ipcc
                            If PT.TroubleShooting Then
                                WriteLine(65, DynEx(JustABin) * PTMultiToneFrequency.ToString, FoundPeaks(JustABin).ToString)
                            End If
                        Next JustABin

                        If PT.TroubleShooting Then
                            CurrW = 20
                            Do While CurrW < DynEx(ipcc) * PTMultiToneFrequency
                                ZFitCw.I = CSng(CurrW * 6.283185308 * LebTrial)
                                ZFitCf.I = CSng((CurrW * 6.283185308) ^ 0.5 * KeTrial * 0.707)
                                ZFitCf.R = CSng((CurrW * 6.283185308) ^ 0.5 * KeTrial * 0.707)
                                ZFitCfOk.I = CSng(CurrW * 6.283185308 * LeTrial)
                                ZBlockModel = CMag(CAdd(ReTrial, CAdd(ZFitCw, CPar(RcuTrial, CPar(ZFitCf, ZFitCfOk)))))
                                WriteLine(65, CurrW, ZBlockModel)
                                CurrW = CSng(CurrW * 1.0594630943592953)
                            Loop
                        End If
                        If PT.TroubleShooting Then
                            FileClose(65)
                        End If
' Resonance search: with the blocked terms fixed, it finds the compliance and angular frequency
' that best match the points from the lowest bin up to the impedance minimum.
Jump999:
                        t1 = DateAndTime.Timer

                        ZCircient = 0.0016
                        ZFitZCircfadj = 0.8
                        ZCircfadj = 1.03
                        CmsLow = 0.00000625
                        CmsHigh = 0.03125
                        CmsStep = 1.1

                        LostCombo = CSng((RePeak - ReTrial) * 0.4)
                        LostCombo2 = CSng((RePeak - ReTrial) * 1.8)

                        ReeY = CSng(ReStart * 0.03)

                        ResTrial = RePeak - ReTrial

                        KeeStep = 0.01
                        ReeStep = 3
                        RcuZoomStep = 0.2

                        ' With FullSSPModel 0, the blocked terms are set to negligible values,
                        ' leaving Re and the resonance terms. Re is 0.98 of ZL when the peak lies
                        ' beyond point 10, and 0.9 of the minimum otherwise.
                        If PT.FullSSPModel(PT.Block(chn)) = 0 Then
                            KeTrial = 0.00000001
                            KeBest = KeTrial
                            LeTrial = 0.00000001
                            LeBest = LeTrial
                            RcuTrial = 0.0000001
                            RcuBest = RcuTrial
                            LebTrial = 0.00000001
                            LebBest = LebTrial
                            If MaxFreqIndex > 10 Then
                                ReTrial = CSng(PT.ZL(chn) * 0.98)
                                ReBest = ReTrial
                            Else
                                ReTrial = CSng(MinET * 0.9)
                                ReBest = ReTrial
                            End If

                            ResTrial = CSng(RePeak * 1.1 - ReTrial)
                            ResBest = ResTrial
                        End If

                        ' Omega spans ±20% around the peak bin's angular frequency in steps of
                        ' 1/400 of its centre, about 161 values. Cms runs from 0.00000625 to
                        ' 0.03125 in 10% steps, 90 values. Together that is about 14,500 pairs.
                        OmegaLow = CSng(DynEx(MaxFreqIndex) * PTMultiToneFrequency * 6.283185308 * 0.8)
                        OmegaHigh = CSng(DynEx(MaxFreqIndex) * PTMultiToneFrequency * 6.283185308 * 1.2)
                        OmegaStep = (OmegaHigh + OmegaLow) / 2 / 400
                        CmsTrial = CmsLow
                        MinZError = 10000000000.0#
                        ' A peak index outside 2 to ipcc skips the search, leaving fs at 0 and
                        ' CMes and LCes at 10000.
                        If MaxFreqIndex > ipcc Or MaxFreqIndex < 2 Then
                            CMesBest = 10000
                            LCesBest = 10000
                            OmegaBest = 0
                        Else
                            Do While CmsTrial < CmsHigh
                                For Omega = OmegaLow To OmegaHigh Step OmegaStep
                                    ' LcesTrial is chosen so the pair resonates at Omega: Lces = 1
                                    ' / (Cms * Omega^2). Example: Cms = 0.001 and Omega = 314.16
                                    ' (50 Hz) give Lces of about 0.0101.
                                    LcesTrial = CSng(1 / (CmsTrial * Omega ^ 2))
                                    ZTemp = 0
                                    For JustABin = 1 To CShort(MinEty)
                                        W1Freq = CSng(PTMultiToneFrequency * DynEx(JustABin) * 6.283185308)

                                        ZIne.I = W1Freq * LcesTrial
                                        ' ZFeCl is -0.999 / (omega * Cms) and ZIne is omega *
                                        ' Lces. At the trial resonance their magnitudes differ by
                                        ' the 0.999 factor, so the two are never exact opposites.
                                        ZFeCl.I = CSng(-1 / (W1Freq * CmsTrial) * 0.999)
                                        ZFitCw.I = W1Freq * LebTrial
                                        ZFitCf.I = CSng(W1Freq ^ 0.5 * KeTrial * 0.707)
                                        ZFitCf.R = CSng(W1Freq ^ 0.5 * KeTrial * 0.707)
                                        ZFitCfOk.I = W1Freq * LeTrial
                                        ' Full model: the blocked part from before, plus CPar of
                                        ' ResTrial with CPar of ZFeCl and ZIne, reduced to a
                                        ' magnitude by CMag. Only points 1 to MinEty are scored,
                                        ' with an early exit once the error passes the best.
                                        ZModel = CMag(CAdd(ReTrial, CAdd(ZFitCw, CAdd(CPar(RcuTrial, CPar(ZFitCfOk, ZFitCf)), CPar(ResTrial, CPar(ZFeCl, ZIne))))))

                                        ZTemp = ZTemp + (FoundPeaks(JustABin) - ZModel) ^ 2
                                        If ZTemp > MinZError Then Exit For
                                    Next JustABin

                                    If ZTemp < MinZError Then
                                        MinZError = ZTemp
                                        CMesBest = CmsTrial
                                        LCesBest = LcesTrial
                                        OmegaBest = Omega
                                    End If
                                Next Omega
                                CmsTrial = CmsTrial * CmsStep
                            Loop
                        End If

                        ' fs comes from the best angular frequency. RePeak is replaced by the
                        ' model's magnitude there, and the joint search uses it as its peak
                        ' target.
                        FsBest = CSng(OmegaBest / 6.283185308)
                        W1Freq = OmegaBest
                        ZIne.I = W1Freq * LCesBest
                        ZFeCl.I = CSng(-1 / (W1Freq * CMesBest) * 0.999)
                        ZFitCw.I = W1Freq * LebTrial
                        ZFitCf.I = CSng(W1Freq ^ 0.5 * KeTrial * 0.707)
                        ZFitCf.R = CSng(W1Freq ^ 0.5 * KeTrial * 0.707)
                        ZFitCfOk.I = W1Freq * LeTrial
                        ZModel = CMag(CAdd(ReTrial, CAdd(ZFitCw, CAdd(CPar(RcuTrial, CPar(ZFitCfOk, ZFitCf)), CPar(ResTrial, CPar(ZFeCl, ZIne))))))
                        RePeak = ZModel
                        CmsTrial = CMesBest
                        LcesTrial = LCesBest

                        ' Joint-search ranges for model 0: each blocked loop body runs once at
                        ' 0.000000001. After the first pass its trial is set to 1, which is above
                        ' the 0.5 bound. Only Re varies, from 0.7 to 1.0 of MinET in 3% steps,
                        ' giving 13 values.
                        If PT.FullSSPModel(PT.Block(chn)) = 0 Then
                            LeTrial = 0
                            LebTrial = 0
                            KeTrial = 0
                            RcuTrial = 0
                            KeLow = 0.000000001
                            KeHigh = 0.5
                            LeLow = 0.000000001
                            LeHigh = 0.5
                            LebLow = 0.000000001
                            LebHigh = 0.5
                            RcuLow = 0.000000001
                            RcuHigh = 0.5
                            ReStart = CSng(MinET * 0.7)
                            ReEnd = MinET
                            ReStep = 1.03
                        Else
                            ' Otherwise the ranges are ±10% around the blocked fit in 8% steps,
                            ' three values each for Ke, Le and Leb. Rcu runs from 0.9 to 4 times
                            ' in 10% steps (16 values) and Re from 0.75 to 0.95 of MinET in 2%
                            ' steps (12 values). With about 21 Rs values, that is roughly 109,000
                            ' combinations.
                            LeTrial = LeBest
                            LebTrial = LebBest
                            KeTrial = KeBest
                            RcuTrial = RcuBest
                            KeLow = CSng(KeTrial * 0.9)
                            KeHigh = CSng(KeTrial * 1.1)
                            KeStep = 1.08
                            LeLow = CSng(LeTrial * 0.9)
                            LeHigh = CSng(LeTrial * 1.1)
                            LeStep = 1.08
                            LebLow = CSng(LebTrial * 0.9)
                            LebHigh = CSng(LebTrial * 1.1)
                            LebStep = 1.08
                            RcuLow = CSng(RcuTrial * 0.9)
                            RcuHigh = RcuTrial * 4
                            RcuStep = 1.1
                            ReStart = CSng(MinET * 0.75)
                            ReEnd = CSng(0.95 * MinET)
                            ReStep = 1.02
                        End If

                        Application.DoEvents()
                        ' The reference impedances are reread because the rest of this search
                        ' compares against them at ±15%.
                        ZAtPt1 = FoundPeaks(Pt1Index)
                        ZAtPt2 = FoundPeaks(Pt2Index)
                        STime = DateAndTime.Timer
                        MinZError = 10000000000.0#
                        MinMidError = 10000000000.0#
                        ReTrial = ReStart
                        ' In this model, Rs is added in series with ZIne through CAdd(RsTrial,
                        ' ZIne). ResTrial is recomputed for each Re, so Re plus Res always equals
                        ' the peak target.
                        For RsTrial = 0 To 4 Step 0.2
                            ReTrial = ReStart
                            Do While ReTrial < ReEnd
                                ResTrial = RePeak - ReTrial
                                RcuTrial = RcuLow
                                Do While RcuTrial < RcuHigh
                                    KeTrial = KeLow
                                    Do While KeTrial < KeHigh
                                        LebTrial = LebLow
                                        Do While LebTrial < LebHigh
                                            LeTrial = LeLow
                                            Do While LeTrial < LeHigh
                                                ZTemp = 0
                                                ' Fast rejection before the full sum: the model at
                                                ' the peak point must lie between 0.8 and 1.1 of the
                                                ' peak target. The model at the minimum point must
                                                ' be within 5% of MinET.
                                                JustABin = MaxFreqIndex
                                                CurrW = CSng(PTMultiToneFrequency * DynEx(JustABin) * 6.283185308)
                                                ZIne.I = CurrW * LcesTrial
                                                ZFeCl.I = CSng(-1 / (CurrW * CmsTrial) * 0.999)
                                                ZFitCw.I = CurrW * LebTrial
                                                ZFitCf.I = CSng(CurrW ^ 0.5 * KeTrial * 0.707)
                                                ZFitCf.R = CSng(CurrW ^ 0.5 * KeTrial * 0.707)
                                                ZFitCfOk.I = CurrW * LeTrial
                                                ZModel = CMag(CAdd(ReTrial, CAdd(ZFitCw, CAdd(CPar(RcuTrial, CPar(ZFitCfOk, ZFitCf)), CPar(ResTrial, CPar(ZFeCl, CAdd(RsTrial, ZIne)))))))
                                                If ZModel < RePeak * 0.8 Or ZModel > RePeak * 1.1 Then GoTo NextLeb
                                                ZTemp = ZTemp + (FoundPeaks(JustABin) - ZModel) ^ 2

                                                JustABin = CShort(MinEty)
                                                CurrW = CSng(PTMultiToneFrequency * DynEx(JustABin) * 6.283185308)
                                                ZIne.I = CurrW * LcesTrial
                                                ZFeCl.I = CSng(-1 / (CurrW * CmsTrial) * 0.999)
                                                ZFitCw.I = CurrW * LebTrial
                                                ZFitCf.I = CSng(CurrW ^ 0.5 * KeTrial * 0.707)
                                                ZFitCf.R = CSng(CurrW ^ 0.5 * KeTrial * 0.707)
                                                ZFitCfOk.I = CurrW * LeTrial
                                                ZModel = CMag(CAdd(ReTrial, CAdd(ZFitCw, CAdd(CPar(RcuTrial, CPar(ZFitCfOk, ZFitCf)), CPar(ResTrial, CPar(ZFeCl, CAdd(RsTrial, ZIne)))))))
                                                If ZModel < MinET * 0.95 Or ZModel > 1.05 * MinET Then GoTo NextLeb
                                                ZTemp = ZTemp + (FoundPeaks(JustABin) - ZModel) ^ 2

                                                ' Model 1 also requires the model at both reference
                                                ' points to be within ±15% of the measurement.
                                                If PT.FullSSPModel(PT.Block(chn)) = 1 Then
                                                    JustABin = CShort(Pt1Index)
                                                    CurrW = CSng(PTMultiToneFrequency * DynEx(JustABin) * 6.283185308)
                                                    ZIne.I = CurrW * LcesTrial
                                                    ZFeCl.I = CSng(-1 / (CurrW * CmsTrial) * 0.999)
                                                    ZFitCw.I = CurrW * LebTrial
                                                    ZFitCf.I = CSng(CurrW ^ 0.5 * KeTrial * 0.707)
                                                    ZFitCf.R = CSng(CurrW ^ 0.5 * KeTrial * 0.707)
                                                    ZFitCfOk.I = CurrW * LeTrial
                                                    ZModel = CMag(CAdd(ReTrial, CAdd(ZFitCw, CAdd(CPar(RcuTrial, CPar(ZFitCfOk, ZFitCf)), CPar(ResTrial, CPar(ZFeCl, CAdd(RsTrial, ZIne)))))))
                                                    If ZModel < ZAtPt1 * 0.85 Or ZModel > 1.15 * ZAtPt1 Then GoTo NextLeb
                                                    ZTemp = ZTemp + (FoundPeaks(JustABin) - ZModel) ^ 2

                                                    JustABin = CShort(Pt2Index)
                                                    CurrW = CSng(PTMultiToneFrequency * DynEx(JustABin) * 6.283185308)
                                                    ZIne.I = CurrW * LcesTrial
                                                    ZFeCl.I = CSng(-1 / (CurrW * CmsTrial) * 0.999)
                                                    ZFitCw.I = CurrW * LebTrial
                                                    ZFitCf.I = CSng(CurrW ^ 0.5 * KeTrial * 0.707)
                                                    ZFitCf.R = CSng(CurrW ^ 0.5 * KeTrial * 0.707)
                                                    ZFitCfOk.I = CurrW * LeTrial
                                                    ZModel = CMag(CAdd(ReTrial, CAdd(ZFitCw, CAdd(CPar(RcuTrial, CPar(ZFitCfOk, ZFitCf)), CPar(ResTrial, CPar(ZFeCl, CAdd(RsTrial, ZIne)))))))
                                                    If ZModel < ZAtPt2 * 0.85 Or ZModel > 1.15 * ZAtPt2 Then GoTo NextLeb
                                                    ZTemp = ZTemp + (FoundPeaks(JustABin) - ZModel) ^ 2
                                                End If

                                                ' The error covers every point below the peak and
                                                ' every point between the peak and the minimum.
                                                ' Those two points were already counted above, so
                                                ' both loops skip them.
                                                For JustABin = 1 To MaxFreqIndex - 1
                                                    CurrW = CSng(PTMultiToneFrequency * DynEx(JustABin) * 6.283185308)
                                                    ZIne.I = CurrW * LcesTrial
                                                    ZFeCl.I = CSng(-1 / (CurrW * CmsTrial) * 0.999)
                                                    ZFitCw.I = CurrW * LebTrial
                                                    ZFitCf.I = CSng(CurrW ^ 0.5 * KeTrial * 0.707)
                                                    ZFitCf.R = CSng(CurrW ^ 0.5 * KeTrial * 0.707)
                                                    ZFitCfOk.I = CurrW * LeTrial
                                                    ZModel = CMag(CAdd(ReTrial, CAdd(ZFitCw, CAdd(CPar(RcuTrial, CPar(ZFitCfOk, ZFitCf)), CPar(ResTrial, CPar(ZFeCl, CAdd(RsTrial, ZIne)))))))
                                                    ZTemp = ZTemp + (FoundPeaks(JustABin) - ZModel) ^ 2
                                                Next JustABin

                                                For JustABin = MaxFreqIndex + 1 To CShort(MinEty - 1)
                                                    CurrW = CSng(PTMultiToneFrequency * DynEx(JustABin) * 6.283185308)
                                                    ZIne.I = CurrW * LcesTrial
                                                    ZFeCl.I = CSng(-1 / (CurrW * CmsTrial) * 0.999)
                                                    ZFitCw.I = CurrW * LebTrial
                                                    ZFitCf.I = CSng(CurrW ^ 0.5 * KeTrial * 0.707)
                                                    ZFitCf.R = CSng(CurrW ^ 0.5 * KeTrial * 0.707)
                                                    ZFitCfOk.I = CurrW * LeTrial
                                                    ZModel = CMag(CAdd(ReTrial, CAdd(ZFitCw, CAdd(CPar(RcuTrial, CPar(ZFitCfOk, ZFitCf)), CPar(ResTrial, CPar(ZFeCl, CAdd(RsTrial, ZIne)))))))
                                                    ZTemp = ZTemp + (FoundPeaks(JustABin) - ZModel) ^ 2
                                                Next JustABin

                                                ' For model 1, the error so far may be at most 1.5
                                                ' times the best combination's mid-band error
                                                ' (MinMidError). LastZTemp records it, and the upper
                                                ' band is then sampled at every 2nd, 3rd and 4th
                                                ' point over ranges bounded by Pt1Index and
                                                ' Pt2Index. Partway through there is a further cut
                                                ' against MinZError.
                                                If PT.FullSSPModel(PT.Block(chn)) = 1 Then
                                                    If ZTemp > MinMidError * 1.5 Then GoTo NextLeb
                                                    LastZTemp = ZTemp
                                                    For JustABin = CShort(MinEty + 1) To Pt1Index - 1 Step 2
                                                        CurrW = CSng(PTMultiToneFrequency * DynEx(JustABin) * 6.283185308)
                                                        ZIne.I = CurrW * LcesTrial
                                                        ZFeCl.I = CSng(-1 / (CurrW ^ 2 * CmsTrial) * 0.999)
                                                        ZFitCw.I = CurrW * LebTrial
                                                        ZFitCf.I = CSng(CurrW ^ 0.5 * KeTrial * 0.707)
                                                        ZFitCf.R = CSng(CurrW ^ 0.5 * KeTrial * 0.707)
                                                        ZFitCfOk.I = CurrW * LeTrial
                                                        ZModel = CMag(CAdd(ReTrial, CAdd(ZFitCw, CAdd(CPar(RcuTrial, CPar(ZFitCfOk, ZFitCf)), CPar(ResTrial, CPar(ZFeCl, CAdd(RsTrial, ZIne)))))))
                                                        ZTemp = ZTemp + (FoundPeaks(JustABin) - ZModel) ^ 2
                                                    Next JustABin

                                                    For JustABin = Pt1Index + 1 To Pt2Index - 1 Step 3
                                                        CurrW = CSng(PTMultiToneFrequency * DynEx(JustABin) * 6.283185308)
                                                        ZIne.I = CurrW * LcesTrial
                                                        ZFeCl.I = CSng(-1 / (CurrW ^ 2 * CmsTrial) * 0.999)
                                                        ZFitCw.I = CurrW * LebTrial
                                                        ZFitCf.I = CSng(CurrW ^ 0.5 * KeTrial * 0.707)
                                                        ZFitCf.R = CSng(CurrW ^ 0.5 * KeTrial * 0.707)
                                                        ZFitCfOk.I = CurrW * LeTrial
                                                        ZModel = CMag(CAdd(ReTrial, CAdd(ZFitCw, CAdd(CPar(RcuTrial, CPar(ZFitCfOk, ZFitCf)), CPar(ResTrial, CPar(ZFeCl, CAdd(RsTrial, ZIne)))))))
                                                        ZTemp = ZTemp + (FoundPeaks(JustABin) - ZModel) ^ 2
                                                    Next JustABin

                                                    If ZTemp > MinZError Then GoTo NextLeb

                                                    For JustABin = Pt2Index + 1 To ipcc - 2 Step 4
                                                        CurrW = CSng(PTMultiToneFrequency * DynEx(JustABin) * 6.283185308)
                                                        ZIne.I = CurrW * LcesTrial
                                                        ZFeCl.I = CSng(-1 / (CurrW ^ 2 * CmsTrial) * 0.999)
                                                        ZFitCw.I = CurrW * LebTrial
                                                        ZFitCf.I = CSng(CurrW ^ 0.5 * KeTrial * 0.707)
                                                        ZFitCf.R = CSng(CurrW ^ 0.5 * KeTrial * 0.707)
                                                        ZFitCfOk.I = CurrW * LeTrial
                                                        ZModel = CMag(CAdd(ReTrial, CAdd(ZFitCw, CAdd(CPar(RcuTrial, CPar(ZFitCfOk, ZFitCf)), CPar(ResTrial, CPar(ZFeCl, CAdd(RsTrial, ZIne)))))))
                                                        ZTemp = ZTemp + (FoundPeaks(JustABin) - ZModel) ^ 2
                                                    Next JustABin
                                                End If

                                                ' A NaN from the last model evaluation leaves the
                                                ' sub without storing any result.
                                                If Single.IsNaN(ZModel) Then Exit Sub

                                                ' The winning combination also carries its mid-band
                                                ' error into MinMidError, which the 1.5 cut above
                                                ' uses.
                                                If ZTemp < MinZError Then
                                                    LeBest = LeTrial
                                                    LebBest = LebTrial
                                                    KeBest = KeTrial
                                                    RcuBest = RcuTrial
                                                    ReBest = ReTrial
                                                    ResBest = ResTrial
                                                    MinZError = ZTemp
                                                    RsBest = RsTrial
                                                    MinMidError = LastZTemp
                                                End If

                                                ' For model 0, setting a trial to 1 ends its loop
                                                ' after a single pass, because 1 exceeds the 0.5
                                                ' upper bound.
                                                If PT.FullSSPModel(PT.Block(chn)) = 0 Then
                                                    LeTrial = 1
                                                Else
                                                    LeTrial = LeTrial * LeStep
                                                End If
                                            Loop
NextLeb:
                                            If PT.FullSSPModel(PT.Block(chn)) = 0 Then
                                                LebTrial = 1
                                            Else
                                                LebTrial = LebTrial * LebStep
                                            End If
                                        Loop
                                        If PT.FullSSPModel(PT.Block(chn)) = 0 Then
                                            KeTrial = 1
                                        Else
                                            KeTrial = KeTrial * KeStep
                                        End If
                                        Application.DoEvents()
                                        ' Checked once per Ke step: the sub leaves without storing
                                        ' when the Run_PowerTest button caption reads "Run Life
                                        ' Test".
                                        If Run_PowerTest.Text = "Run Life Test" Then Exit Sub
                                    Loop
                                    If PT.FullSSPModel(PT.Block(chn)) = 0 Then
                                        RcuTrial = 1
                                    Else
                                        RcuTrial = RcuTrial * RcuStep
                                    End If
                                Loop
                                ReTrial = ReTrial * ReStep
                            Loop
                        Next RsTrial

                        ' When no combination passed, the response escalates. The first failure
                        ' sets FitRetried and redoes the blocked fit from the wide ranges. The
                        ' second sets FitRestarted and restarts at Loop1, stepping back to the
                        ' lower channel of a pair when chn is odd. The third clears both flags and
                        ' exits without a result.
                        If MinZError = 10000000000.0# Then
                            If FitRetried Then
                                FitRetried = False
                                FitRestarted = True
                                If BothChannels And chn Mod 2 = 1 Then chn = chn - 1
                                GoTo Loop1
                            End If
                            If FitRestarted Then
                                FitRetried = False
                                FitRestarted = False
                                Exit Sub
                            End If
                            FitRetried = True
                            GoTo JumpLow
                        End If
                    End If
                End If

                ' On success both retry flags are cleared, so the next measurement starts with a
                ' fresh retry budget.
                FitRestarted = False
                FitRetried = False
                If ipcc = 1 Then
                    PT.ZMin(chn) = FoundPeaks(1)
                    PT.fs(chn) = 0
                    PT.ZMax(chn) = FoundPeaks(1)
                    PT.rs(chn) = 0
                    PT.rcu(chn) = 0
                    PT.rs(chn) = 0
                    PT.Leb(chn) = 0
                    PT.Le(chn) = 0
                    PT.Ke(chn) = 0
                    PT.Re(chn) = FoundPeaks(1)
                    PT.CMes(chn) = 0
                    PT.LCes(chn) = 0
                    PT.Res(chn) = 0
                Else
                    ' ZMax stores the model's magnitude at the fitted resonance, not the raw
                    ' measured peak.
                    PT.ZMin(chn) = MinET
                    PT.fs(chn) = FsBest
                    PT.ZMax(chn) = RePeak
                    PT.rs(chn) = RsBest
                    PT.rcu(chn) = RcuBest
                    PT.rs(chn) = 0
                    PT.Leb(chn) = LebBest
                    PT.Le(chn) = LeBest
                    PT.Ke(chn) = KeBest
                    PT.Re(chn) = ReBest
                    PT.CMes(chn) = CMesBest
                    PT.LCes(chn) = LCesBest
                    PT.Res(chn) = ResBest
                End If
            End If
Jump2:
            ' SSPPntNumber is this channel's row index into PT.SSPs. It moves to a new row unless
            ' the current row's time column holds -9998, in which case that row is overwritten.
            ' When fewer than five spare rows remain, MaxBlockSSPMeasNum is set and ReDimSSPArrays
            ' is called.
            If PT.SSPPntNumber(chn) < 0 Then PT.SSPPntNumber(chn) = 0
            If PT.SSPs(chn, 0, PT.SSPPntNumber(chn)) <> -9998 Then PT.SSPPntNumber(chn) = PT.SSPPntNumber(chn) + 1
            If PT.SSPPntNumber(chn) > PT.MaxBlockSSPMeasNum(PT.Block(chn)) Then PT.MaxBlockSSPMeasNum(PT.Block(chn)) = PT.SSPPntNumber(chn)
            If PT.SSPPntNumber(chn) + 5 > UBound(PT.SSPs, 3) Then
                PT.MaxBlockSSPMeasNum(PT.Block(chn)) = PT.SSPPntNumber(chn)
                ReDimSSPArrays()
            End If

            ' Column 0 time stamp while a test runs: the channel's current XData time if it is
            ' positive and the channel is not DutyOff, else the previous point's time. For DutyOff
            ' it is CurrentTestTimeInMins. A first timer point resets the row index to 0. Outside
            ' a running test the stamp is -1000.
            If PT.TestStatus = TestState.Running Then
                If PT.TimerPointNum(chn) = 0 Then PT.SSPPntNumber(chn) = 0
                If XData(0, chn, PT.TimerPointNum(chn)) > 0 And PT.ChStatus(chn) <> PTStatus.DutyOff Then
                    PT.SSPs(chn, 0, PT.SSPPntNumber(chn)) = XData(0, chn, PT.TimerPointNum(chn))
                ElseIf PT.TimerPointNum(chn) > 0 And PT.ChStatus(chn) <> PTStatus.DutyOff Then
                    If XData(0, chn, PT.TimerPointNum(chn) - 1) > 0 Then PT.SSPs(chn, 0, PT.SSPPntNumber(chn)) = XData(0, chn, PT.TimerPointNum(chn) - 1)
                ElseIf PT.ChStatus(chn) = PTStatus.DutyOff Then
                    PT.SSPs(chn, 0, PT.SSPPntNumber(chn)) = CurrentTestTimeInMins(chn)
                    Debug.Print("Duty Off")
                End If
            Else
                PT.SSPs(chn, 0, PT.SSPPntNumber(chn)) = -1000
            End If

            If chn = 4 Then
                Debug.Print(chn.ToString & " " & PT.ChStatus(chn) = 13 & " " & PT.SSPPntNumber(chn).ToString & " " & PT.SSPs(chn, 0, PT.SSPPntNumber(chn)) & PT.SSPs(chn, 2, PT.SSPPntNumber(chn)))
            End If

            ' Debug rows hold fixed values scaled from NomImp; for example, NomImp 8 gives Re 6.4,
            ' ZMin 8, ZMax 32, ZL 6.8 and Res 25.6.
            If PTDBug Or PTDBug2 Then
                PT.SSPs(chn, 1, PT.SSPPntNumber(chn)) = 100
                PT.SSPs(chn, 2, PT.SSPPntNumber(chn)) = CSng(PT.NomImp(PT.Block(chn)) * 0.8)
                PT.SSPs(chn, 3, PT.SSPPntNumber(chn)) = PT.NomImp(PT.Block(chn))
                PT.SSPs(chn, 4, PT.SSPPntNumber(chn)) = PT.NomImp(PT.Block(chn)) * 4
                PT.SSPs(chn, 5, PT.SSPPntNumber(chn)) = CSng(PT.NomImp(PT.Block(chn)) * 0.85)
                PT.SSPs(chn, 6, PT.SSPPntNumber(chn)) = CSng(PT.NomImp(PT.Block(chn)) * 4 - PT.NomImp(PT.Block(chn)) * 0.8)
                PT.SSPs(chn, 7, PT.SSPPntNumber(chn)) = 0.24375
                PT.SSPs(chn, 8, PT.SSPPntNumber(chn)) = 1.3
                PT.SSPs(chn, 9, PT.SSPPntNumber(chn)) = 0.3
                PT.SSPs(chn, 10, PT.SSPPntNumber(chn)) = 0.001
                PT.SSPs(chn, 11, PT.SSPPntNumber(chn)) = 0.0001
                PT.SSPs(chn, 12, PT.SSPPntNumber(chn)) = 0.0003
                PT.SSPs(chn, 13, PT.SSPPntNumber(chn)) = 1
                PT.SSPs(chn, 14, PT.SSPPntNumber(chn)) = 0.01
                PT.SSPs(chn, 15, PT.SSPPntNumber(chn)) = 0.000125
                PT.SSPs(chn, 16, PT.SSPPntNumber(chn)) = 0.020271884
            Else
                ' Row layout: 1 fs, 2 Re, 3 ZMin, 4 ZMax, 5 ZL, 6 Res, 7-9 Q values, 10-12 Le, Leb
                ' and Ke times 1000, 13 Rcu, 14 Rs, and 15-16 CMes and LCes times 1000. Columns
                ' 7-9 copy whatever PT.qts/qms/qes hold now. The Q calculation further down
                ' overwrites them for this row when it finds a band.
                PT.SSPs(chn, 1, PT.SSPPntNumber(chn)) = PT.fs(chn)
                PT.SSPs(chn, 2, PT.SSPPntNumber(chn)) = PT.Re(chn)
                PT.SSPs(chn, 3, PT.SSPPntNumber(chn)) = PT.ZMin(chn)
                PT.SSPs(chn, 4, PT.SSPPntNumber(chn)) = PT.ZMax(chn)
                PT.SSPs(chn, 5, PT.SSPPntNumber(chn)) = PT.ZL(chn)
                PT.SSPs(chn, 6, PT.SSPPntNumber(chn)) = PT.Res(chn)
                PT.SSPs(chn, 7, PT.SSPPntNumber(chn)) = PT.qts(chn)
                PT.SSPs(chn, 8, PT.SSPPntNumber(chn)) = PT.qms(chn)
                PT.SSPs(chn, 9, PT.SSPPntNumber(chn)) = PT.qes(chn)
                PT.SSPs(chn, 10, PT.SSPPntNumber(chn)) = PT.Le(chn) * 1000
                PT.SSPs(chn, 11, PT.SSPPntNumber(chn)) = PT.Leb(chn) * 1000
                PT.SSPs(chn, 12, PT.SSPPntNumber(chn)) = PT.Ke(chn) * 1000
                PT.SSPs(chn, 13, PT.SSPPntNumber(chn)) = PT.rcu(chn)
                PT.SSPs(chn, 14, PT.SSPPntNumber(chn)) = PT.rs(chn)
                PT.SSPs(chn, 15, PT.SSPPntNumber(chn)) = PT.CMes(chn) * 1000
                PT.SSPs(chn, 16, PT.SSPPntNumber(chn)) = PT.LCes(chn) * 1000
                ' When PT2.Mms is known, column 17 is Mms/1000 * (fs * 6.282)^2, divided by 1000,
                ' and column 18 is the square root of LCes times that stiffness. Example: Mms 20
                ' and fs 50 give 0.02 * 314.1^2 ≈ 1973, stored as 1.973.
                If PT2.Mms(PT.Block(chn)) > 0 Then
                    KmsCalc = CSng(PT2.Mms(PT.Block(chn)) / 1000 * (PT.fs(chn) * 6.282) ^ 2)
                    CmsCalc = 1 / KmsCalc * 1000
                    PT.SSPs(chn, 17, PT.SSPPntNumber(chn)) = KmsCalc / 1000
                    PT.SSPs(chn, 18, PT.SSPPntNumber(chn)) = CSng((PT.LCes(chn) * KmsCalc) ^ 0.5)
                Else
                    PT.SSPs(chn, 17, PT.SSPPntNumber(chn)) = 0
                    PT.SSPs(chn, 18, PT.SSPPntNumber(chn)) = 0
                End If
            End If

            If PT.SSPs(chn, 0, PT.SSPPntNumber(chn)) <= 0 Then PT.SSPs(chn, 0, PT.SSPPntNumber(chn)) = PT.SSPs(chn, 0, PT.SSPPntNumber(chn))
            If PT.SSPs(chn, 2, PT.SSPPntNumber(chn)) = 0 Then PT.SSPs(chn, 2, PT.SSPPntNumber(chn)) = PT.SSPs(chn, 2, PT.SSPPntNumber(chn))

            SetNextSSPMeasTime(chn)

            If PTDBug Then

            Else
                ' The per-row check file is deleted whether or not troubleshooting is on, so an
                ' old file with this row number is never left behind.
                If My.Computer.FileSystem.FileExists(DataStoreRoot & "\TroubleShooting\Check zfit " & _
                                        PT.SSPPntNumber(chn).ToString & ".csv") Then
                    Kill(DataStoreRoot & "\TroubleShooting\Check zfit " & _
                                        PT.SSPPntNumber(chn).ToString & ".csv")
                End If

                ZMaxFit = 0
                ZMinFit = 10000
                RsTrial = RsBest
                ReTrial = ReBest
                ResTrial = ResBest
                RcuTrial = RcuBest
                CurrW = 1
                counter = 0
                ' Counts geometric steps of about 1.45% from 1 Hz to the top driven frequency, to
                ' size SSPImpModel's third dimension. For example, 5000 Hz needs about 590 steps.
                Do While CurrW < DynEx(ipcc) * PTMultiToneFrequency
                    counter = counter + 1
                    CurrW = CSng(CurrW * 1.0145453349375237)
                Loop
                EndFrequency = DynEx(ipcc) * PTMultiToneFrequency
                If UBound(SSPImpModel, 3) < counter Then ReDim Preserve SSPImpModel(maxchannels - 1, 1, counter)
                counter = 0
                CurrW = 10
                CurrW = PT.MTFLow(chn)
                CurrW = SSPImpMeas(chn, 0, 1)

                ' Each pass evaluates the full model at CurrW, then advances CurrW before storing.
                ' As a result, entry k (k ≥ 1) pairs its row 0 frequency with the magnitude
                ' computed at that same frequency. ZMaxFit and FsFitFreq keep the largest
                ' magnitude below the minimum point's frequency, and ZMinFit keeps the smallest
                ' above 0.8 of it.
                Do While CurrW < EndFrequency
                    W1Freq = CSng(6.283185308 * CurrW)

                    ZIne.I = W1Freq * LCesBest
                    ZFeCl.I = -1 / (W1Freq * CMesBest)
                    ZFitCw.I = W1Freq * LebBest
                    ZFitCf.I = CSng(W1Freq ^ 0.5 * KeBest * 0.707)
                    ZFitCf.R = CSng(W1Freq ^ 0.5 * KeBest * 0.707)
                    ZFitCfOk.I = W1Freq * LeBest
                    ZFeClScaled.I = -1 / (W1Freq * CMesBest) * 10000
                    ZModel = CMag(CAdd(ReTrial, CAdd(ZFitCw, CAdd(CPar(RcuTrial, CPar(ZFitCfOk, ZFitCf)), CPar(ResTrial, CPar(ZFeCl, CAdd(RsTrial, ZIne)))))))
                    CurrW = CSng(CurrW * 1.0145453349375237)
                    If ZModel > ZMaxFit And CurrW < DynEx(CInt(MinEty)) * PTMultiToneFrequency Then
                        ZMaxFit = ZModel
                        FsFitFreq = CurrW
                    End If

                    If ZModel < ZMinFit And CurrW > 0.8 * DynEx(CInt(MinEty)) * PTMultiToneFrequency Then ZMinFit = ZModel

                    ' When ZMax equals ZMin, as in the flat-average case, the model row is filled
                    ' with that constant instead.
                    If PT.ZMax(chn) = PT.ZMin(chn) Then
                        SSPImpModel(chn, 1, counter) = PT.ZMin(chn)
                    Else
                        SSPImpModel(chn, 1, counter) = ZModel
                    End If

                    counter = counter + 1
                    SSPImpModel(chn, 0, counter) = CurrW
                Loop

                ' With a single driven bin, the one measured point replaces entry 1 and everything
                ' after it is cleared.
                If ipcc = 1 Then
                    SSPImpModel(chn, 0, 1) = DynEx(1) * PTMultiToneFrequency
                    SSPImpModel(chn, 1, 1) = FoundPeaks(1)
                    counter = 2
                End If
                ' Entries past the sweep are zeroed, so an earlier, longer curve leaves no stale
                ' points in the plot.
                For ModelIndex = counter To UBound(SSPImpModel, 3)
                    SSPImpModel(chn, 0, ModelIndex) = 0
                    SSPImpModel(chn, 1, ModelIndex) = 0
                Next ModelIndex

                CurrW = FsFitFreq

                ' Upper band edge: steps up from FsFitFreq by 0.1% until the model falls below
                ' 0.707 of ZMaxFit. FHigh is then set just under that frequency.
                If FsFitFreq > 0 Then
                    Do While CurrW < DynEx(CInt(MinEty)) * PTMultiToneFrequency
                        W1Freq = CSng(6.283185308 * CurrW)
                        ZIne.I = W1Freq * LCesBest
                        ZFeCl.I = -1 / (W1Freq * CMesBest)
                        ZFitCw.I = W1Freq * LebBest
                        ZFitCf.I = CSng(W1Freq ^ 0.5 * KeBest * 0.707)
                        ZFitCf.R = CSng(W1Freq ^ 0.5 * KeBest * 0.707)
                        ZFitCfOk.I = W1Freq * LeBest
                        ZFeClScaled.I = -1 / (W1Freq * CMesBest) * 10000
                        ZModel = CMag(CAdd(ReTrial, CAdd(ZFitCw, CAdd(CPar(RcuTrial, CPar(ZFitCfOk, ZFitCf)), CPar(ResTrial, CPar(ZFeCl, CAdd(RsTrial, ZIne)))))))
                        If ZModel < ZMaxFit * 0.707 Then
                            FHigh = CurrW * 0.9995
                            GoTo FoundFHigh
                        End If
                        If FsFitFreq = 0 Then Exit Sub
                        CurrW = CSng(CurrW * 1.001)
                    Loop
FoundFHigh:
                    ' The lower-edge search starts at FsFitFreq^2 / FHigh * 0.9, which is 10%
                    ' below FHigh mirrored about FsFitFreq on a log scale. It rises in 0.1% steps
                    ' until the model exceeds 0.707 of ZMaxFit. Example: FsFitFreq 50 and FHigh 60
                    ' start the search at 37.5 Hz.
                    CurrW = CSng(FsFitFreq ^ 2 / FHigh * 0.9)
                    Do While CurrW < FsFitFreq
                        W1Freq = CSng(6.283185308 * CurrW)
                        ZIne.I = W1Freq * LCesBest
                        ZFeCl.I = -1 / (W1Freq * CMesBest)
                        ZFitCw.I = W1Freq * LebBest
                        ZFitCf.I = CSng(W1Freq ^ 0.5 * KeBest * 0.707)
                        ZFitCf.R = CSng(W1Freq ^ 0.5 * KeBest * 0.707)
                        ZFitCfOk.I = W1Freq * LeBest
                        ZFeClScaled.I = -1 / (W1Freq * CMesBest) * 10000
                        ZModel = CMag(CAdd(ReTrial, CAdd(ZFitCw, CAdd(CPar(RcuTrial, CPar(ZFitCfOk, ZFitCf)), CPar(ResTrial, CPar(ZFeCl, CAdd(RsTrial, ZIne)))))))
                        If ZModel > ZMaxFit * 0.707 Then
                            FLow = CurrW * 0.9995
                            GoTo FoundFLow
                        End If
                        CurrW = CSng(CurrW * 1.001)
                    Loop
FoundFLow:
                    ' Rs1 = ZMaxFit / Re, qms = FsFitFreq * sqrt(Rs1) / (FHigh - FLow), qes = qms
                    ' / (Rs1 - 1) and qts = qms*qes / (qms+qes). Example: ZMaxFit 40, Re 6.4 and a
                    ' 20 Hz band at 50 Hz give Rs1 6.25, qms 6.25, qes 1.19 and qts about 1.0. The
                    ' update is skipped unless Re and the band width are positive.
                    If PT.Re(chn) > 0 And FHigh - FLow > 0 Then
                        Rs1 = CSng(ZMaxFit / PT.Re(chn))
                        PT.qms(chn) = CSng(FsFitFreq * Rs1 ^ 0.5 / (FHigh - FLow))
                        PT.qes(chn) = PT.qms(chn) / (Rs1 - 1)
                        PT.qts(chn) = PT.qms(chn) * PT.qes(chn) / (PT.qms(chn) + PT.qes(chn))
                        PT.SSPs(chn, 7, PT.SSPPntNumber(chn)) = PT.qts(chn)
                        PT.SSPs(chn, 8, PT.SSPPntNumber(chn)) = PT.qms(chn)
                        PT.SSPs(chn, 9, PT.SSPPntNumber(chn)) = PT.qes(chn)
                    End If
                End If

                ' The check file holds a summary, then the measured points, then two model curves,
                ' each section separated by a row repeating the row number.
                If PT.TroubleShooting Then
                    FileOpen(65, DataStoreRoot & "\TroubleShooting\Check zfit " & PT.SSPPntNumber(chn).ToString & ".csv", OpenMode.Output)

                    WriteLine(65, "meas#", PT.SSPPntNumber(chn))
                    WriteLine(65, "time", PT.SSPs(chn, 0, PT.SSPPntNumber(chn)))
                    WriteLine(65, "fs[Hz]", FsBest)
                    WriteLine(65, "Zmin[Ohms]", PT.ZMin(chn))
                    WriteLine(65, "Zminfit[Ohms]", ZMinFit)
                    WriteLine(65, "Zmax[Ohms]", PT.ZMax(chn))
                    WriteLine(65, "Zmaxfit[Ohms]", ZMaxFit)
                    WriteLine(65, "Re[Ohms]", PT.Re(chn))
                    WriteLine(65, "Le[mH]", PT.Le(chn))
                    WriteLine(65, "Leb[mH]", PT.Leb(chn))
                    WriteLine(65, "Ke[msH]", PT.Ke(chn))
                    WriteLine(65, "Rcu[Ohms]", RcuBest)
                    WriteLine(65, "Res[Ohms*BL^2]", PT.Res(chn))
                    WriteLine(65, "Rs[Ohms*BL^2]", PT.rs(chn))
                    WriteLine(65, "Lces[mm/N*BL^2]", PT.LCes(chn))
                    WriteLine(65, "Cmes[g/BL^2]", PT.CMes(chn))
                    WriteLine(65, "ZL[Ohms]", PT.ZL(chn))

                    For JustABin = 1 To ipcc
                        WriteLine(65, DynEx(JustABin) * PTMultiToneFrequency.ToString, FoundPeaks(JustABin).ToString)
                    Next JustABin
                    WriteLine(65, PT.SSPPntNumber(chn), PT.SSPPntNumber(chn))
                End If

                ' Full model from 10 Hz in geometric steps of about 2.93%. It is computed every
                ' time but written only when troubleshooting.
                CurrW = 10

                Do While CurrW < DynEx(ipcc) * PTMultiToneFrequency
                    W1Freq = CSng(6.283185308 * CurrW)

                    ZIne.I = W1Freq * LCesBest
                    ZFeCl.I = -1 / (W1Freq * CMesBest) * 1
                    ZFitCw.I = W1Freq * LebBest
                    ZFitCf.I = CSng(W1Freq ^ 0.5 * KeBest * 0.707)
                    ZFitCf.R = CSng(W1Freq ^ 0.5 * KeBest * 0.707)
                    ZFitCfOk.I = W1Freq * LeBest
                    ZFeClScaled.I = -1 / (W1Freq * CMesBest) * 10000
                    ZModel = CMag(CAdd(ReTrial, CAdd(ZFitCw, CAdd(CPar(RcuTrial, CPar(ZFitCfOk, ZFitCf)), CPar(ResTrial, CPar(ZFeCl, CAdd(RsTrial, ZIne)))))))

                    If PT.TroubleShooting Then
                        WriteLine(65, CurrW, ZModel)
                    End If
                    CurrW = CSng(CurrW * 1.029302236643492)
                Loop
                If PT.TroubleShooting Then
                    WriteLine(65, PT.SSPPntNumber(chn), PT.SSPPntNumber(chn))
                End If
                ' The blocked part alone, without the resonance terms, over the same frequency
                ' range.
                CurrW = 10

                Do While CurrW < DynEx(ipcc) * PTMultiToneFrequency
                    ZFitCw.I = CSng(CurrW * 6.283185308 * LebBest)
                    ZFitCf.I = CSng((CurrW * 6.283185308) ^ 0.5 * KeBest * 0.707)
                    ZFitCf.R = CSng((CurrW * 6.283185308) ^ 0.5 * KeBest * 0.707)
                    ZFitCfOk.I = CSng(CurrW * 6.283185308 * LeBest)

                    ZBlockModel = CMag(CAdd(ReTrial, CAdd(ZFitCw, CPar(RcuTrial, CPar(ZFitCf, ZFitCfOk)))))

                    If PT.TroubleShooting Then
                        WriteLine(65, CurrW, ZBlockModel)
                    End If
                    CurrW = CSng(CurrW * 1.029302236643492)
                Loop
                If PT.TroubleShooting Then
                    FileClose(65)
                End If

            End If

            ' While a test runs, this channel's row is saved. If the SSP graph form has a handle,
            ' the matching entry is selected in SSPTable.ComboBox2, whose items hold one-based
            ' channel numbers.
            If PT.TestStatus = TestState.Running Then
                SaveSSPsToFile(chn)
                If frmSSPGraph.IsHandleCreated Then
                    For ComboIndex = 0 To SSPTable.ComboBox2.Items.Count - 1
                        If chn = SSPTable.ComboBox2.Items.Item(ComboIndex) - 1 Then
                            SSPTable.ComboBox2.SelectedItem = _
                                SSPTable.ComboBox2.Items.Item(ComboIndex)
                        End If
                    Next ComboIndex
                End If
            End If

            ' For a pair, the second pass restarts at Loop10 with chn + 1 and the ...2 spectra.
            ' DoingSecondChannel prevents a third pass.
            If BothChannels And Not DoingSecondChannel Then
                DoingSecondChannel = True
                chn = chn + 1
                GoTo Loop10
            End If
            DoingSecondChannel = False

            Text = HeaderLabel & KTString

        Catch ex As Exception
            ' Any exception is logged with the channel and the caption is restored. FileClose with
            ' no arguments closes every file opened with FileOpen, so troubleshooting files 65 and
            ' 66 are not left open.
            LogError("GetParamsFromMultiTone chn = " & chn & " Error = " & ErrorToString(), True, chn + 1, PT.Block(chn))
            Text = HeaderLabel & KTString
            FileClose()
        End Try

    End Sub

End Class
