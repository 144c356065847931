' Calibrates a measurement channel by sweeping 34 sine tones through it and turning what is
' recorded into per-tone gain tables. PlayTone builds a looping stereo WAV for each tone, or
' reuses a cached one, and starts it on the channel's DirectSound device. The sweep then records,
' stops the tone with StopTone and loads the recording through
' LoadFFTArrayFromStereoRecBufferForCal, reading the left buffer as current and the right as
' voltage. NewEQTable and GenerateEQTable both put each tone's frequency in row 0 of the shared
' IEQTable, VEQTable and ZEQTable, and gain factors in row 1, but they derive those factors
' differently. Each tone is played, recorded and stopped before the next one starts.
Option Strict Off
Option Explicit On

Imports Microsoft.DirectX
Imports Microsoft.DirectX.DirectSound
Imports VB = Microsoft.VisualBasic
Imports System.Runtime.InteropServices
Imports System.IO

Partial Friend Class frmPTCal
    Inherits System.Windows.Forms.Form

    Friend WithEvents chkAmpFreqResp As System.Windows.Forms.CheckBox

    ''' <summary>
    ''' Even channel numbers put the tone on the left output and odd ones on the right. pan and pan2
    ''' act as 1/0 gates on the two interleaved sample slots, and they also set the buffer's pan to
    ''' full left (-10000) or full right (+10000). The WAV is cached under DataStoreRoot\Cal by
    ''' frequency and side, so a frequency is synthesized only when its file is absent.
    ''' </summary>
    Sub PlayTone(ByVal Ch As Short, ByVal TestFreq As Single)
        Dim Fn As String 'WaveFile name
        Dim SineWave() As Short 'Sinewave array
        Dim amp As Single
        Dim pan As Short 'Amplitude and Pan
        Dim pan2 As Short
        ' 655360 frames is ten times the 65536-point analysis window. For a tone at k*44100/65536
        ' Hz, the argument of Cos reduces to 2*pi*k*i/65536, so the file holds exactly 10*k cycles
        ' and the looped playback joins without a jump in phase.
        Dim Number_Of_Pts As Integer = 655360

        If Ch Mod 2 = 0 Then
            pan = 1
            pan2 = 0
            Fn = DataStoreRoot & "\Cal\" & TestFreq.ToString & "_L.wav"
        Else
            pan = 0
            pan2 = 1
            Fn = DataStoreRoot & "\Cal\" & TestFreq.ToString & "_R.wav"
        End If

        If Not My.Computer.FileSystem.FileExists(Fn) Then
            ' The samples are stereo interleaved, with frame i using slot 2i for left and slot
            ' 2i+1 for right.
            ReDim SineWave(Number_Of_Pts * 2) 'Generate Sinewave array
            For i As Integer = 0 To Number_Of_Pts - 1 'Create sinewav of nopts at test_freq and put it in an array
                Try 'This should stop the Null reference exception if more cal frequencies are added
                    ' 6.283185308 is 2*pi and 44100 is the sample rate. 32765 keeps the peak just
                    ' inside the Short range.
                    amp = Math.Cos(6.283185308 * TestFreq * i / 44100) * 32765
                    SineWave(2 * i) = amp * pan
                    SineWave(2 * i + 1) = amp * pan2
                Catch
                    i = i
                End Try
            Next i
            WriteWaveFile(Number_Of_Pts, 2, SineWave, Fn)
        End If

        ADev.PlayBuf(ADev.PlayDeviceForChannel(Ch)) = New SecondaryBuffer(Fn, ADev.PlayBufdesc, ADev.PlayDevice(ADev.PlayDeviceForChannel(Ch))) 'Open the wav file for playing
        ADev.PlayBuf(ADev.PlayDeviceForChannel(Ch)).Pan = -10000 * pan + 10000 * pan2
        ' DirectSound volume is given in hundredths of a decibel. The level is 20*log10(2) (about
        ' 6.02 dB), plus the channel's PTAmp1VLeveldB, plus 3 dB, all times 100. NewEQTable can
        ' change PTAmp1VLeveldB partway through a sweep, which changes the volume of later tones.
        ADev.PlayBuf(ADev.PlayDeviceForChannel(Ch)).Volume = 100 * (20 * Math.Log10(2) + PTAmp1VLeveldB(Ch) + 3)
        ' With either debug flag set, the buffer is created but never played, and StopTone
        ' likewise skips Stop.
        If Not PTDBug And Not PTDBug2 Then ADev.PlayBuf(ADev.PlayDeviceForChannel(Ch)).Play(0, BufferPlayFlags.Looping) 'Play the buffer
        ' The pause lets playback run before the caller starts recording.
        PauseTimer(1)
    End Sub

    ''' <summary>
    ''' TestFreq is not used. The buffer is looked up by channel alone, so this stops whatever
    ''' PlayTone last placed in that channel's device slot.
    ''' </summary>
    Private Sub StopTone(ByVal Ch As Short, ByVal TestFreq As Single)
        If Not PTDBug And Not PTDBug2 Then ADev.PlayBuf(ADev.PlayDeviceForChannel(Ch)).Stop()
        PauseTimer(0.1)
    End Sub

    ''' <summary>
    ''' Returns False when USB is absent, the operator cancels a voltage prompt, the voltage bin is
    ''' too weak, or an exception occurs; otherwise it returns True. With CMonOnly set, the whole
    ''' job goes to GenerateEQTableForCMonOnly.
    ''' </summary>
    Public Function NewEQTable(ByVal ChNum As Short, ByVal ActualV As Single, ByVal CalLoadImp As Single) As Boolean
        NewEQTable = True

        If CMonOnly Then
            NewEQTable = GenerateEQTableForCMonOnly(ChNum, ActualV, CalLoadImp)
            Exit Function
        End If

        Dim amp As Single
        Dim indicator1, indicator2 As Short
        Dim Number_Of_Pts As Integer

        Dim FN As String
        ' The entries are FFT bin numbers, not hertz. Each is multiplied by ar (44100/65536 Hz per
        ' bin) to get the tone frequency: bin 1552 gives about 1044.4 Hz, and bin 32000 gives
        ' about 21533 Hz, just under half the sample rate.
        Dim CalFreqForIVCurv(33)
        Dim CalFreqReal As Single

        Dim Irms As Double
        Dim Vrms As Double
        Dim Vabsmax As Single
        Dim j As Short
        Dim ar As Single

        'Variables for FFT
        Dim iframe() As Exocortex.DSP.Complex
        Dim vframe() As Exocortex.DSP.Complex
        Dim cnv() As Exocortex.DSP.Complex
        Dim curr, mod1sq, volt, mod2sq As Single
        Dim voltfreq, Zmodabs As Single
        Dim n As Integer
        Dim ChkCals() As Short
        Dim Nyquist As Integer
        Dim Vrmsdb, Irmsdb As Double

        NewEQTable = True

        FN = DataStoreRoot & "\Cal\PTCalFile" & "2" & ".wav"

        Dim firstpass As Boolean = False

        Dim hum(33, Number_Of_Pts / 2) As Single
        Dim himp(33, Number_Of_Pts / 2) As Single

        'Calibration tones that will be plotted  Make sure it matches the data in the cal file
        'These will be printed out at the I-V curve data
        CalFreqForIVCurv(0) = 4
        CalFreqForIVCurv(1) = 8
        CalFreqForIVCurv(2) = 12
        CalFreqForIVCurv(3) = 16
        CalFreqForIVCurv(4) = 20
        CalFreqForIVCurv(5) = 24
        CalFreqForIVCurv(6) = 28
        CalFreqForIVCurv(7) = 32
        CalFreqForIVCurv(8) = 36
        CalFreqForIVCurv(9) = 40
        CalFreqForIVCurv(10) = 56
        CalFreqForIVCurv(11) = 76
        CalFreqForIVCurv(12) = 104
        CalFreqForIVCurv(13) = 144
        CalFreqForIVCurv(14) = 200
        CalFreqForIVCurv(15) = 280
        CalFreqForIVCurv(16) = 392
        CalFreqForIVCurv(17) = 552
        CalFreqForIVCurv(18) = 780
        CalFreqForIVCurv(19) = 1100
        CalFreqForIVCurv(20) = 1552
        CalFreqForIVCurv(21) = 2192
        CalFreqForIVCurv(22) = 3096
        CalFreqForIVCurv(23) = 4376
        CalFreqForIVCurv(24) = 6184
        CalFreqForIVCurv(25) = 7600
        CalFreqForIVCurv(26) = 9600
        CalFreqForIVCurv(27) = 12800
        CalFreqForIVCurv(28) = 16000
        CalFreqForIVCurv(29) = 19200
        CalFreqForIVCurv(30) = 22400
        CalFreqForIVCurv(31) = 25600
        CalFreqForIVCurv(32) = 28800
        CalFreqForIVCurv(33) = 32000

        'Deteremine the cal frequencies to use
        ar = 44100 / 65536
        j = 0

        indicator1 = 2  'These should be 2 for PT and 4 for CT
        indicator2 = 0

        Try
            'Generate IV curve and EQTable
            For linterm As Short = 0 To 33
                ' Every tone falls exactly on a bin, so its energy lands in bin
                ' CalFreqForIVCurv(linterm) of the 65536-point FFT.
                CalFreqReal = CalFreqForIVCurv(linterm) * ar
                ' amp stays at 1 unless the operator enters a measured voltage below.
                amp = 1
                Number_Of_Pts = 65536

                'read tones back in
                ReDim iframe(Number_Of_Pts - 1)
                ReDim vframe(Number_Of_Pts - 1)
                ReDim cnv(Number_Of_Pts - 1)

                PlayTone(ChNum, CalFreqReal)
                PauseTimer(0.1)

                'Tests to see if enough data has been collected to load into FFT Array for both L and R CH
                StartCalRec(ChNum, True, Number_Of_Pts, False)
                ' Without USB, the tone is stopped and the sweep ends with False, leaving the
                ' table entries from earlier tones in place.
                If NoUSB Then StopTone(ChNum, CalFreqReal) : NewEQTable = False : GoTo GETOUT
                lblRecNotice.Text = "Measuring Freq: " & CalFreqReal.ToString("0.0") & "Hz"
                ' Busy-waits until the capture of Number_Of_Pts samples ends; DoEvents keeps the
                ' form responsive, including the label just set.
                While ADev.CapBuf(ADev.CapDeviceForChannel(SCChan(ChNum))).Capturing
                    System.Windows.Forms.Application.DoEvents()
                End While

                If chkAmpFreqResp.Checked Then
                    'Ask for the amplitude at every frequency measured--> Give chance to repeat, since we do not know exactly what signal was
                    Do
                        ' A blank or non-numeric entry makes CSng throw, which ends the sweep
                        ' through the Catch block. Accepted values are above 0 and at most 2
                        ' volts.
                        amp = CSng(InputBox("Accurately enter the voltage (in volts to the nearest millivolt)"))
                        If Val(amp) <= 0 Or Val(amp) > 2 Then
                            If MsgBox("Invalid Voltage.  Hit OK to repeat step, or Cancel to stop calibration", MsgBoxStyle.OkCancel, Nothing) = MsgBoxResult.Ok Then
                                'do nothing--> Will cycle through the loop again
                            Else
                                StopTone(ChNum, CalFreqReal)
                                NewEQTable = False
                                GoTo GETOUT
                            End If

                        Else
                            'Accept the amplitude
                            Exit Do
                        End If
                    Loop 'Post: Amplitude is set to a valid value
                End If
                StopTone(ChNum, CalFreqReal)

                ' Fills TimeArrayRealLeft, read as current, and TimeArrayRealRight, read as
                ' voltage, for this tone.
                LoadFFTArrayFromStereoRecBufferForCal(ChNum, Number_Of_Pts, CalFreqReal)

                'Fills up dataframe with just test points
                irms = 0
                vrms = 0
                Vabsmax = 0

                ' ChkCals is sized from the recorded buffer, but only its first Number_Of_Pts
                ' samples are written out.
                ReDim ChkCals(UBound(TimeArrayRealLeft))
                For n = 0 To Number_Of_Pts - 1
                    iframe(n).Re = TimeArrayRealLeft(n)
                    irms = irms + TimeArrayRealLeft(n) ^ 2
                    cnv(n).Im = 0
                    vframe(n).Re = TimeArrayRealRight(n)
                    vrms = vrms + TimeArrayRealRight(n) ^ 2
                    vframe(n).Im = 0
                Next n

                'Calculate Irms & Vrms Write data to file
                irms = ((irms / Number_Of_Pts) ^ 0.5) * 2885.18285 / 230.8815455 * 0.25 / 0.25 * 3669.08565
                vrms = ((vrms / Number_Of_Pts) ^ 0.5) * 46137.4999
                Irmsdb = 20 * Math.Log10(irms)
                Vrmsdb = 20 * Math.Log10(vrms)

                For n = 0 To Number_Of_Pts - 1
                    ChkCals(n) = TimeArrayRealLeft(n)
                Next n

                ' Each side of the recording is saved as a mono WAV tagged _I_ or _V_ with the
                ' tone frequency. A later run at the same frequency overwrites it.
                WriteWaveFile(Number_Of_Pts, 1, ChkCals, DataStoreRoot & "\Cal\" & "Check Cal Tone_I_" & CalFreqReal.ToString & ".wav")

                For n = 0 To Number_Of_Pts - 1
                    ChkCals(n) = TimeArrayRealRight(n)
                Next n
                WriteWaveFile(Number_Of_Pts, 1, ChkCals, DataStoreRoot & "\Cal\" & "Check Cal Tone_V_" & CalFreqReal.ToString & ".wav")

                'Do FFT's
                Exocortex.DSP.Fourier.FFT(iframe, Number_Of_Pts, Exocortex.DSP.FourierDirection.Forward)
                ' Both frames are transformed in place. After this, index n holds bin n, which is
                ' n*ar Hz.
                Exocortex.DSP.Fourier.FFT(vframe, Number_Of_Pts, Exocortex.DSP.FourierDirection.Forward)

                ' Between 20 Hz and 18000 Hz, a weak current bin only triggers a warning and the
                ' sweep goes on, whereas the voltage check below ends the sweep with False.
                If CalFreqReal > 20 And CalFreqReal < 18000 And iframe(CalFreqForIVCurv(linterm)).GetModulus < 10000 Then
                    MsgBox("Current Recording Is Low.  Check Setup.")
                End If


                If CalFreqReal > 20 And CalFreqReal < 18000 And vframe(CalFreqForIVCurv(linterm)).GetModulus < 10000 Then
                    MsgBox("Current Recording Is Low.  Check Setup.")
                    NewEQTable = False
                    GoTo GETOUT
                End If

                indicator2 = linterm

                ' Row 0 of each table records the tone's frequency in hertz at index linterm; row
                ' 1 receives the gain factor.
                IEQTable(ChNum, 0, indicator2) = CalFreqReal
                VEQTable(ChNum, 0, indicator2) = CalFreqReal
                ZEQTable(ChNum, 0, indicator2) = CalFreqReal

                ' Below bin 2000, the band runs from half the tone bin to double it, and the loop
                ' then divides both limits by ar. For bin 4 the limits are 2 and 8, and the loop
                ' runs from 2/ar≈2.97 to 8/ar≈11.89, which round on assignment to bins 3 through
                ' 12.
                Nyquist = CalFreqForIVCurv(linterm) * 0.5
                Dim NChLen As Integer = CalFreqForIVCurv(linterm) * 2

                ' Above bin 2000, the band is about 100 bins on either side of the tone. Bin 3096
                ' gives limits of 2016 and 2151, and the loop then covers bins 2996 to 3197.
                If CalFreqForIVCurv(linterm) > 2000 Then
                    Nyquist = (CalFreqForIVCurv(linterm) - 100) * ar
                    NChLen = (CalFreqForIVCurv(linterm) + 100) * ar
                End If

                If NChLen > 33000 Then
                    NChLen = 33000
                End If

                If Nyquist < 2 Then
                    Nyquist = 2
                End If

                mod1sq = 0
                mod2sq = 0
                For n = Nyquist / ar To NChLen / ar
                    mod1sq = mod1sq + iframe(n).GetModulusSquared
                    mod2sq = mod2sq + vframe(n).GetModulusSquared
                Next
                ' The band's summed power is divided by NChLen - Nyquist + 1 (7 for bin 4) and
                ' stored as 20*sqrt(log10(mean)). A mean below 1 gives a negative log and
                ' therefore NaN, which is written to the CSV unchanged.
                mod1sq = 20 * (Math.Log10(mod1sq / (NChLen - Nyquist + 1)) ^ 0.5)
                mod2sq = 20 * (Math.Log10(mod2sq / (NChLen - Nyquist + 1)) ^ 0.5)

                'Print Out I-V Curve for different frequencies
                If linterm = 0 Then
                    ' File number 15 is opened on the first tone and gets one row per tone; it is
                    ' closed after the loop or at GETOUT.
                    FileOpen(15, DataStoreRoot & "\Cal\" & "I-V" & ChNum.ToString & "_.csv", OpenMode.Output)
                    WriteLine(15, "Bin", "Freq", "CurrRMS", "VoltRMS", "IValRMS", "VValRMS")
                End If

                ' The Bin and Freq columns hold the bin number and its frequency in hertz. The
                ' four level columns hold the dB values computed above.
                WriteLine(15, linterm.ToString, CalFreqForIVCurv(linterm) * ar, Irmsdb.ToString("0.000"), Vrmsdb.ToString("0.000"), mod1sq.ToString("0.000"), mod2sq.ToString("0.000"))

                ' In row 1, the voltage gain is 2/Vrms and the current gain is
                ' (2/CalLoadImp)/Irms. Both turn a recorded RMS into a level referenced to 2, with
                ' the current gain scaled through the calibration load.
                VEQTable(ChNum, 1, linterm) = 2 / Vrms
                IEQTable(ChNum, 1, linterm) = (2 / CalLoadImp) / Irms

                ' The debug print compares this tone's bin magnitudes with the gains stored at
                ' index 1, the second tone.
                Debug.Print("Freq:" & CalFreqReal.ToString & " V " & (20 * Math.Log10((vframe(CalFreqForIVCurv(linterm)).GetModulus / VEQTable(ChNum, 1, 1)))).ToString & " I" & (20 * Math.Log10((iframe(CalFreqForIVCurv(linterm)).GetModulus / IEQTable(ChNum, 1, 1)))).ToString)

                curr = (mod1sq * IEQTable(ChNum, 1, linterm) ^ 2) ^ 0.5
                volt = (mod2sq * VEQTable(ChNum, 1, linterm) ^ 2) ^ 0.5

                voltfreq = (Vrms / Irms)
                Zmodabs = VEQTable(ChNum, 1, linterm) / IEQTable(ChNum, 1, linterm)

                ' Zmodabs = (2/Vrms)/((2/CalLoadImp)/Irms) = CalLoadImp*Irms/Vrms, so this entry
                ' reduces to Vrms/Irms. For example, Vrms 4, Irms 2 and load 8 give gains of 0.5
                ' and 0.125, a Zmodabs of 4, and an entry of 0.25*8 = 2.
                ZEQTable(ChNum, 1, linterm) = (1 / Zmodabs) * CalLoadImp

                ' Only bin 1552 (about 1044.4 Hz) falls in this window. An entered 0.5 V adds
                ' 20*log10(2), about 6.02 dB, to the channel level, while amp 1 adds nothing.
                ' PlayTone reads this level, so tones 21 to 33 play at the adjusted volume.
                If CalFreqReal < 1100 And CalFreqReal > 900 Then
                    PTAmp1VLeveldB(ChNum) += 20 * Math.Log10(1 / amp)
                End If

            Next

            FileClose(15)

        Catch
            ' Any exception, including a bad voltage entry, logs the error, closes every open
            ' file, stops output on the channel and returns False.
            LogError("Error Generate EQ Table Error = " & VB.ErrorToString(), True, ChNum, PT.Block(ChNum))
            MsgBox("An Error Occurred in the calibration routine  Error = " & VB.ErrorToString())
            FileClose()
            StopWaves(ChNum)
            NewEQTable = False
        End Try
GETOUT:
        ' The I-V file (15) is open when a later tone ends the sweep early.
        FileClose(15)

    End Function

    ''' <summary>
    ''' Sweeps the same 34 bins as NewEQTable, but with no voltage prompt, check files or CSV. The
    ''' row 1 gains come from total FFT power between about 10 Hz and 18 kHz rather than from
    ''' time-domain RMS. Returns False only when USB is absent or an exception occurs.
    ''' </summary>
    Public Function GenerateEQTable(ByVal ChNum As Short, ByVal ActualV As Single, ByVal CalLoadImp As Single) As Boolean
        GenerateEQTable = True

        If CMonOnly Then
            GenerateEQTable = GenerateEQTableForCMonOnly(ChNum, ActualV, CalLoadImp)
            Exit Function
        End If

        Dim iamp As Single
        Dim indicator1, indicator2 As Short
        Dim crms As Single

        Dim k As UInteger
        Dim Number_Of_Pts As Integer

        Dim voltfreq, Zmodabs As Single
        Dim FN As String
        Dim CalFreqForIVCurv(33)
        Dim CalFreqReal As Single

        Dim Irms As Single
        Dim Vrms As Single
        Dim ar As Single

        'Variables for FFT
        Dim iframe() As Exocortex.DSP.Complex
        Dim vframe() As Exocortex.DSP.Complex
        Dim cnv() As Exocortex.DSP.Complex
        Dim n As Integer
        Dim ChkCals() As Short

        GenerateEQTable = True

        FN = DataStoreRoot & "\Cal\PTCalFile" & "2" & ".wav"

        Dim firstpass As Boolean = False


        'Calibration tones that will be plotted  Make sure it matches the data in the cal file
        'These will be printed out at the I-V curve data
        CalFreqForIVCurv(0) = 4
        CalFreqForIVCurv(1) = 8
        CalFreqForIVCurv(2) = 12
        CalFreqForIVCurv(3) = 16
        CalFreqForIVCurv(4) = 20
        CalFreqForIVCurv(5) = 24
        CalFreqForIVCurv(6) = 28
        CalFreqForIVCurv(7) = 32
        CalFreqForIVCurv(8) = 36
        CalFreqForIVCurv(9) = 40
        CalFreqForIVCurv(10) = 56
        CalFreqForIVCurv(11) = 76
        CalFreqForIVCurv(12) = 104
        CalFreqForIVCurv(13) = 144
        CalFreqForIVCurv(14) = 200
        CalFreqForIVCurv(15) = 280
        CalFreqForIVCurv(16) = 392
        CalFreqForIVCurv(17) = 552
        CalFreqForIVCurv(18) = 780
        CalFreqForIVCurv(19) = 1100
        CalFreqForIVCurv(20) = 1552
        CalFreqForIVCurv(21) = 2192
        CalFreqForIVCurv(22) = 3096
        CalFreqForIVCurv(23) = 4376
        CalFreqForIVCurv(24) = 6184
        CalFreqForIVCurv(25) = 7600
        CalFreqForIVCurv(26) = 9600
        CalFreqForIVCurv(27) = 12800
        CalFreqForIVCurv(28) = 16000
        CalFreqForIVCurv(29) = 19200
        CalFreqForIVCurv(30) = 22400
        CalFreqForIVCurv(31) = 25600
        CalFreqForIVCurv(32) = 28800
        CalFreqForIVCurv(33) = 32000


        'Deteremine the cal frequencies to use
        ar = 44100 / 65536

        indicator1 = 2  'These should be 2 for PT and 4 for CT
        indicator2 = 0

        Try
            'Generate IV curve and EQTable
            For linterm As Short = 0 To 33

                ' The analysis window is fixed at 65536 samples, which matches the bin spacing ar.
                Number_Of_Pts = 65536
                CalFreqReal = CalFreqForIVCurv(linterm) * ar

                'read tones back in
                ReDim iframe(Number_Of_Pts - 1)
                ReDim vframe(Number_Of_Pts - 1)
                ReDim cnv(Number_Of_Pts - 1)

                PlayTone(ChNum, CalFreqReal)
                PauseTimer(0.2)

                'Tests to see if enough data has been collected to load into FFT Array for both L and R CH
                StartCalRec(ChNum, True, Number_Of_Pts, False)

                ' Leaves with False; the rows for tones already measured keep their new values.
                If NoUSB Then StopTone(ChNum, CalFreqReal) : GenerateEQTable = False : GoTo GETOUT

                lblRecNotice.Text = "Measuring Freq: " & CalFreqReal.ToString("0.0") & "Hz"

                While ADev.CapBuf(ADev.CapDeviceForChannel(SCChan(ChNum))).Capturing
                    System.Windows.Forms.Application.DoEvents()
                End While


                StopTone(ChNum, CalFreqReal)
                LoadFFTArrayFromStereoRecBufferForCal(ChNum, Number_Of_Pts, CalFreqReal)

                ReDim ChkCals(UBound(TimeArrayRealLeft))

                'Fills up dataframe with just test points
                crms = 0
                ' In this routine, Irms and Vrms hold summed bin power; the square root is taken
                ' only when the gains are formed.
                Irms = 0
                Vrms = 0

                For n = 0 To Number_Of_Pts - 1
                    iframe(n).Re = TimeArrayRealLeft(n)
                    cnv(n).Im = 0
                    vframe(n).Re = TimeArrayRealRight(n)
                    vframe(n).Im = 0
                Next n

                'Do FFT's
                Exocortex.DSP.Fourier.FFT(iframe, Number_Of_Pts, Exocortex.DSP.FourierDirection.Forward)
                Exocortex.DSP.Fourier.FFT(vframe, Number_Of_Pts, Exocortex.DSP.FourierDirection.Forward)

                indicator2 = linterm

                IEQTable(ChNum, 0, indicator2) = CalFreqReal
                VEQTable(ChNum, 0, indicator2) = CalFreqReal
                ZEQTable(ChNum, 0, indicator2) = CalFreqReal

                ' Bins from 10/ar≈14.86 (rounded to 15) up to 18000/ar≈26749.4 (26749) are summed.
                ' Bins 4, 8 and 12, and bins 28800 and 32000, lie outside this range, so for those
                ' tones their own bin is not included.
                For n = 10 / ar To 18000 / ar
                    Irms = Irms + iframe(n).GetModulusSquared
                    Vrms = Vrms + vframe(n).GetModulusSquared
                Next

                ' Each gain is the reciprocal of the square root of the summed power, so a
                ' recording with twice the amplitude gets half the gain. Zero summed power divides
                ' by zero and gives Infinity in Single arithmetic.
                IEQTable(ChNum, 1, linterm) = 1 / (Irms) ^ 0.5
                VEQTable(ChNum, 1, linterm) = 1 / (Vrms) ^ 0.5

                'Find voltage at fundamental
                voltfreq = vframe(CalFreqForIVCurv(linterm)).GetModulus / iframe(CalFreqForIVCurv(linterm)).GetModulus
                ' With summed powers, the voltage gain over the current gain equals
                ' sqrt(Irms/Vrms), so the entry written next is CalLoadImp*sqrt(Vrms/Irms).
                Zmodabs = VEQTable(ChNum, 1, linterm) / IEQTable(ChNum, 1, linterm)

                Debug.Print("CalFreq " & CalFreqReal.ToString & "IFFT " & iframe(CalFreqForIVCurv(linterm)).GetModulus.ToString & " IRMS " & Irms.ToString & " IEQT " & IEQTable(ChNum, 1, linterm).ToString & " VFFT " & vframe(CalFreqForIVCurv(linterm)).GetModulus.ToString & " VRMS " & Vrms.ToString & " VEQT " & VEQTable(ChNum, 1, linterm).ToString)

                ZEQTable(ChNum, 1, linterm) = (1 / Zmodabs) * CalLoadImp

            Next

            ' After the sweep, each of the 34 impedance entries is replaced by iamp divided by the
            ' value computed in the loop.
            For k = 0 To 33
                ZEQTable(ChNum, 1, k) = (iamp / ZEQTable(ChNum, 1, k))
            Next

            lblRecNotice.Text = "Saving EQ Tables"

        Catch
            ' This is the same recovery as in NewEQTable: log the error, close all files, stop the
            ' channel and return False.
            LogError("Error Generate EQ Table Error = " & VB.ErrorToString(), True, ChNum, PT.Block(ChNum))
            MsgBox("An Error Occurred in the calibration routine  Error = " & VB.ErrorToString())
            FileClose()
            StopWaves(ChNum)
            GenerateEQTable = False
        End Try
' The no-USB exit jumps here, skipping the impedance pass that follows the loop.
GETOUT:

    End Function
End Class
