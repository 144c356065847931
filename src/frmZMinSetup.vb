' Finds the frequency of minimum impedance on a chosen channel by playing a looping tone,
' recording it, and comparing the right and left recorded energies scaled by equalisation look-up
' values. The load handler lists eligible channels. Button1 checks the inputs and starts GetZMin,
' which calls PlayZMinTestSignal for each probed bin and narrows the frequency range pass by pass.
' Button3 asks for an abort by setting its own caption to "Aborting", and the sweep loop checks
' that caption between tones. Button2 copies the displayed result into PTBlock.
Option Explicit On

Imports Microsoft.DirectX
Imports Microsoft.DirectX.DirectSound

Public Class frmZMinSetup

    ''' <summary>
    ''' Channels whose block is ZMinBlock are listed 1-based, so Button1 and Button3 subtract 1 to
    ''' get the zero-based index back.
    ''' </summary>
    Private Sub frmZMinSetup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim chan As Short
        For chan = 0 To maxchannels - 1
            If PT.Block(chan) = ZMinBlock Then
                cmbAvailableChannels.Items.Add((chan + 1).ToString)
            End If
        Next chan
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim MinZ As Single

        If cmbAvailableChannels.Text = "" Then
            frmMyOKBox.Label1.Text = "First select the channel to grap ZMin from" & cmbAvailableChannels.Text
            frmMyOKBox.Show()
        ElseIf Val(txtZMinTestVoltage.Text) <= 0 Then
            frmMyOKBox.Label1.Text = "Invalid Test Voltage"
            frmMyOKBox.Show()

        ElseIf Val(txtMinFreq.Text) <= 0 Then
            frmMyOKBox.Label1.Text = "Invalid Min Search Range"
            frmMyOKBox.Show()
        ElseIf Val(txtMaxFreq.Text) <= Val(txtMinFreq.Text) Then
            frmMyOKBox.Label1.Text = "Invalid Max Search Range"
            frmMyOKBox.ShowDialog()
        Else
            frmMyMsgBox.Label1.Text = "Make Sure The DUT is Setup On Channel " & cmbAvailableChannels.Text
            If Not frmMyMsgBox.IsHandleCreated Then
                frmMyMsgBox.ShowDialog()
            End If

            ' The sweep runs only if the prompt left CancelSweep unset; resetting it here means a
            ' cancel affects just this click.
            If CancelSweep Then
                CancelSweep = False
            Else
                Button1.Enabled = False
                Button3.Text = "Abort"

                ' The second argument receives the frequency of the minimum; the returned
                ' impedance is discarded because GetZMin already writes both values to the labels.
                GetZMin(Val(cmbAvailableChannels.Text) - 1, MinZ)

                Button1.Enabled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Writes SigLength stereo frames of a cosine at TestFreq to a wav file, loads it into a new
    ''' secondary buffer on the channel's play device, and loops it until StopTestSignal is called.
    ''' </summary>
    Public Sub PlayZMinTestSignal(ByVal SigLength As Long, ByVal Ch As Short, ByVal TestFreq As Single)

        Dim TestSignal(2 * SigLength) As Short
        Dim TestSignalFile As String = DataStoreRoot & "\PTSetup\ZMinTone.wav"

        Dim Chan As Integer
        Dim i As Long
        Dim BinSize As Single
        Dim CVar() As Exocortex.DSP.Complex

        BinSize = CInt(AxisInfo.SampRate) / SigLength
        ReDim CVar(SigLength - 1)

        '   Generate the test signal (a sine wave)
        For i = 0 To SigLength - 1
            ' The phase advances 2π·TestFreq/SampRate per sample, e.g. 0.1309 rad for 1000 Hz at
            ' 48000 Hz; a peak of 32766 stays within Short range.
            TestSignal(2 * i) = Math.Cos((6.283185308 * TestFreq) * i / CInt(AxisInfo.SampRate)) * 32766
            TestSignal(2 * i + 1) = TestSignal(2 * i)
            CVar(i).Re = TestSignal(2 * i)
        Next
        WriteWaveFile(SigLength, 2, TestSignal, TestSignalFile)

        'Kill Existing Sound Buffer
        Play_Rec.ADev.PlayBuf(Play_Rec.ADev.PlayDeviceForChannel(Ch)) = New _
                        SecondaryBuffer(TestSignalFile, Play_Rec.ADev.PlayBufdesc, _
                        Play_Rec.ADev.PlayDevice(Play_Rec.ADev.PlayDeviceForChannel(Ch)))
        ' Even channels are panned fully left and odd channels fully right, in DirectSound pan
        ' units of ±10000.
        If Ch Mod 2 = 0 Then
            Play_Rec.ADev.PlayBuf(Play_Rec.ADev.PlayDeviceForChannel(Ch)).Pan = -10000
        Else
            Play_Rec.ADev.PlayBuf(Play_Rec.ADev.PlayDeviceForChannel(Ch)).Pan = 10000
        End If
        ' DirectSound volume is in hundredths of a dB: 2 V gives 6.02 dB, so with PTAmp1VLeveldB
        ' of -20 the setting is CInt(100·(6.02-20+3)) = -1098.
        Play_Rec.ADev.PlayBuf(Play_Rec.ADev.PlayDeviceForChannel(Ch)).Volume = _
            CInt(100 * (20 * Math.Log10(Val(txtZMinTestVoltage.Text)) + PTAmp1VLeveldB(Ch) + 3))
        If Not PTDBug And Not PTDBug2 Then
            Play_Rec.ADev.PlayBuf(Play_Rec.ADev.PlayDeviceForChannel(Ch)).Play(0, BufferPlayFlags.Looping)
        End If
        ' Gives playback time to start before the caller begins recording.
        PauseTimer(0.1)

    End Sub

    Public Function GetZMin(ByVal ChNum As Short, ByRef ZMinFreq As Single) As Single

        Dim BinNumZmin As UInt32
        Dim Chan As Boolean

        If ChNum Mod 2 = 0 Then
            Chan = True
        Else
            Chan = False
        End If

        Dim N As Integer = 8192
        Dim HD2 As Single

        Dim SweepResult As Single
        ' Sentinel larger than any expected result, so the first measured value becomes the
        ' running minimum.
        Dim ResultHolder As Single = 100000
        Dim MinZ As Single

        Dim RecLength As Integer
        Dim TimeArray() As Short
        Dim CVar() As Exocortex.DSP.Complex

        N = PT.RecSamples(PT.Block(ChNum))

        ReDim TimeArray(N - 1)
        ReDim CVar(N - 1)
        RecLength = 2 * N

        '   Fill the look-up tables of voltage and current correction factors
        '   with values to be interpolated linearly from the lowest harmonic to _
        '   10 times the highest harmonic.

        FillEQLookUpTable(ChNum, N)

        Dim BinSize As Single

        ' For example, 48000 Hz over N = 8192 gives bins of about 5.86 Hz.
        BinSize = CInt(AxisInfo.SampRate) / N

        Dim BinNum As Integer
        Dim BinNumMin As UInt32
        Dim MinSearchBin As UInt32
        Dim MaxFreq As UInt32
        Dim MaxSearchBin As UInt32

        'Find the Min Freq of the Search
        BinNumMin = Math.Floor(Val(txtMinFreq.Text) / BinSize)
        MinSearchBin = BinNumMin

        'Find the Max Freq of the Search
        MaxFreq = Math.Ceiling(Val(txtMaxFreq.Text) / BinSize)
        MaxSearchBin = MaxFreq

        'Find the size of the search window
        Dim WindowSize As Short = CInt((MaxFreq - BinNumMin) / 5)
        If WindowSize < 1 Then WindowSize = 1
        Label2.Text = "Z [Ohms]"
        lblZMin.Text = "NA"
        ' Guarantees at least two probes, at BinNumMin and BinNumMin + WindowSize.
        If MaxFreq < BinNumMin + WindowSize Then
            MaxFreq = BinNumMin + WindowSize
        End If

StartOver:
        For BinNum = BinNumMin To MaxFreq Step WindowSize
            ' Polled once per bin; the DoEvents loop during capture is what lets a Button3 click
            ' be processed mid-sweep.
            If Button3.Text = "Aborting" Then

                lblZMinFreq.Text = "NA"
                lblZMin.Text = "NA"
                Button3.Text = "Abort"

                GoTo Out
            End If

            ' RecLength/2 equals N, so the tone file is exactly as long as the recording.
            PlayZMinTestSignal(RecLength / 2, ChNum, BinNum * BinSize)

            Play_Rec.StartRec(ChNum, True, RecLength / 2, False)
            Do While Play_Rec.ADev.CapBuf(Play_Rec.ADev.CapDeviceForChannel(SCChan(ChNum))).Capturing
                Application.DoEvents()
            Loop

            frmPTCal.LoadFFTArrayFromStereoRecBufferForCal(ChNum, RecLength / 2, _
                BinNum * BinSize)

            Dim RMSLeft, RMSRight As Single
            Dim j As Integer

            RMSLeft = 0
            RMSRight = 0
            ' Sums of squares over the N samples; only their ratio is used, so no division by N is
            ' needed.
            For j = 0 To N - 1
                RMSLeft = RMSLeft + (TimeArrayRealLeft(j)) ^ 2
                RMSRight = RMSRight + (TimeArrayRealRight(j)) ^ 2
            Next

            ' The square root of the energy ratio is the voltage-to-current amplitude ratio,
            ' corrected by the channel's equalisation factors at this bin.
            SweepResult = (RMSRight / RMSLeft) ^ 0.5 * _
                VEQLookUp(ChNum, BinNum) / IEQLookUp(ChNum, BinNum)
            ' Stops early when a pass whose lower bound has moved up from the original start gives
            ' a result within 1% of the best so far.
            If Math.Abs(ResultHolder - SweepResult) / ResultHolder < 0.01 And BinNumMin > MinSearchBin Then
                GoTo Exit_Sub
            Else
                If ResultHolder > SweepResult Then
                    BinNumZmin = BinNum
                    ResultHolder = SweepResult
                    If MinZ = 0 Then
                        MinZ = ResultHolder
                    End If
                    ZMinFreq = BinNum * BinSize
                End If

            End If
            lblZMinFreq.Text = Format(BinNum * BinSize, "0.0")
            lblZMin.Text = Format(SweepResult, "0.00")
            Debug.Print(CStr(WindowSize) & " ZMF" & ZMinFreq.ToString & " ZM" & CStr(ResultHolder) & " Z" & CStr(SweepResult) & " F" & CStr(BinNum * BinSize.ToString) & " LF" & CStr(BinNumMin * BinSize) & " HF" & CStr(MaxFreq * BinSize))

            ' The tone loops, so it must be stopped before the next bin builds a new buffer.
            StopTestSignal(ChNum)
        Next BinNum

        'Recalculate BinNumMin around the Min Found
        ZMinFreq = BinNumZmin * BinSize
        ' Centres the next pass on the best bin, ±WindowSize, then clamps it to the original
        ' range.
        If BinNumZmin = BinNumMin Then
            MaxFreq = BinNumZmin + WindowSize
        ElseIf BinNumZmin = MaxFreq Then
            BinNumMin = MaxFreq - WindowSize
        Else
            BinNumMin = BinNumZmin - WindowSize
            MaxFreq = BinNumZmin + WindowSize
        End If
        If BinNumMin < MinSearchBin Then
            BinNumMin = MinSearchBin
        End If
        If MaxFreq > MaxSearchBin Then
            MaxFreq = MaxSearchBin
        End If
        ' Because CInt rounds half to even, a window of 6 becomes 3, then 2, then 1, then 0,
        ' giving four passes in total.
        WindowSize = CInt(WindowSize / 2)
        If WindowSize >= 1 Then GoTo StartOver

' The early exit jumps here and skips the per-bin stop, so the tone is stopped again.
Exit_Sub:
        StopTestSignal(ChNum)

        Label2.Text = "Zmin [Ohms]"
        GetZMin = ResultHolder
        lblZMinFreq.Text = Format(ZMinFreq, "0.0")
        lblZMin.Text = Format(ResultHolder, "0.00")
' An abort jumps here: the labels stay "NA" and the function returns 0.
Out:
    End Function

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' Val("NA") is 0, so empty or aborted results are not copied.
        If lblZMin.Text <> "" And Val(lblZMin.Text) <> 0 Then
            If FillZBlock = "NomImp" Then
                PTBlock.NomImp.Text = lblZMin.Text
            Else
                PTBlock.txtZMin.Text = lblZMin.Text
                PTBlock.txtZMinFreq.Text = lblZMinFreq.Text
            End If
        End If
        PTBlock.BringToFront()
        Me.BringToFront()
    End Sub

    ''' <summary>
    ''' Stops the tone right away; the sweep itself ends at its next caption check.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        StopTestSignal(Val(cmbAvailableChannels.Text) - 1)
        Button3.Text = "Aborting"
    End Sub

End Class
