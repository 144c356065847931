' Builds an EQ table for one channel by sweeping 34 test tones through it and measuring the
' recorded response. For each step the code plays a tone, records 65536 samples, takes the left or
' right recorded buffer by channel parity, runs a forward FFT and stores the frequency and an EQ
' value in IEQTable. Play_Rec owns the recording and the capture state polled here, while
' LoadFFTArrayFromStereoRecBufferForCal fills the shared TimeArrayRealLeft and TimeArrayRealRight
' arrays that are read afterwards. An exception ends the sweep, logs the error and returns False.
Imports Exocortex.DSP

Partial Friend Class frmPTCal
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns False when an exception is caught or no USB device is available. Row 0 of IEQTable gets the frequency and
    ''' row 1 the EQ value for each of the 34 steps.
    ''' </summary>
    Public Function GenerateEQTableForCMonOnly(ByVal ChNum As Short, ByVal ActualV As Single, ByVal CalLoadImp As Single) As Boolean
        ' Capture and FFT length; together with the 44100 Hz rate it sets the bin width that turns
        ' each CalVolts entry into a frequency.
        Const RecArrayLength As Integer = 65536
        Dim LCW1 As Single
        Dim I As Integer
        Dim II As Short, NPSD As Single
        Dim CalFFTLen As Integer
        Dim MaxSearch As Single
        Dim V As Single, NumCycles As Single
        Dim MaxPSD As Single, InnerSum As Single, IEQ As Single
        Dim CalFreqTemp As Single
        Dim Temp As Single
        Dim MicVReference As Single

        GenerateEQTableForCMonOnly = True
        GenerateEQTableForCMonOnly = True

        '      TEST COMPILE OF ACTUAL FILES
        Dim strFileNameSTGammaVals As String = DataStoreRoot + "\Cal\PTCalFile2.wav"
        Dim bDone As Boolean = False

        Dim LowReadValue As Single
        Dim y As Single
        Dim sngDVM As Single
        Dim FrequencySpacing As Single
        Dim CalVolts() As Object                    'CAL SELECTION FOR EQ TABLE CREATION
        Dim CalFreq As Single                       'WILL GIVE VALUE FROM THE CALVOLTS AND ASSIGN TO THIS
        Dim CalMonRMS As Single
        Dim CalibratedRmsValue As Single            'Scaled CM
        Dim ChanIEQCalcTable As Single

        Dim RMSValue As Single
        Dim CalFFT() As Exocortex.DSP.Complex
        Dim CalVolt() As Exocortex.DSP.Complex
        Dim ChanAGC() As Short

        ' Each entry is used as an FFT bin index, not a voltage: the loop multiplies it by the bin
        ' width, so entry 0 (bin 4) gives about 2.7 Hz and entry 33 (bin 32000) about 21533 Hz.
        ReDim CalVolts(0 To 33)
        CalVolts(0) = 4
        CalVolts(1) = 8
        CalVolts(2) = 12
        CalVolts(3) = 16
        CalVolts(4) = 20
        CalVolts(5) = 24
        CalVolts(6) = 28
        CalVolts(7) = 32
        CalVolts(8) = 36
        CalVolts(9) = 40
        CalVolts(10) = 56
        CalVolts(11) = 76
        CalVolts(12) = 104
        CalVolts(13) = 144
        CalVolts(14) = 200
        CalVolts(15) = 280
        CalVolts(16) = 392
        CalVolts(17) = 552
        CalVolts(18) = 780
        CalVolts(19) = 1100
        CalVolts(20) = 1552
        CalVolts(21) = 2192
        CalVolts(22) = 3096
        CalVolts(23) = 4376
        CalVolts(24) = 6184
        CalVolts(25) = 7600 'ttp1139
        CalVolts(26) = 9600 'ttp1139
        CalVolts(27) = 12800 'ttp 1139
        CalVolts(28) = 16000
        CalVolts(29) = 19200 'tp1118 changing frequencies for the IEQ
        CalVolts(30) = 22400 'tp1118
        CalVolts(31) = 25600 'tp1118
        CalVolts(32) = 28800 'tp1118
        CalVolts(33) = 32000 'tp1118

        ' Bin width in Hz is 44100 / 65536 ≈ 0.6729, so each tone lands exactly on one FFT bin.
        FrequencySpacing = 44100 / RecArrayLength
        Dim NumChannels As Short = 2
        Dim ChanIndex As Short = 0

        Try
            For II = 0 To 33

                CalFFTLen = RecArrayLength

                CalFreq = CalVolts(II) * FrequencySpacing

                ' Both arrays are re-created on every step so no data from the previous tone
                ' reaches this FFT.
                ReDim CalVolt(0 To CalFFTLen - 1)
                ReDim CalFFT(0 To CalFFTLen - 1)

                PlayTone(ChNum, CalFreq)

                ' The 0.2 s pause runs between starting the tone and starting the recording.
                PauseTimer(0.2)

                '------------------------------------------------------------------------------------------
                '             Current reading is done here
                '-----------------------------------------------------------------------------------------
                Call Play_Rec.StartCalRec(ChNum, True, CalFFTLen, False)
                ' The tone is stopped before returning so it does not keep playing after the sweep
                ' is abandoned.
                If NoUSB Then
                    StopTone(ChNum, CalFreq)
                    GenerateEQTableForCMonOnly = False
                    Exit Function
                End If

                lblRecNotice.Text = "Measuring Freq: " & CalFreq.ToString("0.0") & "Hz"

                ' Polls this channel's capture buffer until recording ends; DoEvents keeps the
                ' form responsive and lets the label repaint during the wait.
                Do While Play_Rec.ADev.CapBuf(Play_Rec.ADev.CapDeviceForChannel(SCChan(ChNum))).Capturing
                    Application.DoEvents()
                Loop

                StopTone(ChNum, CalFreq)
                Call LoadFFTArrayFromStereoRecBufferForCal(ChNum, CalFFTLen, CalFreq)

                ReDim ChanAGC(0 To UBound(TimeArrayRealLeft))
                LowReadValue = 0
                RMSValue = 0
                CalibratedRmsValue = 0
                ' Even channel numbers take the left recorded buffer and odd ones take the right.
                If ChNum Mod 2 = 0 Then
                    For I = 0 To (CalFFTLen - 1)
                        CalFFT(I).Re = TimeArrayRealLeft(I)
                        CalVolt(I).Im = 0
                    Next
                Else
                    For I = 0 To (CalFFTLen - 1)
                        CalFFT(I).Re = TimeArrayRealRight(I)
                        CalVolt(I).Im = 0
                    Next
                End If

                Fourier.FFT(CalFFT, CalFFTLen, FourierDirection.Forward)
                IEQTable(ChNum, 0, II) = CalFreq
                ChanIEQCalcTable = 0
                'FOR VOLTAGE SPECTRUM OF THE CHANNEL CONTROLLED
                For I = CInt(2 / FrequencySpacing) To CInt(22000 / FrequencySpacing)
                    ChanIEQCalcTable = ChanIEQCalcTable + CalFFT(I).GetModulusSquared()
                Next I

                ' The EQ value is the reciprocal of the square root of that power sum, divided by
                ' the load impedance; a sum of 4 with CalLoadImp 8 gives 1/2/8 = 0.0625. A zero
                ' sum gives infinity rather than an exception.
                IEQTable(ChNum, 1, II) = 1 / Math.Pow(ChanIEQCalcTable, 0.5) / CalLoadImp

                ' Does not use the ImpedanceRange array and table here on purpose
                Debug.Print("CalFreq " & CalFreq.ToString & "IFFT " & CalFFT(CInt(CalVolts(II))).GetModulus.ToString & " IRMS " & CalibratedRmsValue.ToString & " IEQT " & IEQTable(ChNum, 1, II).ToString)

            Next
            lblRecNotice.Text = "Saving EQ Tables"
        Catch
            LogError("Error Generate EQ Table Error = " & ErrorToString(), True, ChNum, PT.Block(ChNum))
            MsgBox("An Error Occurred in the calibration routine  Error = " & ErrorToString())
            ' Closes any open files and stops playback on the channel so a failed step leaves no
            ' tone running before False is returned.
            FileClose()
            Play_Rec.StopWaves(ChNum)
            GenerateEQTableForCMonOnly = False
        End Try

    End Function

End Class
