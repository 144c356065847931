' Calibrates a channel's current scale and runs the calibration form around it. PTCValOld records
' five captures of a test tone and takes a Hann-windowed FFT of each. It fits a first-order
' high-pass corner frequency by least squares and scales the corrected RMS against the known load
' voltage. It stores the corner frequency and the scale in the shared arrays CSXFmrCornerFreq and
' PTChannelIScale, and sets RecError on a capture failure. The form's load handler sizes the
' channel buttons and deletes old calibration wave files; the other handlers stop the tone on
' exit, show help and pick an amplifier response file.
Imports AxMSMAPI
Imports Microsoft.VisualBasic.Compatibility

Imports ExoCortex.DSP
Imports System.Math

Partial Friend Class frmPTCal
	Inherits System.Windows.Forms.Form

	Public WithEvents Frame1 As System.Windows.Forms.GroupBox
	Public WithEvents _Command1_1 As System.Windows.Forms.Button
	Public WithEvents _Command1_0 As System.Windows.Forms.Button
	''' <summary>
	''' Command1 groups the two command buttons by index; mnuExit_Click reads Command1(1) to find
	''' out whether the test tone is running.
	''' </summary>
	Public WithEvents Command1 As Microsoft.VisualBasic.Compatibility.VB6.ButtonArray
	''' <summary>
	''' Option1 holds one radio button per channel, 24 slots in all; frmPTCal_Load hides the slots
	''' past maxchannels.
	''' </summary>
	Public WithEvents Option1 As Microsoft.VisualBasic.Compatibility.VB6.RadioButtonArray
	Public WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnBrowseAmpFreqResp As System.Windows.Forms.Button
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents txtAmpFreqResp As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtTTFreq As System.Windows.Forms.TextBox

    ''' <summary>
    ''' Results leave through PTChannelIScale(ChNum) and CSXFmrCornerFreq(ChNum) rather than through
    ''' the function value. ActualV is the known voltage the measured tone is scaled against.
    ''' </summary>
    Public Function PTCValOld(ByVal ChNum As Short, ByVal ActualV As Single) As Single

        'This function calibrates against an 1khz test tone

        Dim FmaxOrder As Integer
        Dim i As Integer, k As UInteger, FFTFreqArrayIndex() As Single 'used to store the array index for the FreqArrayIn values (Hz)
        Dim Imag As Single, RMSVoltArray() As Single

        Dim HighIndex As Single, LowIndex As Single
        Dim ISumSq As Single
        Dim j As Short, ImagArray() As Single
        Dim FC As Single, RefV As Single
        Dim ArraySum As Single
        Dim ImagArrayMax As Double
        Dim TimeC As UInteger, SpotMeterTime As UInteger, LowestIMax As Single
        Dim BaseZeroCSX As Single
        Dim ChEven As Boolean, StopIndex As Single, Flag As Boolean
        Dim TempFc As Single
        Dim FFTFreqArray() As Exocortex.DSP.Complex, LowerFC As Single, UpperFC As Single
        Dim BinFreq As Single, SumI As Single
        Dim SumISquaredFilt As Single, dt As Single
        Dim Window() As Single, CalTestWDuration As Short
        Dim RecBufSize As Integer


        CalTestWDuration = 4

        ' Slots 1 to 5 hold one reading per pass of j; slot 0 stays unused.
        ReDim RMSVoltArray(5)
        RecError = False
        'Setup Arrays for the FFT and Frequency
        FmaxOrder = 2 ^ 15
        ReDim FFTFreqArray(FmaxOrder - 1)
        ReDim ImagArray(FmaxOrder)
        ' The capture asks for twice the FFT length, 65536 against 32768 points.
        RecBufSize = 2 * FmaxOrder
        ReDim FFTFreqArrayIndex(14)
        ReDim Window(FmaxOrder)

        ' An even ChNum sets Flag, which selects TimeArrayRealLeft; an odd ChNum selects
        ' TimeArrayRealRight.
        ChEven = CBool(ChNum Mod 2 = 0)

        If ChEven = True Then
            Flag = True
        Else
            Flag = False
        End If
        ' Starts high so the first reading becomes the minimum; SumI starts at 0 to track the
        ' maximum.
        BaseZeroCSX = 100000.0#

        ' For example, a SampRate of 44100 gives 44100 / 32768 = 1.3458251953125 Hz per bin.
        dt = AxisInfo.SampRate / FmaxOrder 'frequency resolution (Hz per bin)
        TimeC = 20 / dt
        SpotMeterTime = 1000 / dt

        SumI = 0

        'generate the Hann window

        For i = 0 To FmaxOrder - 1
            ' Hann window: 0 at i = 0, rising to 1 at i = FmaxOrder / 2.
            Window(i) = 0.5 * (1.0# - Cos(6.283185308 * (i / FmaxOrder)))

        Next

        ' At that example rate, 21.533203125 / 1.3458251953125 = 16, so entry 0 is bin 16 exactly.
        FFTFreqArrayIndex(0) = Int(21.533203125 / dt)
        FFTFreqArrayIndex(1) = Int(37.68310546875 / dt)
        FFTFreqArrayIndex(2) = Int(53.8330078125 / dt)
        FFTFreqArrayIndex(3) = Int(75.3662109375 / dt)
        FFTFreqArrayIndex(4) = Int(102.28271484375 / dt)
        FFTFreqArrayIndex(5) = Int(134.58251953125 / dt)
        FFTFreqArrayIndex(6) = Int(177.64892578125 / dt)
        FFTFreqArrayIndex(7) = Int(301.46484375 / dt)
        FFTFreqArrayIndex(8) = Int(387.59765625 / dt)
        FFTFreqArrayIndex(9) = Int(495.263671875 / dt)
        FFTFreqArrayIndex(10) = Int(629.84619140625 / dt)
        FFTFreqArrayIndex(11) = Int(802.11181640625 / dt)
        FFTFreqArrayIndex(12) = Int(1017.44384765625 / dt)
        ' Entries 13 and 14 repeat entry 0, so the lowest fit frequency counts three times in
        ' every error sum.
        FFTFreqArrayIndex(13) = FFTFreqArrayIndex(0)
        FFTFreqArrayIndex(14) = FFTFreqArrayIndex(0)

        For j = 1 To 5

            lblRecNotice.Text = "Calibrating ... " & Str(6 - j)

            Try
                ' The wait loop blocks until capture ends; DoEvents keeps the form painting
                ' meanwhile.
                StartRec(ChNum, True, RecBufSize, False)
                While ADev.CapBuf(ADev.CapDeviceForChannel(ChNum)).Capturing = True
                    Application.DoEvents()
                End While
            Catch ex As Exception
                MessageBox.Show(ex.Message, " Error Occurred while capturing cal data ", MessageBoxButtons.OK, MessageBoxIcon.Error)
                ' The jump skips every remaining pass and the final scale, so PTChannelIScale
                ' keeps its old value. CSXFmrCornerFreq may still hold a value from an earlier
                ' pass.
                RecError = True
                GoTo CleanupCalTone
            End Try

            'use the recording
            LoadFFTArrayFromStereoRecBufferForCal(ChNum, RecBufSize, 1)

            If Not My.Computer.FileSystem.DirectoryExists(DataStoreRoot & "\Cal") Then
                My.Computer.FileSystem.CreateDirectory(DataStoreRoot & "\Cal")
            End If

            If PT.TroubleShooting Then
                ' File number 15 is shared by every debug file, so each one is closed before the
                ' next is opened.
                FileOpen(15, DataStoreRoot & "\Cal\check caltime" & ChNum.ToString & ".csv", OpenMode.Output)
            End If

            If Flag Then
                For i = 0 To FmaxOrder - 1 'left Channel odd
                    FFTFreqArray(i).Re = TimeArrayRealLeft(i) * Window(i)
                    FFTFreqArray(i).Im = 0

                    If PT.TroubleShooting And i < FmaxOrder / 3 Then
                        WriteLine(15, Format(i, "0"), FFTFreqArray(i).Re.ToString) 'check

                    End If
                Next i
            Else
                For i = 0 To FmaxOrder - 1 'Right Channel Even
                    FFTFreqArray(i).Re = TimeArrayRealRight(i) * Window(i)
                    FFTFreqArray(i).Im = 0

                    If PT.TroubleShooting And i < FmaxOrder / 3 Then
                        WriteLine(15, Format(i, "0"), FFTFreqArray(i).Re.ToString) 'check

                    End If
                Next i
            End If

            If PT.TroubleShooting Then
                FileClose(15)
            End If
            ' The FFT runs in place, so FFTFreqArray then holds the spectrum instead of the
            ' windowed samples.
            Fourier.FFT(FFTFreqArray, FmaxOrder, FourierDirection.Forward)
            If PT.TroubleShooting Then
                FileOpen(15, DataStoreRoot & "\Cal\check calfreq-raw" & ChNum.ToString & ".csv", OpenMode.Output)
            End If

            For i = 0 To FmaxOrder - 1
                If PT.TroubleShooting And i < FmaxOrder / 3 Then
                    WriteLine(15, i, Format(i * dt, "0.0"), Format(20 * Log10(FFTFreqArray(i).GetModulus), "0.0")) 'check
                End If
            Next i

            If PT.TroubleShooting Then
                FileClose(15)
            End If

            ImagArrayMax = 0.0#

            Dim I_Imax As UInteger
            Dim O3Temp As Single
            Dim sumtotal As Single = 0

            LowestIMax = 1.0E+20
            ' The reference magnitude is the uncorrected bin near 1017 Hz (entry 12). For each
            ' trial FC, each fit bin is multiplied by sqrt(1 + (FC/f)^2) to undo a first-order
            ' high-pass roll-off. The squared differences from the reference are summed, and the
            ' FC with the flattest result wins.
            Imag = FFTFreqArray(FFTFreqArrayIndex(12)).GetModulus
            FC = 20.0#

            'This code locates the approximate corner frequency using 20 hz resolution
            While FC <= 200
                sumtotal = 0
                I_Imax = 0
                Do
                    O3Temp = ((1 + (FC / (FFTFreqArrayIndex(I_Imax) * dt)) ^ 2) ^ (1 / 2)) * FFTFreqArray(FFTFreqArrayIndex(I_Imax)).GetModulus
                    sumtotal += ((O3Temp - Imag) ^ 2)
                    I_Imax += 1
                Loop Until I_Imax > 14

                If sumtotal < LowestIMax Then
                    ' LowestIMax is not reset between stages, so a finer stage only moves TempFc
                    ' when it beats the best error found so far.
                    LowestIMax = sumtotal
                    TempFc = FC
                End If
                FC = FC + 20.0#
            End While

            'This code locates the approximate corner frequency using 1 hz resolution
            LowerFC = TempFc - 10.0#
            UpperFC = TempFc + 10.0#
            FC = LowerFC


            While FC <= UpperFC
                sumtotal = 0
                I_Imax = 0
                Do
                    O3Temp = ((1 + ((FC / (FFTFreqArrayIndex(I_Imax) * dt)) ^ 2)) ^ (1 / 2)) * FFTFreqArray(FFTFreqArrayIndex(I_Imax)).GetModulus

                    sumtotal += ((O3Temp - Imag) ^ 2)
                    I_Imax += 1
                Loop Until I_Imax > 14

                If sumtotal < LowestIMax Then
                    LowestIMax = sumtotal
                    TempFc = FC
                End If

                FC = FC + 1
            End While

            'This code locates the approximate corner frequence using 0.1Hz resolution
            LowerFC = TempFc - 0.5
            UpperFC = TempFc + 0.5
            FC = LowerFC

            While FC <= UpperFC
                sumtotal = 0
                I_Imax = 0
                Do
                    O3Temp = ((1 + ((FC / (FFTFreqArrayIndex(I_Imax) * dt)) ^ 2)) ^ (1 / 2)) * FFTFreqArray(FFTFreqArrayIndex(I_Imax)).GetModulus
                    sumtotal += ((O3Temp - Imag) ^ 2)
                    I_Imax += 1
                Loop Until I_Imax > 14

                If sumtotal < LowestIMax Then
                    LowestIMax = sumtotal
                    TempFc = FC
                End If
                FC = FC + 0.1F
            End While


            CSXFmrCornerFreq(ChNum) = TempFc

            Debug.Print(Format(j, "0 ") & Format(CSXFmrCornerFreq(ChNum), "0.0"))

            ' The staged search can return from 10 up to about 210.5. A value outside 10 to 200
            ' only raises a message; the value is still kept and used.
            If TempFc < 10 Or TempFc > 200 Then
                MsgBox("Problem modeling CS corner frequency.  Check hardware and I/O Setup.")

            End If

            'this code generates the corrected Freq Array
            If j = 1 Then
                FileOpen(15, DataStoreRoot & "\Cal\check cal freq-corr" & ChNum.ToString & ".csv", OpenMode.Output)
                For i = 2 To (RecBufSize / 4)
                    BinFreq = i * dt
                    ImagArray(i) = 20.0# * Log10(((1 + (CSXFmrCornerFreq(ChNum) / BinFreq) ^ 2) ^ (1 / 2)) * FFTFreqArray(i).GetModulus)
                    If i < FmaxOrder / 3 Then
                        WriteLine(15, BinFreq, ",", ImagArray(i)) 'check
                    End If
                Next
                FileClose(15)
            End If


            'This code integrates to calculate the RMS from 1000 to 22000 hz

            k = 0
            ArraySum = 0.0#
            ' Sums the power in bins 15 up to FmaxOrder / 2, each corrected by 1 + (FC/f)^2, the
            ' square of the amplitude correction. k ends at 16370, and starting at 15 keeps
            ' BinFreq nonzero.
            For i = 15 To FmaxOrder / 2
                k += 1                                                                  ' k is a count of the number of bins summed
                BinFreq = i * dt
                ArraySum += (1 + (CSXFmrCornerFreq(ChNum) / BinFreq) ^ 2) * FFTFreqArray(i).GetModulusSquared
            Next

            'Find the RMS of the reference
            RefV = CSng(((ArraySum / k) ^ (1 / 2))) 'Single value


            LowIndex = 250
            HighIndex = 450

            'This is the Math Algorithm to calibrate the load with a reference voltage of 1 khz and at 50mV
            RMSVoltArray(j) = CSng((0.25 / RefV) * ActualV)
            TimeC = 20 / dt


            ' Tracks the largest and smallest readings so the trimmed mean below can drop one of
            ' each.
            If RMSVoltArray(j) > SumI Then
                SumI = RMSVoltArray(j)
            End If

            If RMSVoltArray(j) < BaseZeroCSX Then
                BaseZeroCSX = RMSVoltArray(j)
            End If

        Next j


        'this code calculates the sum of the stable voltages
        j = 1
        Do
            ' All five readings are summed, then one highest and one lowest are taken off, so the
            ' division by 3 gives the mean of the middle three even when readings tie.
            SumISquaredFilt += RMSVoltArray(j)
            j += 1
        Loop Until j > 5
        ' For example, readings 1.0, 1.1, 1.2, 1.3 and 5.0 sum to 9.6; removing 5.0 and 1.0 leaves
        ' 3.6, and 3.6 / 3 = 1.2.
        SumISquaredFilt -= SumI + BaseZeroCSX


        StopIndex = 50.0#

        ' ArraySum here is left over from the fifth pass only.
        If ArraySum < StopIndex Then
            MsgBox("Warning the current measurement is low (Irms = " & Str(ISumSq) & ".)  Calibration may not be valid.  Check setup and Redo Calibration when ready.")
        End If

        PTChannelIScale(ChNum) = SumISquaredFilt / 3

' Reached both after a normal finish and from the capture-error jump.
CleanupCalTone:

    End Function

    Private Sub frmPTCal_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Brings the main form back in front once the calibration window closes.
        PTMainForm.BringToFront()
    End Sub

	Private Sub frmPTCal_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Dim i As Short
		Dim temp As Short

        Label1.Text = "Select the channel to calibrate and click the calibrate button to start.  Make sure no other load is connected to the LT DUT output."

        ' Buttons are numbered from BaseChannel + 1. After this loop, i equals maxchannels, so the
        ' next loop hides every slot from there to 23.
        For i = 0 To maxchannels - 1
            Option1(i).Text = "Channel " & Str(i + 1 + BaseChannel)
            Option1(i).Enabled = True
        Next i

        For temp = i To 23
            Option1(temp).Visible = False
        Next temp

        Dim oldWidth As Single = Me.Width

        ' Shrinks the frame in proportion to the channels in use; for example, 8 channels give one
        ' third of the full width.
        Frame1.Width = Frame1.Width * maxchannels / 24

        ' Places the command buttons and text boxes 10% of the frame's width past its left edge,
        ' and the labels just right of txtTestToneVolts.
        _Command1_0.Left = Frame1.Left + (Frame1.Width * 1.1)
        _Command1_1.Left = Frame1.Left + (Frame1.Width * 1.1)
        txtTestToneVolts.Left = _Command1_0.Left
        Label4.Left = txtTestToneVolts.Left + txtTestToneVolts.Width * 1.1
        txtTTFreq.Left = _Command1_0.Left
        Label5.Left = txtTestToneVolts.Left + txtTestToneVolts.Width * 1.1

        ' Sizes the form to 1.2 times the frame width plus 150.
        Me.Width() = Frame1.Width * 1.2 + 150

        'delete any pre-existing cal wavefiles

        Dim calPath As String
        Dim calFileList() As String
        Dim calFilePath As String


        calPath = DataStoreRoot & "\Cal\"
        ' Directory.GetFiles throws if the Cal folder is missing, so it is made first, as the
        ' routines that write into it do.
        If My.Computer.FileSystem.DirectoryExists(calPath) = False Then My.Computer.FileSystem.CreateDirectory(calPath)
        ' Deletes left- and right-channel wave files from earlier runs so old recordings cannot be
        ' mixed with new ones.
        calFileList = System.IO.Directory.GetFiles(calPath, "*_L.wav")

        For i = 0 To calFileList.Length - 1
            calFilePath = calFileList(i)
            System.IO.File.Delete(calFilePath)
        Next

        calFileList = System.IO.Directory.GetFiles(calPath, "*_R.wav")

        For i = 0 To calFileList.Length - 1
            calFilePath = calFileList(i)
            System.IO.File.Delete(calFilePath)
        Next


    End Sub

    Public Sub mnuExit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuExit.Click
        ' The button caption shows whether the tone is playing. Reusing the click handler stops
        ' the tone before the form closes.
        If Command1(1).Text = "Stop Test Tone" Then
            Command1_Click(Command1(1), New EventArgs())
        End If
		Me.Close()
	End Sub


    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Explains how to set the level of the first calibration tone.
        MsgBox("This value determines the level of the first of two calibration tones.  " & _
        "Start with the default value(-70 dBFS).  If the first voltage reading at the calibration load is not sufficiently above the noise floor " & _
        "(you don't see much of an increase over the no-signal condition), then increase the value " & _
        "(make it less negative, e.g change from -70dBFS to -60dBFS.)  Be careful not to make it too big - high voltage levels at the load may result!")
    End Sub

    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAmpFreqResp.CheckedChanged
        ' The file box and Browse button are usable only while the amplifier-response option is
        ' checked.
        If chkAmpFreqResp.Checked = True Then
            txtAmpFreqResp.Enabled = True
            btnBrowseAmpFreqResp.Enabled = True
        Else
            txtAmpFreqResp.Enabled = False
            btnBrowseAmpFreqResp.Enabled = False
        End If
    End Sub

    Private Sub btnBrowseAmpFreqResp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowseAmpFreqResp.Click
        ' Starts in the AmpResponse folder and lists only .csv files; a cancelled dialog leaves
        ' the text box unchanged.
        OpenFileDialog1.InitialDirectory = DataStoreRoot & "\AmpResponse"
        OpenFileDialog1.Filter = "Text Files (*.csv)|*.csv"


        If OpenFileDialog1.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            txtAmpFreqResp.Text = OpenFileDialog1.FileName
        End If

    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' Explains when to use the amplifier-response mode and what it means for the output
        ' voltage.
        MsgBox("Only check this button if the amplifier you are using does not have a flat frequency response (+/-0.3dB) " & _
        "over the bandwidth where there is significant energy in the test signal.  " & _
        "In this mode, you will be prompted for the voltage at the load at each calibration frequency.  " & _
        "This will ensure the volt/current readings are accurate.  However, though the readings will be accurate the output voltage may not be as set in the block setup.  " & _
        "LifeTest assumes the output voltage to be a linear scaling of the test signal wave file.  " & _
        "To ensure the most accurate output voltage, restrict the energy in the test signal to a frequency range where the amplifier response is flat.")
    End Sub

End Class
