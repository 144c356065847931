Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.Win32
Imports System.Management
Imports System.Security
Imports System.Runtime.InteropServices
Imports System.Diagnostics
Imports System.IO
Imports Microsoft.DirectX
Imports Microsoft.DirectX.DirectSound
Imports Microsoft.VisualBasic.Compatibility
Imports System.Threading
Imports System.DateTime
Imports FTChipIDNet
Imports System.Drawing.Printing
Partial Friend Class PTMainForm
    Inherits System.Windows.Forms.Form
    'Data Arrays for holding soundspeed data
    Dim RecordingChannel As Boolean

    Public Sub PlayMTandGetFFTDataForSSP(ByVal chn As Short, ByVal StartUpOnly As Boolean, ByVal BothChannels As Boolean)
        Dim Error1 As Boolean
        Dim SSPFileName As String
        Dim i As Integer
        Dim received1(PT.MTRecLength(PT.Block(chn)) - 1) As Short
        Dim received2(PT.MTRecLength(PT.Block(chn)) - 1) As Short
        Dim received3(PT.MTRecLength(PT.Block(chn)) - 1) As Short
        Dim received4(PT.MTRecLength(PT.Block(chn)) - 1) As Short
        Dim rch As Single
        Dim IsMTRecording As Boolean
        Dim SwVolt1, SwVolt2, SwVolt3, SwVolt4 As Single
        Dim SavedResponseFileName As String
        Dim delsecs As Single
        Dim savedbuffervolume As Single
        Dim FFTData() As Exocortex.DSP.Complex
        Dim StartTime As Long
        Dim TimedOut As Boolean

        'rch is the reference channel number.
        ' If it is an odd number then this is an odd channel and the reference channel is one number less than chn.
        If chn Mod 2 = 0 Then
            rch = chn
        Else
            rch = chn - 1
        End If

        If chn = 3 Or chn = 1 Then
            chn = chn
        End If

        Try
            SavedResponseFileName = ADev.WaveFiles(ADev.PlayDeviceForChannel(chn))
            If BothChannels Then
                ' Str adds a leading space to positive numbers, so the name keeps it: rch = 4
                ' gives "Ch 5(MT)_ 6(MT).wav".
                SSPFileName = DataStoreRoot & "\PTest Signals\MT\Ch" & Str(rch + 1) & "(MT)_" & Str(rch + 2) & "(MT).wav"
                PlaySSPSignal(rch) = True
                PlaySSPSignal(rch + 1) = True
            Else
                If chn Mod 2 = 0 Then
                    SSPFileName = DataStoreRoot & "\PTest Signals\MT\Ch" & Str(rch + 1) & "(MT)_" & Str(rch + 2) & ".wav"
                    PlaySSPSignal(chn) = True
                    If StartUpOnly Then
                        MuteChannel(chn + 1) = True
                    End If
                    rch = chn
                Else
                    ' For an odd channel the name uses the pair's numbers like the even branch, so
                    ' chn 5 gives "Ch 5_ 6(MT).wav".
                    SSPFileName = DataStoreRoot & "\PTest Signals\MT\Ch" & Str(rch + 1) & "_" & Str(rch + 2) & "(MT).wav"
                    PlaySSPSignal(chn) = True
                    If StartUpOnly Then
                        MuteChannel(chn - 1) = True
                    End If
                    rch = chn - 1
                End If
            End If
            'Set initial delay value to zero and check to see if any SSP is being recorded
            'If so, delay group of SSP recording of chn by 0.4 sec so that tones dont overload system.
            delsecs = 0.0
            ' Either channel in progress adds the 0.4 s delay. For the second channel this happens
            ' only when its relay was not yet closed.
            If PT.ChStatus(rch) = PTStatus.InProgress Then
                'Check to see if relay is already set to Recording Voltage and Current.  If not, then do so.
                If Not RelayIsClosed(rch) Then
                    Call SetRelayToRecVandI(rch)
                End If
                delsecs = 0.4
            End If
            If PT.ChStatus(rch + 1) = PTStatus.InProgress Then
                'Check to see if relay is already set to Recording Voltage and Current.  If not, then do so.
                If Not RelayIsClosed(rch + 1) Then
                    Call SetRelayToRecVandI(rch + 1)
                    delsecs = 0.4
                End If
            End If
            'Group of SSP measurements to allow recording to start on the first group of SSP Recording is delayed by 0.4 sec to accomodate SSP tones.
            'No delay for subsequent groups of SSP measurements.
            Call PauseTimer(delsecs)

            'Stop any channel that is still playing anything before starting to play new signal 9 needed to unfreeze antialiasing filter).
            'Note must save response time file name in order to be able to restore it after stopping play of mt file.
            'Note that MT only plays on even channels so have to switch chn if its an odd channel.
            'For all Play waves routines, Change status to DutyOff if ChStatus was DutyOff.
            If Not ADev.PlayBuf(ADev.PlayDeviceForChannel(rch)) Is Nothing Then
                savedbuffervolume = CType(ADev.PlayBuf(ADev.PlayDeviceForChannel(rch)), DirectSound.Buffer).Volume
            End If
            StopWaves(chn)
            ADev.WaveFiles(ADev.PlayDeviceForChannel(chn)) = SSPFileName
            ' Status is raised to InProgress just for this PlayWaves call, then put back so the
            ' channel stays duty-off afterwards.
            If PT.ChStatus(chn) = PTStatus.DutyOff Then
                PT.ChStatus(chn) = PTStatus.InProgress
                PlayWaves(chn, "F")
                PT.ChStatus(chn) = PTStatus.DutyOff
            Else
                PlayWaves(chn, "G")
            End If
            ' Lets playback settle for 0.3 s before any recording starts.
            Call PauseTimer(0.3)

            'Start recording on channel
            If PT.ChStatus(rch) = PTStatus.InProgress Then
                SSPStartRec(rch, True, PT.MTRecLength(PT.Block(rch)), False)
            End If
            'Start recording on the "Invert of this channel as well if running in Sim Channels mode and this channel is in progress.
            'Note that if the reference channel number is the same as the active channel that means that we are doing sensor measurements with
            'just sensors on even channels so we should not then have a channel for the invert of this sensor running.
            If Not PTDBug And NoUSB Then Exit Sub
            If PT.ChStatus(rch + 1) = PTStatus.InProgress Then
                SSPStartRec(rch + 1, True, PT.MTRecLength(PT.Block(rch + 1)), False)
                'Now start recording on other channel again for oscilloscope (thought this was needed to sync starts on oscilloscope but unclear it was).
                If PT.ChStatus(rch) = PTStatus.InProgress Then SSPStartRec(rch, True, PT.MTRecLength(PT.Block(rch)), False)
            End If

            If Not (chn >= ActualCh And SimCh9to25) Then
beep300:        StartTime = CLng(VB.Timer)
                ' Waits up to about 5 s for capture to finish. The first timeout sets Error1 and
                ' restarts the wait once, so the total is about 10 s. A second timeout restores the
                ' saved wave file and test signal, clears the SSP and mute flags and leaves.
                Do While ADev.MTCapBuf(ADev.CapDeviceForChannel(SCChan(chn))).Capturing
                    My.Application.DoEvents()
                    If VB.Timer - StartTime > 5 Then
                        If Not Error1 Then
                            Error1 = True
                            GoTo beep300
                        End If
                        TimedOut = True
                        GoTo RestoreSignal
                    End If
                Loop
                If BothChannels Then
                    ' This second wait gives up after about 5 s.
                    StartTime = CLng(VB.Timer)
                    Do While ADev.MTCapBuf(ADev.CapDeviceForChannel(SCChan(rch + 1))).Capturing
                        My.Application.DoEvents()
                        If VB.Timer - StartTime > 5 Then Exit Do
                    Loop
                End If

                'Get data overlap test buffer back from device
                Call LoadFFTArrayFromMTSSPRecording(chn, received1, "I")
                Call LoadFFTArrayFromMTSSPRecording(chn, received3, "V")
                ' When chn + 1 is not in progress, received2 and received4 stay all zeros and are
                ' still transformed if BothChannels is set.
                If (BothChannels And PT.ChStatus(chn + 1) = PTStatus.InProgress) Then Call LoadFFTArrayFromMTSSPRecording(chn + 1, received2, "I")
                If (BothChannels And PT.ChStatus(chn + 1) = PTStatus.InProgress) Then Call LoadFFTArrayFromMTSSPRecording(chn + 1, received4, "V")
            End If

            'Now set volume back to original value and reset wave file to sinusoidal test tone
            'Only restart test for blocks that were in progress.
RestoreSignal:
            ADev.WaveFiles(ADev.PlayDeviceForChannel(chn)) = SavedResponseFileName
            If Not StartUpOnly And (PT.ChStatus(chn) = PTStatus.InProgress Or PT.ChStatus(chn + 1) = PTStatus.InProgress Or PT.ChStatus(NextCh(chn)) = PTStatus.InProgress) Then
                'Stop Signal from playing
                StopWaves(chn)
                PlaySSPSignal(rch) = False
                PlaySSPSignal(rch + 1) = False
                'Then restore volume level back to original value.
                SetDeviceOutputLevels(Math.Floor(rch / 2))

                If chn = rch Then
                    PlayWaves(rch, "H")
                Else
                    PlayWaves(chn, "I")
                End If

                ' IsMTRecording is always the opposite of VandI.
                If VandI = False Then IsMTRecording = True Else IsMTRecording = False
                If StartUpOnly = False Then
                    'Record V&I waveforms again
                End If
                If PT.ChStatus(rch) = PTStatus.InProgress Then StartRec(rch, True, PT.RecSamples(PT.Block(rch)), IsMTRecording)
                If PT.ChStatus(rch + 1) = PTStatus.InProgress Then StartRec(rch + 1, True, PT.RecSamples(PT.Block(rch + 1)), IsMTRecording)
                If PT.ChStatus(NextCh(rch)) = PTStatus.InProgress Then StartRec(NextCh(rch), True, PT.RecSamples(PT.Block(NextCh(rch))), IsMTRecording)
                If PT.ChStatus(NextCh(rch + 1)) = PTStatus.InProgress Then StartRec(NextCh(rch + 1), True, PT.RecSamples(PT.Block(NextCh(rch + 1))), IsMTRecording)
                ' Index is chn / 2 rounded down: chn 5 gives slot 2.
                LastRecStart(Math.Floor(chn / 2)) = 0
            Else
                StopWaves(chn)
            End If

            'Clear out options that only last for one record
            For k As Short = 0 To maxchannels
                MuteChannel(k) = False
                PlaySSPSignal(k) = False
            Next
            If TimedOut Then Exit Sub

            'Set up array for holding digital die power signal
            ReDim FFTData(PT.MTRecLength(PT.Block(chn)) - 1)
            For i = 0 To PT.MTRecLength(PT.Block(chn)) - 1
                IFFTData(i).Re = received1(i) * SSPWindow(i)
                IFFTData(i).Im = 0
                VFFTData(i).Re = received3(i) * SSPWindow(i)
                VFFTData(i).Im = 0
            Next
            'Then take fft
            Call Exocortex.DSP.Fourier.FFT(IFFTData, PT.MTRecLength(PT.Block(chn)), Exocortex.DSP.FourierDirection.Forward)
            Call Exocortex.DSP.Fourier.FFT(VFFTData, PT.MTRecLength(PT.Block(chn)), Exocortex.DSP.FourierDirection.Forward)
            'Now set up array for holding Invert signal if running with Sim Channels
            If BothChannels Then
                ' This loop uses the length of chn + 1's block, while received2 and received4 are
                ' sized from chn's block, so both blocks need the same MTRecLength.
                For i = 0 To PT.MTRecLength(PT.Block(chn + 1)) - 1
                    IFFTData2(i).Re = received2(i) * SSPWindow(i)
                    IFFTData2(i).Im = 0
                    VFFTData2(i).Re = received4(i) * SSPWindow(i)
                    VFFTData2(i).Im = 0
                Next
                'Then take fft
                Call Exocortex.DSP.Fourier.FFT(IFFTData2, PT.MTRecLength(PT.Block(chn)), Exocortex.DSP.FourierDirection.Forward)
                Call Exocortex.DSP.Fourier.FFT(VFFTData2, PT.MTRecLength(PT.Block(chn)), Exocortex.DSP.FourierDirection.Forward)
            End If
        Catch
            LogError("Recording for SSP Meaurement on channel " & chn.ToString & "  Error = " & ErrorToString(), True, chn + 1, PT.Block(chn))
            PlaySSPSignal(chn) = False
        End Try
        FileSystem.FileClose(65)
    End Sub

    Sub ReadSSPsFromFile(ByVal blk As Short)
        'This routine reads previous sound speed profiles from the file back into system memory
        'Variables for holding data as it is read in
        Dim i As Short
        Dim sspnum As Object
        Dim ss1 As Single
        Dim y As Short
        Dim Error1 As Boolean
        Dim binaryReaderIFile As System.IO.BinaryReader = Nothing

        Try
            'If the file does not exist then set the variables to indicate that no data has yet been acquired for this block.
            If Not My.Computer.FileSystem.FileExists(GlobalsMod.DataStoreRoot & "\SSP Data\" & Trim(PT.BlockName(blk)) & "-SSP.bin") Then
                PT.MaxBlockSSPMeasNum(blk) = 0
                For i = 0 To (maxchannels - 1)
                    If PT.Block(i) = blk Then
                        PT.SSPPntNumber(i) = 0
                    End If
                Next i
                Exit Sub
            End If
            'Open binary file to read SSPs from file into memory.  Format for saving is:
            '       SSPPntNumber(First up to 8 increasing order integers), followed by first parameter measurement 8 floating point values, second parameter 8 floating point values, etc. up to last sspnumber
            binaryReaderIFile = New System.IO.BinaryReader( _
                 File.Open(GlobalsMod.DataStoreRoot & "\SSP Data\" & Trim(PT.BlockName(blk)) & "-SSP.bin", FileMode.Open))
            'First read in the number of sspmeasurements for each channel of this block
            For i = 0 To (maxchannels - 1)
                If PT.Block(i) = blk Then
                    PT.SSPPntNumber(i) = binaryReaderIFile.ReadInt32
                End If
            Next i

            'Now go though and read in all of the SSP measurements saving them until the last channel
            Try
                ReDimSSPArrays()
                sspnum = 0
                Do Until binaryReaderIFile.BaseStream.Position = binaryReaderIFile.BaseStream.Length()
                    i = binaryReaderIFile.ReadInt16
                    ' Each record is an Int16 channel, an Int32 point number, then MaxSSPs + 1
                    ' singles. Subtracting sspnum moves later records down over dropped ones:
                    ' stored 10 with sspnum 1 lands in slot 9.
                    PT.SSPPntNumber(i) = binaryReaderIFile.ReadInt32 - sspnum
                    Error1 = False
                    For y = 0 To PT.MaxSSPs
                        'First get the sound speed value
                        PT.SSPs(i, y, PT.SSPPntNumber(i)) = binaryReaderIFile.ReadSingle
                        'Catch for nan errors, must be able to increment sspnumber an other wise code crashes
                        If y > 1 And PT.SSPs(i, y, PT.SSPPntNumber(i)).Equals(Single.NaN) Then
                            Error1 = True
                        End If
                    Next y
                    ' A dropped record stays in memory but is overwritten by the next record for
                    ' that slot.
                    If Error1 Then
                        sspnum = sspnum + 1
                    Else
                        'Note that when filtering the ssps are not checked for good filter so filtered values may only occur in this position
                        'Need to test that this number is larger than the previous number, if not then the filter failed to finsh before they
                        'bailed out of the system
                        If PT.SSPPntNumber(i) > 0 Then
                            ' A first value lower than the previous point's marks an unfinished
                            ' filter, so the record is dropped the same way as a NaN record.
                            If PT.SSPs(i, 0, PT.SSPPntNumber(i)) < PT.SSPs(i, 0, PT.SSPPntNumber(i) - 1) Then
                                sspnum = sspnum + 1
                            End If
                        End If
                    End If
                Loop
                binaryReaderIFile.Close()
            Catch
                ' A read failure mid-loop, including a file that ends partway through a record,
                ' keeps what was read so far and still reports a successful read.
                binaryReaderIFile.Close()
            End Try
            WriteDutyCycleFailDebug("Successful SSP Read", False, 99)
        Catch
            LogError("Read SSPs 2 Error = " & ErrorToString(), True, i + 1, PT.Block(i))
            WriteDutyCycleFailDebug("SSP Read Error", False, 99)
            If binaryReaderIFile IsNot Nothing Then binaryReaderIFile.Close()
            FileSystem.FileClose(29)
        End Try
    End Sub

    Sub LoadTHSensorDataFromFile()
        'This reads previous sensor data from the file back into system memory
        'Variables for holding data as it is read in
        Dim j As Short
        Dim i As Short
        Dim Humid1, Temp1 As Single
        Dim TNum As Long

        If PT.TestStatus = TestState.Stopped Then
        End If
        If Not My.Computer.FileSystem.DirectoryExists(GlobalsMod.DataStoreRoot & "\Sensor Data\") Then
            Exit Sub
        End If

        ' The file per channel uses its 1-based number: j = 2 reads "<block>-3-Temps.bin".
        For j = 0 To (maxchannels - 1)
            If My.Computer.FileSystem.FileExists(GlobalsMod.DataStoreRoot & "\Sensor Data\" & Trim(PT.BlockName(PT.Block(j))) & "-" & (j + 1).ToString & "-Temps.bin") Then
                ' Any read error jumps to RTempError, which closes the reader and moves on to the
                ' next channel.
                On Error GoTo RTempError
                Dim binaryReaderIFile As New System.IO.BinaryReader( _
                   File.Open(GlobalsMod.DataStoreRoot & "\Sensor Data\" & Trim(PT.BlockName(PT.Block(j))) & "-" & (j + 1).ToString & "-Temps.bin", FileMode.Open))
                'First number is the size of the array
                PT.THSensorPntNum(j) = binaryReaderIFile.ReadInt32
                ' Each sensor entry is a Boolean tracking flag followed by an ID string. A
                ' mismatched ID only raises a warning, and loading goes on.
                For i = 0 To maxchannels - 1
                    'First get sensor serial number corresponding to this sensor number, 
                    'then see if this sensor number is to be tracked with the selected channel
                    'If not track sensor with this sensor number then dont put readings in associated data arrays.  Just burn reading and go to next sensor number reading.
                    PT.TrackThisSensorWithThisChannel(i, j) = binaryReaderIFile.ReadBoolean
                    THSensorID.Value = binaryReaderIFile.ReadString
                    If THSensorID.Value.Trim <> PT.THSensorID(i).Trim Then
                        MsgBox("Warning sensor name (" & THSensorID.Value.Trim & ") on sensor channel " & i.ToString & " does not match current setup (sensor ID = " & PT.THSensorID(i) & ".")
                    End If
                Next i

                'If temp samples have been acquired then read this datal
                If PT.THSensorPntNum(j) <> 0 Then
                    Call ReDimTHSensorArrays()
                    ' Each point holds one humidity value, stored under sensor index maxchannels.
                    ' Then comes one temperature per tracked sensor only, so the tracking flags
                    ' must be read before the points.
                    For TNum = 1 To PT.THSensorPntNum(j)
                        Humid1 = binaryReaderIFile.ReadSingle
                        Call SetSensorValue(j, maxchannels, TNum, Humid1)
                        For i = 0 To maxchannels - 1
                            If PT.TrackThisSensorWithThisChannel(i, j) Then
                                Temp1 = binaryReaderIFile.ReadSingle
                                Call SetSensorValue(j, i, TNum, Temp1)
                            End If
                        Next i
                    Next TNum
                End If
                binaryReaderIFile.Close()
                ' Skips the error handler so a good read does not close the reader twice.
                Continue For
RTempError:
                If binaryReaderIFile IsNot Nothing Then binaryReaderIFile.Close()
            Else
                ' A channel with no file is reset to zero points.
                PT.THSensorPntNum(j) = 0
            End If
        Next
    End Sub
End Class
