' Measures a channel's response in third-octave steps and turns it into equalisation factors. Each
' step plays a tone, records it, takes the RMS of the captured samples and stores the frequency
' and RMS in IEQTable. Each RMS is then replaced by the mean RMS of indices 9 to 14 divided by
' that RMS. On failure the routine logs, stops output and returns False.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports LifeTest.UnitCollection
Imports LifeTest.GlobalsMod
Imports System.Runtime.InteropServices
Imports Microsoft.DirectX.DirectSound
Imports Exocortex.DSP
Imports System.Management


Partial Friend Class frmPTCal
    Inherits System.Windows.Forms.Form



#Region "ExploreMyOldFFTCalCode"
    Public Function GenerateEQTableForCMonOnlyOld(ByVal ChNum As Short, ByVal ActualV As Single, ByVal CalLoadImp As Single) As Boolean

        'This routine generates a set of eq. factors for 3rd octave bands
        Dim CalFreq As Single
        Dim k As UInt32
        Dim I_Index As Short
        Dim NoErrors As Boolean = True
        Dim FreqStep As Single
        Dim BinC As Short
        Dim Binn As Integer
        Dim FFTPoints As Integer
        Dim AvSum As Single
        Dim SumSquare As Single

        ' Frequencies are snapped to multiples of this 44100/8192 step, about 5.383 Hz.
        FFTPoints = 8192
        FreqStep = 44100 / FFTPoints
        BinC = 1
        I_Index = 0

        Try
            CalFreq = 2.6916504
            ' 88200/CalFreq is two cycles at 44100 samples per second: 2.6916504 Hz gives 32768
            ' points.
            FFTPoints = CInt(88200 / CalFreq)
            Do While CalFreq <= 22000
                PlayTone(ChNum, CalFreq)
                GlobalsMod.PauseTimer(0.2)
                Play_Rec.StartCalRec(ChNum, True, FFTPoints, False)
                lblRecNotice.Text = "Measuring Freq: " & CalFreq.ToString("0.0") & "Hz"
                ' Pumping UI messages until capture ends ensures the tone stops and the buffer is
                ' read only after recording completes.
                Do While Play_Rec.ADev.CapBuf(Play_Rec.ADev.CapDeviceForChannel(GlobalsMod.SCChan(ChNum))).Capturing
                    Application.DoEvents()
                Loop
                StopTone(ChNum, CalFreq)
                LoadFFTArrayFromStereoRecBufferForCal(ChNum, FFTPoints, CalFreq)
                SumSquare = 0
                ' Even channels use the left time array, odd channels the right.
                If ChNum Mod 2 = 0 Then
                    For Binn = 0 To FFTPoints - 1
                        SumSquare = SumSquare + GlobalsMod.TimeArrayRealLeft(Binn) ^ 2
                    Next
                Else
                    For Binn = 0 To FFTPoints - 1
                        SumSquare = SumSquare + GlobalsMod.TimeArrayRealRight(Binn) ^ 2
                    Next
                End If
                GlobalsMod.IEQTable(ChNum, 0, I_Index) = CalFreq
                GlobalsMod.IEQTable(ChNum, 1, I_Index) = (SumSquare / FFTPoints) ^ 0.5
                ' The next third octave is the cube root of two higher, snapped to a bin:
                ' 2.69*1.26≈3.39 Hz rounds to bin 1, which is raised to 2, giving 10.77 Hz and
                ' 8192 points.
                CalFreq = CalFreq * 1.2599210498948732
                BinC = CShort(Math.Round(CalFreq / FreqStep, 0))
                If BinC = 1 Then BinC = 2
                CalFreq = BinC * FreqStep
                FFTPoints = CInt(88200 / CalFreq)
                ' Snapped, 88200/CalFreq equals 16384/BinC. For BinC 20 that is 819, doubled to
                ' 1638, then 3276.
                Do While FFTPoints < 2000
                    FFTPoints = FFTPoints * 2
                Loop
                I_Index = I_Index + 1
            Loop

            For I_Index = 9 To 14
                AvSum = AvSum + GlobalsMod.IEQTable(ChNum, 1, I_Index)
            Next
            AvSum = AvSum / 6
            For k = 0 To 33
                ' A band measuring below the reference level gets a factor above 1.
                GlobalsMod.IEQTable(ChNum, 1, k) = AvSum / GlobalsMod.IEQTable(ChNum, 1, k)
                Debug.Print(GlobalsMod.IEQTable(ChNum, 1, k).ToString("0.00000"))
            Next

            lblRecNotice.Text = "Saving EQ Tables"
            If GlobalsMod.PT.TroubleShooting Then
                FileOpen(15, GlobalsMod.DataStoreRoot & "\Cal\Third Octave EQ Factors x" & ChNum.ToString() & ".csv", OpenMode.Output)
                WriteLine(15, "Bin", "Freq", "IEQTable")
                For k = 0 To 33
                    If GlobalsMod.PT.TroubleShooting Then
                        WriteLine(15, k.ToString(), Format(GlobalsMod.IEQTable(ChNum, 0, k), "0.000"), Format(GlobalsMod.IEQTable(ChNum, 1, k), "0.000"))
                    End If
                Next
                FileClose(15)
            End If
        Catch ex As Exception
            GlobalsMod.LogError("Error Generate EQ Table Error = " & ErrorToString(), True, ChNum, GlobalsMod.PT.Block(ChNum))
            MsgBox("An Error Occurred in the calibration routine  Error = " & ErrorToString())
            ' Closing with no argument also closes file 15 if writing failed part way.
            FileClose()
            Play_Rec.StopWaves(ChNum)
            NoErrors = False
        End Try

        Return NoErrors
    End Function

#End Region

End Class
