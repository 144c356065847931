' Drives the test signals for paired audio channels through DirectSound. Each even channel and the
' odd channel after it share one stereo play buffer, reached through ADev.PlayDeviceForChannel,
' and all state lives in the shared ADev structure. SetWaveToPlay builds the buffer for a
' channel's wave, and the Set...OutputLevels routines turn the two channels' levels into one
' buffer Volume plus a Pan. PlayWaves, PlayPilotTone and PlaySSP_MT combine these to start
' playback, while the Stop routines halt it and keep the play position for resuming. Volumes are
' in hundredths of a decibel, so 0 is full level and -10000 is silence, and Pan runs from -10000
' (left only) to 10000 (right only); the DEBUG constant set here keeps this file's Debug.Print
' calls compiled in.
#Const DEBUG = True

Imports Microsoft.DirectX
Imports Microsoft.DirectX.DirectSound
Imports Microsoft.VisualBasic.Compatibility
Imports System.IO
Imports System.Windows.Forms.DialogResult

Partial Public Class Play_Rec
    ''' <summary>
    ''' Single shared instance holding the devices, buffers and channel maps used below; buffer
    ''' arrays are indexed by device number, so the code goes through PlayDeviceForChannel or
    ''' CapDeviceForChannel before touching a buffer.
    ''' </summary>
    Public Shared ADev As AudioDeviceStructure
    Public Shared DevInfo As DevicesCollection 'must be shared to enumerate audio devices on startup
    ''' <summary>
    ''' Capture-device list enumerated alongside DevInfo; its item index is the device number looked
    ''' up through CapDeviceForChannel when a capture device is rebuilt.
    ''' </summary>
    Public Shared CaptureDevInfo As CaptureDevicesCollection
    Public Shared DI As DeviceInformation
    Public Shared RecErrorMessage As String
    ''' <summary>
    ''' Value type; the code here always writes its members through the shared ADev field, so
    ''' changes land in that stored copy rather than in a local one.
    ''' </summary>
    Public Structure AudioDeviceStructure
        ''' <summary>
        ''' Main test-signal buffers, one per play device; both channels of a pair play through the
        ''' same buffer, with left and right balanced by Pan.
        ''' </summary>
        Dim PlayBuf() As SecondaryBuffer
        ''' <summary>
        ''' Pilot-tone buffers; PlayPilotTone and StopPilotTone reach them through
        ''' PlayDeviceForChannel, while StopWaves indexes them by channel number.
        ''' </summary>
        Dim PilotTonePlayBuf() As SecondaryBuffer
        ''' <summary>
        ''' Buffers for the SSP signal, filled by PlaySSP_MT, leveled by SetSSPDeviceOutputLevels
        ''' and released by StopSSPSignal.
        ''' </summary>
        Dim SSP_MTPlayBuf() As SecondaryBuffer
        ''' <summary>
        ''' One description shared by every SecondaryBuffer created here; DisposeDevices disposes it
        ''' along with the main buffers.
        ''' </summary>
        Dim PlayBufdesc As BufferDescription
        Dim MTCapBuf() As CaptureBuffer
        Dim MTCapBufdesc() As CaptureBufferDescription
        ''' <summary>
        ''' Capture buffers indexed by capture device number, reached as
        ''' CapDeviceForChannel(SCChan(channel)).
        ''' </summary>
        Dim CapBuf() As CaptureBuffer
        Dim CapBufdesc() As CaptureBufferDescription
        ''' <summary>
        ''' Flags passed to every looping Play call; signal-list waves pass 0 instead, so they play
        ''' once.
        ''' </summary>
        Dim SetToLoop As BufferPlayFlags
        ''' <summary>
        ''' Per-channel output volume in hundredths of a dB, as last computed by the level routines;
        ''' PlayWaves tests these against -10000 to decide whether a pair needs to play at all.
        ''' </summary>
        Dim vol() As Integer
        ''' <summary>
        ''' Wave file names indexed by play device number; PlayWaves fills an empty entry from
        ''' PT.SignalName before calling SetWaveToPlay.
        ''' </summary>
        Dim WaveFiles() As String
        ''' <summary>
        ''' Channel-to-play-device map; StopWaves skips channels mapped to 99.
        ''' </summary>
        Dim PlayDeviceForChannel() As Integer 'indicates which device number this channels 
        Dim PlayDeviceNameForChannel() As String 'indicates which device number this channels 
        Dim AllPlayDeviceNames() As String
        Dim CapDeviceForChannel() As Integer 'indicates which device number this channels 
        Dim CapDeviceNameForChannel() As String 'indicates which device number this channels 
        Dim CapDeviceName() As String
        Dim AllCapDeviceNames() As String
        Dim WaveData(,) As Short
        Dim WaveLength As Long()
        Dim NumPlayDevices As Integer
        Dim NumCapDevices As Integer
        Dim PlayDevice() As Microsoft.DirectX.DirectSound.Device
        Dim CapDevice() As Microsoft.DirectX.DirectSound.Capture
        Dim MTCapDevice() As Microsoft.DirectX.DirectSound.Capture
        ''' <summary>
        ''' Speaker configuration reapplied to a play device when
        ''' ResetandRestartAudioDeviceByChannel recreates it.
        ''' </summary>
        Dim SpkrConfig As Speakers
        Dim SamplesToRecord As Long()
        Dim MTSamplesToRecord As Long()
        Dim MTCapDeviceNum As Integer

    End Structure
    ''' <summary>
    ''' With VandI set, returns the sample count of this channel's block. Otherwise returns the
    ''' larger count of this channel and the next one, counting only channels whose status is
    ''' InProgress. For example, channel 2 in progress with 4096 samples and channel 3 in progress
    ''' with 8192 gives 8192. If neither is in progress the result is 0, the default of both locals.
    ''' </summary>
    Public Shared Function GetRecSamples(ByVal ChNumb As Short) As Integer
        'Gets number of samples to record - either SSP, or current value for current channel
        If VandI Then
            Return PT.RecSamples(PT.Block(ChNumb))
        Else
            Dim SSP_Samps As Integer
            Dim CurSamps As Integer
            If PT.ChStatus(ChNumb) = PTStatus.InProgress Then
                CurSamps = PT.RecSamples(PT.Block(ChNumb))
            End If
            If PT.ChStatus(ChNumb + 1) = PTStatus.InProgress Then
                SSP_Samps = PT.RecSamples(PT.Block(ChNumb + 1))
            End If
            If SSP_Samps > CurSamps Then Return SSP_Samps Else Return CurSamps
        End If
    End Function
    ''' <summary>
    ''' Copies the count and description of every enumerated play and capture device into ADev. The
    ''' name arrays must already be sized to hold them; any failure, such as an index past an
    ''' array's end, is logged rather than raised.
    ''' </summary>
    Public Shared Sub GetAvailableAudioDeviceInfo()
        Dim i, j As Integer
        Try
            ADev.NumPlayDevices = DevInfo.Count
            ADev.NumCapDevices = CaptureDevInfo.Count
            For i = 0 To ADev.NumPlayDevices - 1
                ADev.AllPlayDeviceNames(i) = DevInfo.Item(i).Description
                DevInfo.MoveNext()
            Next
            For i = 0 To ADev.NumCapDevices - 1
                ADev.AllCapDeviceNames(i) = CaptureDevInfo.Item(i).Description
                CaptureDevInfo.MoveNext()
            Next
        Catch ex As Exception
            LogError("Error in GetAvailableAudioDeviceInfo" & ErrorToString(), True)
        End Try

    End Sub
    ''' <summary>
    ''' Tears down and rebuilds the play and capture devices behind one channel, then restarts the
    ''' pair's wave from where it was and restarts capture. ChanLR is the even, left channel of the
    ''' pair, so channel 5 gives 4. The wave file and play position are keyed by ChanLR, while the
    ''' devices are found through ChannelNumb.
    ''' </summary>
    Public Shared Sub ResetandRestartAudioDeviceByChannel(ByVal ChannelNumb As Short)
        'This function restarts the audio devices
        Dim ChanLR As Short
        Dim WavFile As String
        Dim BufStat As Microsoft.DirectX.DirectSound.BufferStatus
        If ChannelNumb Mod 2 = 0 Then ChanLR = ChannelNumb Else ChanLR = ChannelNumb - 1
        'If playbuffer is playing, get last position in case os reinstated
        BufStat = ADev.PlayBuf(ADev.PlayDeviceForChannel(ChanLR)).Status
        If BufStat.Playing Then
            CurrentWaveFilePlayPosition(ChanLR) = ADev.PlayBuf(ADev.PlayDeviceForChannel(ChanLR)).PlayPosition
        End If
        'Dispose of the play and capture buffers for this channel
        If Not ADev.PlayBuf(ADev.PlayDeviceForChannel(ChannelNumb)) Is Nothing Then ADev.PlayBuf(ADev.PlayDeviceForChannel(ChannelNumb)).Dispose()
        If Not ADev.CapBuf(ADev.CapDeviceForChannel(SCChan(ChannelNumb))) Is Nothing Then ADev.CapBuf(ADev.CapDeviceForChannel(SCChan(ChannelNumb))).Dispose()
        'Reinitialize device(s) 
        ADev.PlayDevice(ADev.PlayDeviceForChannel(ChannelNumb)) = New Device(DevInfo.Item(ADev.PlayDeviceForChannel(ChannelNumb)).DriverGuid)
        ADev.PlayDevice(ADev.PlayDeviceForChannel(ChannelNumb)).SetCooperativeLevel(PTMainForm.Handle, CooperativeLevel.Priority)
        ADev.PlayDevice(ADev.PlayDeviceForChannel(ChannelNumb)).SpeakerConfig = ADev.SpkrConfig
        ' Capture is rebuilt the same way, with a fresh buffer made from the stored description
        ' for that capture device.
        ADev.CapDevice(ADev.CapDeviceForChannel(SCChan(ChannelNumb))) = New Capture(CaptureDevInfo.Item(ADev.CapDeviceForChannel(SCChan(ChannelNumb))).DriverGuid)
        ADev.CapBuf(ADev.CapDeviceForChannel(SCChan(ChannelNumb))) = New CaptureBuffer(ADev.CapBufdesc(ADev.CapDeviceForChannel(SCChan(ChannelNumb))), ADev.CapDevice(ADev.CapDeviceForChannel(SCChan(ChannelNumb))))
        'Restart Audio signals playing
        WavFile = DataStoreRoot & "\PTest Signals\Ch" & Str(ChanLR + 1) & "_" & Str(ChanLR + 2) & ".wav"
        ADev.PlayBuf(ADev.PlayDeviceForChannel(ChanLR)) = New SecondaryBuffer(WavFile, ADev.PlayBufdesc, ADev.PlayDevice(ADev.PlayDeviceForChannel(ChanLR)))

        ADev.PlayBuf(ADev.PlayDeviceForChannel(ChanLR)).SetCurrentPosition(CurrentWaveFilePlayPosition(ChanLR))
        ' Levels are applied before Play, so the pair starts at its computed volume and pan;
        ' Math.Floor(4 / 2) gives pair 2 for ChanLR 4.
        SetDeviceOutputLevels(Math.Floor(ChanLR / 2))
        ADev.PlayBuf(ADev.PlayDeviceForChannel(ChanLR)).Play(0, ADev.SetToLoop)
        ' Play starts first and capture follows after PauseTimer(0.2); Start(False) records
        ' without looping.
        PauseTimer(0.2)
        ADev.CapBuf(ADev.CapDeviceForChannel(SCChan(ChannelNumb))).Start(False)
    End Sub
    ''' <summary>
    ''' Replaces the channel's main play buffer with a new one holding the right wave. Nothing
    ''' happens when either debug flag is set, and an empty name only shows a message. The wave
    ''' comes from one of four sources: a long signal written from SBuff, the SSP wave under the MT
    ''' folder, a numbered variant from the signal list, or the standard pair file.
    ''' </summary>
    Public Shared Sub SetWaveToPlay(ByVal WaveFile As String, ByVal Channel As UInt16)
        'sets the wavefile used in the playbuf for the particular channel
        Dim WavFile As String
        Dim FirstCh As UInt16
        Dim TempStr() As String
        If PTDBug Or PTDBug2 Then

        Else
            ReDim TempStr(1)
            If WaveFile = "" Then
                MessageBox.Show("No Wave Set For Channel" & Channel.ToString, _
                 " Error Occured in SetWaveToPlay", System.Windows.Forms.MessageBoxButtons.OK, _
                 System.Windows.Forms.MessageBoxIcon.Error)
            Else
                Try
                    ' For a long signal, the buffer is created from the InitBuf file for this
                    ' channel, and its entire contents are then overwritten with the samples
                    ' GetSBuff placed in SBuff.
                    If LongFileInfo.TestSignalIsLong(Channel) Then
                        RedimSampBuffers(Channel)
                        GetSBuff(Channel, SBuff)
                        If Not ADev.PlayBuf(ADev.PlayDeviceForChannel(Channel)) Is Nothing Then ADev.PlayBuf(ADev.PlayDeviceForChannel(Channel)).Dispose()
                        ADev.PlayBuf(ADev.PlayDeviceForChannel(Channel)) = New SecondaryBuffer(DataStoreRoot & "\PTest Signals\InitBuf" & Channel.ToString & ".wav", ADev.PlayBufdesc, ADev.PlayDevice(ADev.PlayDeviceForChannel(Channel)))
                        ADev.PlayBuf(ADev.PlayDeviceForChannel(Channel)).Write(0, SBuff, LockFlag.EntireBuffer)
                    Else
                        If Channel = 4 Then
                            Channel = Channel
                        End If
                        If PlaySSPSignal(Channel) Then
                            ' Both channels of a pair resolve to the same file: channel 2 and
                            ' channel 3 each give "Ch 3(MT)_ 4(MT).wav", with Str's leading
                            ' spaces.
                            If Channel Mod 2 = 0 Then
                                WavFile = DataStoreRoot & "\PTest Signals\MT\Ch" & Str(Channel + 1) & "(MT)" & "_" & Str(Channel + 2) & "(MT).wav"
                            Else
                                WavFile = DataStoreRoot & "\PTest Signals\MT\Ch" & Str(Channel) & "(MT)" & "_" & Str(Channel + 1) & "(MT).wav"
                            End If
                        Else
                            'if using signal from PT2 file, need to test for letter in file name & get right wave file if yes
                            If PT2.UseSignalList(PT.Block(Channel)) Then
                                ' Any existing "-n" suffix is cut off before the list index is
                                ' appended, so "Pink-2.wav" with PlayThisSignalFromList returning
                                ' 5 becomes "Pink-5.wav"; the name is rebuilt from the first two
                                ' pieces of the split on dots.
                                TempStr = WaveFile.Split(".")
                                If TempStr(0).Contains("-") Then
                                    TempStr(0) = TempStr(0).Substring(0, TempStr(0).IndexOf("-"))
                                End If
                                WavFile = TempStr(0) & "-" & PlayThisSignalFromList(Channel).ToString & "." & TempStr(1)
                            Else
                                ' Standard pair file; as above, the even and odd channel of a pair
                                ' map to one name, such as "Ch 1_ 2.wav" for channels 0 and 1.
                                If Channel Mod 2 = 0 Then
                                    WavFile = DataStoreRoot & "\PTest Signals\Ch" & Str(Channel + 1) & "_" & Str(Channel + 2) & ".wav"
                                Else
                                    WavFile = DataStoreRoot & "\PTest Signals\Ch" & Str(Channel) & "_" & Str(Channel + 1) & ".wav"
                                End If
                            End If
                        End If
                    End If
                    ' The long-signal buffer was already built above, so only the other three
                    ' cases create a buffer from WavFile here, disposing the old one first.
                    If Not LongFileInfo.TestSignalIsLong(Channel) Then
                        If Not ADev.PlayBuf(ADev.PlayDeviceForChannel(Channel)) Is Nothing Then ADev.PlayBuf(ADev.PlayDeviceForChannel(Channel)).Dispose()
                        ADev.PlayBuf(ADev.PlayDeviceForChannel(Channel)) = New SecondaryBuffer(WavFile, ADev.PlayBufdesc, ADev.PlayDevice(ADev.PlayDeviceForChannel(Channel)))
                    End If
                Catch ex As Exception
                    ' Errors are logged with the channel as 1-based, matching the numbering in the
                    ' file names.
                    LogError("Error in SetWaveToPlay " & ErrorToString(), True, Channel + 1, PT.Block(Channel))
                End Try
            End If
        End If


    End Sub
    Sub PlayNewTestSignalOnDefaultDevice()

    End Sub
    ''' <summary>
    ''' Computes the SSP buffer's level for the pair containing Chn and writes it to the SSP buffer
    ''' on the left channel's device. It uses the same volume-and-pan scheme as
    ''' SetDeviceOutputLevels, but without the PlaySSPSignal silencing. Pairs whose left channel is
    ''' at or past ActualCh are skipped.
    ''' </summary>
    Public Shared Sub SetSSPDeviceOutputLevels(ByVal Chn As Short)
        Dim ChanLeft, ChannelRight, CurrentPan As Short, tempval As Short
        Dim CurDev As Short
        'sets the pan and vol for a device
        If Chn Mod 2 = 0 Then
            ChanLeft = Chn : ChannelRight = Chn + 1
        Else
            ChanLeft = Chn - 1 : ChannelRight = Chn
        End If
        CurDev = Math.Round(ChanLeft / 2)
        If ChanLeft >= ActualCh Then
            Exit Sub
        End If
        Try
            tempval = 0
            'this code figures out the volume settings for each channel
            'logic is confusing due to phase reversals from old tape changers.
            If PT.ChStatus(ChanLeft) = PTStatus.InProgress And PT.DutyCycleOn(ChanLeft) Then
                If CurVol(ChanLeft) < MaxVol(ChanLeft) Then
                    ADev.vol(ChanLeft) = CurVol(ChanLeft)
                Else
                    ADev.vol(ChanLeft) = MaxVol(ChanLeft)
                End If
            Else
                ADev.vol(ChanLeft) = -10000
                tempval = 10000
            End If

            ' If both channels are idle, this branch runs last, so the pan ends at -10000.
            If PT.ChStatus(ChannelRight) = PTStatus.InProgress And PT.DutyCycleOn(ChannelRight) Then
                If CurVol(ChannelRight) < MaxVol(ChannelRight) Then
                    ADev.vol(ChannelRight) = CurVol(ChannelRight)
                Else
                    ADev.vol(ChannelRight) = MaxVol(ChannelRight)
                End If
            Else
                ADev.vol(ChannelRight) = -10000
                tempval = -10000
            End If
            ' With both channels active, the pan is their difference: left -600 and right -200
            ' give a pan of 400. With the buffer Volume taken as the louder -200, DirectSound then
            ' attenuates the left side by 400 more, which restores -600 on the left.
            If tempval = 0 Then tempval = ADev.vol(ChannelRight) - ADev.vol(ChanLeft)

            ' Mutes are applied after the pan is worked out, so they override it; a muted right
            ' channel wins over a muted left because it is applied second.
            If MuteChannel(ChanLeft) Then
                ADev.vol(ChanLeft) = -10000
                tempval = 10000
            End If
            If MuteChannel(ChannelRight) Then
                ADev.vol(ChannelRight) = -10000
                tempval = -10000
            End If
            ' A stereo buffer has a single Volume, so it takes the louder channel and Pan lowers
            ' the quieter side.
            If Not PTDBug And Not PTDBug2 Then ADev.SSP_MTPlayBuf(ADev.PlayDeviceForChannel(ChanLeft)).Volume = If(ADev.vol(ChanLeft) > ADev.vol(ChannelRight), ADev.vol(ChanLeft), ADev.vol(ChannelRight))
            If Not PTDBug And Not PTDBug2 Then ADev.SSP_MTPlayBuf(ADev.PlayDeviceForChannel(ChanLeft)).Pan = tempval

        Catch ex As Exception
            LogError("Error in SetSSPDeviceOutPutLevels " & ErrorToString(), True, ChanLeft + 1, PT.Block(ChanLeft))
        End Try


    End Sub
    ''' <summary>
    ''' Sets the main test buffer's Volume and Pan for pair CurDev, whose channels are CurDev*2 and
    ''' CurDev*2+1, so pair 2 covers channels 4 and 5. A channel is audible only while it is
    ''' InProgress with its duty cycle on, not muted and not playing an SSP signal; otherwise it is
    ''' set to -10000. It also updates ADev.vol, which PlayWaves reads afterwards to decide whether
    ''' to start the buffer.
    ''' </summary>
    Public Shared Sub SetDeviceOutputLevels(ByVal CurDev As Short)
        Dim ChanLeft, ChannelRight, CurrentPan As Short, tempval As Short
        'sets the pan and vol for a device
        Dim Chn As Short
        ChanLeft = CurDev * 2 : ChannelRight = ChanLeft + 1
        If ChanLeft >= ActualCh Then
            Exit Sub
        End If
        Try
            tempval = 0
            'this code figures out the volume settings for each channel
            'logic is confusing due to phase reversals from old tape changers.
            If PT.ChStatus(ChanLeft) = PTStatus.InProgress And PT.DutyCycleOn(ChanLeft) Then
                If CurVol(ChanLeft) < MaxVol(ChanLeft) Then
                    ADev.vol(ChanLeft) = CurVol(ChanLeft)
                Else
                    ADev.vol(ChanLeft) = MaxVol(ChanLeft)
                End If
            Else
                ADev.vol(ChanLeft) = -10000
                tempval = 10000
            End If
            ' While an SSP signal plays on this channel, the main buffer is silenced on that side
            ' so only the SSP buffer is heard; StopSSPSignal clears the flag and calls back here
            ' to restore it.
            If PlaySSPSignal(ChanLeft) Then
                ADev.vol(ChanLeft) = -10000
                tempval = 10000
            End If
            If PT.ChStatus(ChannelRight) = PTStatus.InProgress And PT.DutyCycleOn(ChannelRight) Then
                If CurVol(ChannelRight) < MaxVol(ChannelRight) Then
                    ADev.vol(ChannelRight) = CurVol(ChannelRight)
                Else
                    ADev.vol(ChannelRight) = MaxVol(ChannelRight)
                End If
            Else
                ADev.vol(ChannelRight) = -10000
                tempval = -10000
            End If
            If PlaySSPSignal(ChannelRight) Then
                ADev.vol(ChannelRight) = -10000
                tempval = -10000
            End If
            ' For example, a left side silenced for SSP and a right side at -300 give pan 10000
            ' and Volume -300, so only the right side sounds.
            If tempval = 0 Then tempval = ADev.vol(ChannelRight) - ADev.vol(ChanLeft)
            If MuteChannel(ChanLeft) Then
                ADev.vol(ChanLeft) = -10000
                tempval = 10000
            End If
            If MuteChannel(ChannelRight) Then
                ADev.vol(ChannelRight) = -10000
                tempval = -10000
            End If
            ' Leaves without error when the pair has no main buffer yet; ADev.vol has already been
            ' updated by then.
            If ADev.PlayBuf(ADev.PlayDeviceForChannel(ChanLeft)) Is Nothing Then Exit Sub
            If Not PTDBug And Not PTDBug2 Then ADev.PlayBuf(ADev.PlayDeviceForChannel(ChanLeft)).Volume = If(ADev.vol(ChanLeft) > ADev.vol(ChannelRight), ADev.vol(ChanLeft), ADev.vol(ChannelRight))
            If Not PTDBug And Not PTDBug2 Then ADev.PlayBuf(ADev.PlayDeviceForChannel(ChanLeft)).Pan = tempval

        Catch ex As Exception
            LogError("Error in SetDeviceOutPutLevels " & ErrorToString(), True, ChanLeft + 1, PT.Block(ChanLeft))
        End Try


    End Sub
    ''' <summary>
    ''' Updates ADev.vol for the pair from CurVol capped by MaxVol, with no status, duty-cycle or
    ''' mute checks. It then sets the pilot-tone buffer on the left channel's device to full Volume
    ''' 0, and PlayPilotTone sets the Pan itself afterwards.
    ''' </summary>
    Public Shared Sub SetPilotToneDeviceOutputLevels(ByVal CurDev As Short)
        Dim ChanLeft, ChannelRight, CurrentPan As Short, tempval As Short
        'sets the pan and vol for a device
        Dim Chn As Short
        ChanLeft = CurDev * 2 : ChannelRight = ChanLeft + 1
        If ChanLeft >= ActualCh Then
            Exit Sub
        End If
        Try
            tempval = 0
            'this code figures out the volume settings for each channel
            'logic is confusing due to phase reversals from old tape changers.
            If CurVol(ChanLeft) < MaxVol(ChanLeft) Then
                ADev.vol(ChanLeft) = CurVol(ChanLeft)
            Else
                ADev.vol(ChanLeft) = MaxVol(ChanLeft)
            End If
            If CurVol(ChannelRight) < MaxVol(ChannelRight) Then
                ADev.vol(ChannelRight) = CurVol(ChannelRight)
            Else
                ADev.vol(ChannelRight) = MaxVol(ChannelRight)
            End If
            If ADev.vol(ChanLeft) = -10000 Then
                tempval = 10000
            ElseIf ADev.vol(ChannelRight) = -10000 Then
                tempval = -10000
            Else
                tempval = ADev.vol(ChannelRight) - ADev.vol(ChanLeft)
            End If

            If Not PTDBug And Not PTDBug2 Then ADev.PilotTonePlayBuf(ADev.PlayDeviceForChannel(ChanLeft)).Volume = 0
        Catch ex As Exception
            LogError("Error in SetDeviceOutPutLevels " & ErrorToString(), True, ChanLeft + 1, PT.Block(ChanLeft))
        End Try
    End Sub


    ''' <summary>
    ''' Disposes the shared buffer description and every channel's main buffer; both channels of a
    ''' pair map to the same buffer, so the loop can reach one buffer twice.
    ''' </summary>
    Public Shared Sub DisposeDevices()
        Dim i As Short
        ADev.PlayBufdesc.Dispose()
        For i = 0 To maxchannels - 1
            If Not ADev.PlayBuf(ADev.PlayDeviceForChannel(i)) Is Nothing Then ADev.PlayBuf(ADev.PlayDeviceForChannel(i)).Dispose()
        Next
    End Sub
    ''' <summary>
    ''' Reads the per-channel play and capture device names saved by PutFileLastAudioDeviceSetup;
    ''' when the file is missing, the names in ADev are left as they are. The file holds maxchannels
    ''' play names followed by maxchannels capture names, each a 200-character fixed-length field,
    ''' and Trim removes the space padding.
    ''' </summary>
    Public Shared Sub GetFileLastAudioDeviceSetup()
        'Gets the device names associated with channnels 1-8 from the last use of the program
        Dim ddd As Integer
        Dim thambaby As New VB6.FixedLengthString(200)
        Dim i As Short
        Try
            If Not System.IO.File.Exists(DataStoreRoot & "\Settings\DeviceSettings.bin") Then
                Exit Sub
            End If

            ' File number 22 is also used by PutFileLastAudioDeviceSetup, so one must be closed
            ' before the other opens it.
            FileOpen(22, DataStoreRoot & "\Settings\DeviceSettings.bin", OpenMode.Binary)
            For i = 0 To maxchannels - 1
                FileGet(22, thambaby.Value)
                ADev.PlayDeviceNameForChannel(i) = Trim(thambaby.Value)
            Next
            For i = 0 To maxchannels - 1
                FileGet(22, thambaby.Value)
                ADev.CapDeviceNameForChannel(i) = Trim(thambaby.Value)
            Next
            FileClose(22)
        Catch ex As Exception
            MessageBox.Show(ex.Message, " Error Occured", _
            System.Windows.Forms.MessageBoxButtons.OK, _
            System.Windows.Forms.MessageBoxIcon.Error)
        End Try

    End Sub
    ''' <summary>
    ''' Writes the names in the same order and width that GetFileLastAudioDeviceSetup reads,
    ''' creating the Settings folder when needed. FixedLengthString pads shorter names with spaces
    ''' and cuts longer ones at 200 characters.
    ''' </summary>
    Public Shared Sub PutFileLastAudioDeviceSetup()
        'Saves the device names associated with channnels 1-8 for the next use of the program
        Dim ddd As Integer
        Dim thambaby As New VB6.FixedLengthString(200)
        Dim i As Short
        Try
            If Not System.IO.Directory.Exists(DataStoreRoot & "\Settings") Then IO.Directory.CreateDirectory(DataStoreRoot & "\Settings")
            FileOpen(22, DataStoreRoot & "\Settings\DeviceSettings.bin", OpenMode.Binary)
            For i = 0 To maxchannels - 1
                thambaby.Value = ADev.PlayDeviceNameForChannel(i)
                FilePut(22, thambaby.Value)

            Next
            For i = 0 To maxchannels - 1
                thambaby.Value = ADev.CapDeviceNameForChannel(i)
                FilePut(22, thambaby.Value)

            Next
            FileClose(22)
        Catch ex As Exception
            MessageBox.Show(ex.Message, " Error Occured", _
            System.Windows.Forms.MessageBoxButtons.OK, _
            System.Windows.Forms.MessageBoxIcon.Error)
        End Try

    End Sub
    ''' <summary>
    ''' Restarts the test wave for one channel, or for every pair when Channel is 99, with the
    ''' buffer muted during the rebuild and its computed volume restored afterwards. Each restart
    ''' rebuilds the buffer with SetWaveToPlay, applies levels, saves the play position and stops.
    ''' It then seeks back and plays again only when either channel of the pair is audible. Errors
    ''' set SignalError, and the sub ends with PauseTimer(1.0) unless an Exit Sub leaves earlier.
    ''' </summary>
    Public Shared Sub PlayWaves(ByRef Channel As UInt16, ByVal From As String)
        'Begins playing wave by setting device output levels and playing wave.
        Dim Ch As UInt16
        Dim Relay As Boolean
        Dim channelTEXT2 As Object
        Dim Msg As String
        Try
            ' In TestIO mode, every channel's PTAmp1VLeveldB is forced to -60 before playing.
            If TestIO Then
                PTMainForm.lblReadings.Text = "TestIO is set"
                For i As Short = 0 To maxchannels - 1
                    PTAmp1VLeveldB(i) = -60
                Next
            End If
            If Channel <> 99 Then
                Msg = CurrentTestTimeInMins(Channel).ToString & " " & TimeOfDay.Date.ToString & " " & TimeOfDay.Hour.ToString & ":" & TimeOfDay.Minute.ToString & ":" & TimeOfDay.Second.ToString
            Else
                Msg = TimeOfDay.Date.ToString & " " & TimeOfDay.Hour.ToString & ":" & TimeOfDay.Minute.ToString & ":" & TimeOfDay.Second.ToString
            End If
            If Channel = 99 Then 'play waves on all channels
                ' Ch is advanced an extra step at the end of each pass, so only even channels 0,
                ' 2, 4 and so on start a pass; the odd partner either shares the even channel's
                ' buffer or is handled in the Else branch.
                For Ch = 0 To maxchannels - 1
                    If Ch = 4 Then Ch = 4
                    ' Exit Sub leaves the whole routine here, so whenever a pass reaches ActualCh
                    ' the closing PauseTimer(1.0) is skipped.
                    If Ch >= ActualCh Then Exit Sub
                    ' Only the even channel's status is checked here; when it is not running, the
                    ' odd partner is checked separately below.
                    If PT.ChStatus(Ch) = PTStatus.InProgress Or PT.ChStatus(Ch) = PTStatus.DutyOff Or PT.ChStatus(Ch) = PTStatus.BlockPause Then
                        'ONLY SET PLAY WAVE IF CH IS IN PROGRESS, OTHERWISE LOADS NOT TURNED ON
                        If Not PTDBug And Not PTDBug2 Then SetWaveToPlay(ADev.WaveFiles(ADev.PlayDeviceForChannel(Ch)), Ch)
                        If Not PTDBug And Not PTDBug2 Then SetDeviceOutputLevels(Math.Floor(Ch / 2))

                        'restart wave playing
                        ' 9/7/2008 change to not hear click at end of wave when it restarts.  Set volume to minimum until processing is complete

                        SaveVol = ADev.PlayBuf(ADev.PlayDeviceForChannel(Ch)).Volume
                        ' SaveVol keeps the volume SetDeviceOutputLevels just computed, so it can
                        ' be put back once the restart is finished.
                        ADev.PlayBuf(ADev.PlayDeviceForChannel(Ch)).Volume = -10000
                        ' A block equal to maxchannels, or one not saved yet, sets Relay. That
                        ' skips the whole restart and leaves this buffer at -10000.
                        If (PT.Block(Ch) = maxchannels) Or BlockNotSaveYet(PT.Block(Ch)) Then
                            Relay = True
                        Else
                            Relay = False
                        End If
                        If Not Relay Then
                            If Not ADev.PlayBuf(ADev.PlayDeviceForChannel(Ch)) Is Nothing Then
                                If PT.ChStatus(Ch) <> PTStatus.InProgress Then If ADev.PlayBuf(ADev.PlayDeviceForChannel(Ch)).Status.Playing Then ADev.PlayBuf(ADev.PlayDeviceForChannel(Ch)).Stop()
                            End If
                            If ADev.WaveFiles(ADev.PlayDeviceForChannel(Ch)) Is Nothing Then
                                ADev.WaveFiles(ADev.PlayDeviceForChannel(Ch)) = DataStoreRoot & "\PTest Signals\" & PT.SignalName(PT.Block(Ch))
                            End If
                            ' This replaces the buffer muted above with a new one. Because
                            ' SetDeviceOutputLevels writes Volume, the mute has to be applied once
                            ' more after it.
                            If Not PTDBug And Not PTDBug2 Then SetWaveToPlay(ADev.WaveFiles(ADev.PlayDeviceForChannel(Ch)), Ch)
                            If Not PTDBug And Not PTDBug2 Then SetDeviceOutputLevels(Math.Floor(Ch / 2))
                            ADev.PlayBuf(ADev.PlayDeviceForChannel(Ch)).Volume = -10000

                            If PT.Block(Ch) <> maxchannels Then
                                If PT2.CheckImpWithPilotTone(PT.Block(Ch)) And XData(PressureIndex, Ch, PT.TimerPointNum(Ch)) >= PT2.PilotToneNextMeasTimeInMinutes(Ch) Then
                                End If
                            Else
                                If PT.Block(Ch + 1) <> maxchannels Then
                                    If PT2.CheckImpWithPilotTone(PT.Block(Ch + 1)) And XData(PressureIndex, Ch, PT.TimerPointNum(Ch + 1)) >= PT2.PilotToneNextMeasTimeInMinutes(Ch + 1) Then
                                    End If
                                End If
                            End If
                            'If channel on either device has duty cycle machine set to off, don't need to play wave because silence created elsewhere
                            If PT.ChStatus(Ch) <> PTStatus.DutyOff Or PT.ChStatus(Ch + 1) <> PTStatus.DutyOff Then
                                'start restarts wave play.  Also set current play position if stopped to 0d
                                If Not PTDBug And Not PTDBug2 Then
                                    ' The position is read before Stop, so the replay below
                                    ' resumes where the wave was instead of starting over.
                                    If ADev.PlayBuf(ADev.PlayDeviceForChannel(Ch)).Status.Playing Then CurrentWaveFilePlayPosition(Ch) = ADev.PlayBuf(ADev.PlayDeviceForChannel(Ch)).PlayPosition
                                    ADev.PlayBuf(ADev.PlayDeviceForChannel(Ch)).Stop()
                                End If
                                If Ch Mod 2 = 0 Then
                                Else
                                End If
                                ' Play is started only if at least one side is above -10000; a
                                ' pair with both sides silent stays stopped.
                                If ADev.vol(Ch) > -10000 Or ADev.vol(Ch + 1) > -10000 Then
                                    'added to set position in file correctly after returning from SSP.  
                                    If Not PTDBug And Not PTDBug2 Then
                                        Try
                                            ' If seeking to the saved position throws, the
                                            ' position is reset to 0 and playback starts from the
                                            ' beginning.
                                            ADev.PlayBuf(ADev.PlayDeviceForChannel(Ch)).SetCurrentPosition(CurrentWaveFilePlayPosition(Ch))
                                        Catch
                                            CurrentWaveFilePlayPosition(Ch) = 0 : ADev.PlayBuf(ADev.PlayDeviceForChannel(Ch)).SetCurrentPosition(CurrentWaveFilePlayPosition(Ch))
                                        End Try
                                        ' Signal-list waves play once with flags 0; all others
                                        ' loop with SetToLoop.
                                        If PT2.UseSignalList(PT.Block(Ch)) Then
                                            ADev.PlayBuf(ADev.PlayDeviceForChannel(Ch)).Play(0, 0)
                                        Else
                                            ADev.PlayBuf(ADev.PlayDeviceForChannel(Ch)).Play(0, ADev.SetToLoop)
                                        End If
                                    End If
                                End If
                            End If
                            ADev.PlayBuf(ADev.PlayDeviceForChannel(Ch)).Volume = SaveVol
                        End If
                    Else ' second channel of same device in LIFE Test
                        ' The odd partner is handled on its own when the even channel is not
                        ' running. It follows the same steps, except that the wave name is not
                        ' filled from PT.SignalName and a failing seek is caught only by the outer
                        ' handler, which logs and sets SignalError.
                        If PT.ChStatus(Ch + 1) = PTStatus.InProgress Or PT.ChStatus(Ch + 1) = PTStatus.DutyOff Or PT.ChStatus(Ch + 1) = PTStatus.BlockPause Then
                            If Not PTDBug And Not PTDBug2 Then SetDeviceOutputLevels(Math.Floor((Ch + 1) / 2))
                            SaveVol = ADev.PlayBuf(ADev.PlayDeviceForChannel(Ch + 1)).Volume
                            ADev.PlayBuf(ADev.PlayDeviceForChannel(Ch + 1)).Volume = -10000
                            If (PT.Block(Ch + 1) = maxchannels) Or BlockNotSaveYet(PT.Block(Ch + 1)) Then
                                Relay = True
                            Else
                                Relay = False
                            End If
                            If Not Relay Then
                                If Not ADev.PlayBuf(ADev.PlayDeviceForChannel(Ch + 1)) Is Nothing Then
                                    If PT.ChStatus(Ch + 1) <> PTStatus.InProgress Then If ADev.PlayBuf(ADev.PlayDeviceForChannel(Ch + 1)).Status.Playing Then ADev.PlayBuf(ADev.PlayDeviceForChannel(Ch + 1)).Stop()
                                End If
                                If Not PTDBug And Not PTDBug2 Then SetWaveToPlay(ADev.WaveFiles(ADev.PlayDeviceForChannel(Ch + 1)), Ch + 1)
                                If Not PTDBug And Not PTDBug2 Then SetDeviceOutputLevels(Math.Floor((Ch + 1) / 2))
                                ADev.PlayBuf(ADev.PlayDeviceForChannel(Ch + 1)).Volume = -10000
                                If PT.ChStatus(Ch + 1) <> PTStatus.DutyOff Then
                                    If Not PTDBug And Not PTDBug2 Then
                                        If ADev.PlayBuf(ADev.PlayDeviceForChannel(Ch + 1)).Status.Playing Then CurrentWaveFilePlayPosition(Ch + 1) = ADev.PlayBuf(ADev.PlayDeviceForChannel(Ch + 1)).PlayPosition
                                        ADev.PlayBuf(ADev.PlayDeviceForChannel(Ch + 1)).Stop()
                                    End If
                                    If ADev.vol(Ch) > -10000 Or ADev.vol(Ch + 1) > -10000 Then
                                        If Not PTDBug And Not PTDBug2 Then
                                            ADev.PlayBuf(ADev.PlayDeviceForChannel(Ch + 1)).SetCurrentPosition(CurrentWaveFilePlayPosition(Ch + 1))
                                            If PT2.UseSignalList(PT.Block(Ch + 1)) Then
                                                ADev.PlayBuf(ADev.PlayDeviceForChannel(Ch + 1)).Play(0, 0)
                                            Else
                                                ADev.PlayBuf(ADev.PlayDeviceForChannel(Ch + 1)).Play(0, ADev.SetToLoop)
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                            ADev.PlayBuf(ADev.PlayDeviceForChannel(Ch + 1)).Volume = SaveVol
                        End If
                    End If
                    Ch += 1 'to allow from testing only odd channels to save time
                Next
            Else 'play wave on one channel
                ' Single-channel path: the same steps as one pass, plus a retry that rebuilds the
                ' devices if the wave fails to start.
                If Channel >= ActualCh Then
                    Exit Sub
                End If
                If Not PTDBug And Not PTDBug2 Then
                    SetWaveToPlay(ADev.WaveFiles(ADev.PlayDeviceForChannel(Channel)), Channel)
                    SetDeviceOutputLevels(Math.Floor(Channel / 2))
                    SaveVol = ADev.PlayBuf(ADev.PlayDeviceForChannel(Channel)).Volume
                    ADev.PlayBuf(ADev.PlayDeviceForChannel(Channel)).Volume = -10000
                    If ADev.PlayBuf(ADev.PlayDeviceForChannel(Channel)).Status.Playing Then CurrentWaveFilePlayPosition(Channel) = ADev.PlayBuf(ADev.PlayDeviceForChannel(Channel)).PlayPosition
                    ADev.PlayBuf(ADev.PlayDeviceForChannel(Channel)).Stop()
                    ' Channel Xor 1 is the other channel of the pair: 4 gives 5 and 5 gives 4.
                    If ADev.vol(Channel) > -10000 Or ADev.vol(Channel Xor 1) > -10000 Then 'start restarts wave play
                        Try
                            ' An SSP signal always restarts from the beginning; other waves resume
                            ' at the saved position.
                            If PlaySSPSignal(Channel) Then
                                ADev.PlayBuf(ADev.PlayDeviceForChannel(Channel)).SetCurrentPosition(0)
                            Else
                                ADev.PlayBuf(ADev.PlayDeviceForChannel(Channel)).SetCurrentPosition(CurrentWaveFilePlayPosition(Channel))
                            End If

                        Catch
                            ADev.PlayBuf(ADev.PlayDeviceForChannel(Channel)).SetCurrentPosition(0)
                            CurrentWaveFilePlayPosition(Channel) = 0
                        End Try
                        If PT2.UseSignalList(PT.Block(Channel)) And Not PlaySSPSignal(Channel) Then
                            ADev.PlayBuf(ADev.PlayDeviceForChannel(Channel)).Play(0, 0)
                        Else
                            ADev.PlayBuf(ADev.PlayDeviceForChannel(Channel)).Play(0, ADev.SetToLoop)
                        End If
                        ' Check to see if wave is playing, if not try 1 more time to play again.
                        If Not ADev.PlayBuf(ADev.PlayDeviceForChannel(Channel)).Status.Playing And Not PT2.UseSignalList(PT.Block(Channel)) Then
                            LogError("Play Pos in PlayWaves = 0 (wave not starting).  Attempting to reset audio devices.)", False, Channel, PT.Block(Channel))
                            If ADev.PlayBuf(ADev.PlayDeviceForChannel(Channel)).Status.Playing Then CurrentWaveFilePlayPosition(Channel) = ADev.PlayBuf(ADev.PlayDeviceForChannel(Channel)).PlayPosition
                            ADev.PlayBuf(ADev.PlayDeviceForChannel(Channel)).Stop()
                            ' DisposeDevices releases the main buffers of every channel, not only
                            ' this one, before SetUpAudioDevices is called.
                            DisposeDevices()
                            SetUpAudioDevices()
                            Try
                                If PlaySSPSignal(Channel) Then

                                Else
                                    ADev.PlayBuf(ADev.PlayDeviceForChannel(Channel)).SetCurrentPosition(CurrentWaveFilePlayPosition(Channel))

                                End If

                            Catch
                                ADev.PlayBuf(ADev.PlayDeviceForChannel(Channel)).SetCurrentPosition(0)
                                CurrentWaveFilePlayPosition(Channel) = 0
                            End Try
                            ADev.PlayBuf(ADev.PlayDeviceForChannel(Channel)).Play(0, ADev.SetToLoop)
                            ' A position still at 0 after the second Play counts as failure:
                            ' SignalError is set, and the sub exits with this buffer still muted
                            ' and without the closing pause.
                            If ADev.PlayBuf(ADev.PlayDeviceForChannel(Channel)).PlayPosition = 0 Then
                                SignalError = True
                                LogError("Could not play wave in PlayWaves after second try.", True, Channel + 1, PT.Block(Channel))
                                Exit Sub
                            End If
                        End If
                    End If
                End If
                ' Restores the volume saved before the restart, undoing the mute.
                ADev.PlayBuf(ADev.PlayDeviceForChannel(Channel)).Volume = SaveVol
            End If
        Catch ex As Exception
            LogError("Error in PlayWaves " & ErrorToString(), True, Channel + 1, PT.Block(Channel))
            SignalError = True
        End Try
        ' Runs after either path and after a logged error.
        PauseTimer(1.0)
    End Sub
    ''' <summary>
    ''' Starts the looping pilot tone on one channel. The pilot buffer on the channel's device is
    ''' rebuilt from PilotWaveFile, given full volume, panned hard to the channel's own side and
    ''' played. If that throws and the buffer is not playing, it is rebuilt once more with the main
    ''' buffer's volume, and a play position still at 0 sets SignalError and clears
    ''' PilotTonePlayingThisChannel. Otherwise the flag is set, which StopWaves reads to decide
    ''' whether to call StopPilotTone.
    ''' </summary>
    Public Shared Sub PlayPilotTone(ByRef Channel As UInt16)
        Try
            If PTDBug Or PTDBug2 Then Exit Sub
            ' Start by making a new pilot tone  playbuf and reset volume
            Try
                If Not ADev.PilotTonePlayBuf(ADev.PlayDeviceForChannel(Channel)) Is Nothing Then ADev.PilotTonePlayBuf(ADev.PlayDeviceForChannel(Channel)).Dispose()
                ADev.PilotTonePlayBuf(ADev.PlayDeviceForChannel(Channel)) = New SecondaryBuffer(PilotWaveFile(Channel), ADev.PlayBufdesc, ADev.PlayDevice(ADev.PlayDeviceForChannel(Channel)))
            Catch ex As Exception
                LogError("Error in SetWaveToPlay " & ErrorToString(), True, Channel + 1, PT.Block(Channel))
            End Try
            'this line was commented out previous to 4/23/09 
            If Not PTDBug And Not PTDBug2 Then SetPilotToneDeviceOutputLevels(Math.Floor(Channel / 2))
            'Restart Audio if wave is stopped
            Try
                ADev.PilotTonePlayBuf(ADev.PlayDeviceForChannel(Channel)).Volume = 0
                ' Even channels are the left side, so pan -10000 sends the tone only to the left;
                ' odd channels go fully right.
                If Channel Mod 2 = 0 Then
                    ADev.PilotTonePlayBuf(ADev.PlayDeviceForChannel(Channel)).Pan = -10000
                Else
                    ADev.PilotTonePlayBuf(ADev.PlayDeviceForChannel(Channel)).Pan = 10000
                End If
                ADev.PilotTonePlayBuf(ADev.PlayDeviceForChannel(Channel)).Play(0, ADev.SetToLoop)
            Catch
                If Not ADev.PilotTonePlayBuf(ADev.PlayDeviceForChannel(Channel)).Status.Playing Then
                    ADev.PilotTonePlayBuf(ADev.PlayDeviceForChannel(Channel)).Stop()
                    ADev.PilotTonePlayBuf(ADev.PlayDeviceForChannel(Channel)).Dispose()
                    ADev.PilotTonePlayBuf(ADev.PlayDeviceForChannel(Channel)) = New SecondaryBuffer(PilotWaveFile(Channel), ADev.PlayBufdesc, ADev.PlayDevice(ADev.PlayDeviceForChannel(Channel)))
                    ADev.PilotTonePlayBuf(ADev.PlayDeviceForChannel(Channel)).Volume = ADev.PlayBuf(ADev.PlayDeviceForChannel(Channel)).Volume
                    ADev.PilotTonePlayBuf(ADev.PlayDeviceForChannel(Channel)).Play(0, ADev.SetToLoop)
                    'added 12/30/08.  If play pos = 0, try again to start playing signal, end function if can't start playing pilot tone
                    If ADev.PilotTonePlayBuf(ADev.PlayDeviceForChannel(Channel)).PlayPosition = 0 Then
                        SignalError = True
                        LogError("Could not play pilot tone after second try.", True, Channel + 1, PT.Block(Channel))
                        PilotTonePlayingThisChannel(Channel) = False
                        Exit Sub
                    End If
                End If
            End Try
            PilotTonePlayingThisChannel(Channel) = True
            ' Channels 1 and 5 print as 2 and 6, since printed channel numbers are 1-based.
            If Channel = 1 Or Channel = 5 Then Debug.Print("Playing Pilot Tone.  Ch:" & (Channel + 1).ToString)
        Catch ex As Exception
            LogError("Error in PlayWaves " & ErrorToString(), True, Channel + 1, PT.Block(Channel))
            SignalError = True
        End Try
    End Sub
    ''' <summary>
    ''' Starts the SSP signal for one channel on its own buffer while that channel's side of the
    ''' main test buffer is silenced. The order matters: the relay is switched, the voltage saved,
    ''' PlaySSPSignal set and the voltage zeroed, all before SetDeviceOutputLevels runs. Only then
    ''' is the block's SSP voltage set and the SSP buffer leveled by SetSSPDeviceOutputLevels.
    ''' StopSSPSignal undoes the flag and the voltage.
    ''' </summary>
    Public Shared Sub PlaySSP_MT(ByRef Channel As UInt16)
        Dim Ch As UInt16
        Try
            If PTDBug Or PTDBug2 Then Exit Sub
            ' Start by making a new SSP playbuf and reset volume
            Try
                If Not ADev.SSP_MTPlayBuf(ADev.PlayDeviceForChannel(Channel)) Is Nothing Then ADev.SSP_MTPlayBuf(ADev.PlayDeviceForChannel(Channel)).Dispose()
                ADev.SSP_MTPlayBuf(ADev.PlayDeviceForChannel(Channel)) = New SecondaryBuffer(SSPWaveFile(Channel), ADev.PlayBufdesc, ADev.PlayDevice(ADev.PlayDeviceForChannel(Channel)))
            Catch ex As Exception
                LogError("Error in PlaySSP_MT " & ErrorToString(), True, Channel + 1, PT.Block(Channel))
            End Try
            Try
                SetRelayToRecVandI(Channel)
                ' SaveVoltage is one shared value, so it holds the voltage from the most recent
                ' call, and StopSSPSignal restores that value.
                SaveVoltage = PT.Voltage(Channel)
                ' PlaySSPSignal must be True while SetDeviceOutputLevels runs so it silences this
                ' channel on the main test buffer; it is cleared by StopSSPSignal.
                PlaySSPSignal(Channel) = True
                PT.Voltage(Channel) = 0.0
                SetDeviceOutputLevels(Math.Floor(Channel / 2))
                PT.Voltage(Channel) = PT.SSPVoltage(PT.Block(Channel))
                SetSSPDeviceOutputLevels(Channel)
                'Restart Audio if wave is stopped

                ADev.SSP_MTPlayBuf(ADev.PlayDeviceForChannel(Channel)).Play(0, ADev.SetToLoop)
                PauseTimer(0.2)
            Catch
                ' Retry path: rebuild the SSP buffer, copy the main buffer's volume and play
                ' again; a position still at 0 sets SignalError and ends the sub.
                If Not ADev.SSP_MTPlayBuf(ADev.PlayDeviceForChannel(Channel)).Status.Playing Then
                    ADev.SSP_MTPlayBuf(ADev.PlayDeviceForChannel(Channel)).Stop()
                    ADev.SSP_MTPlayBuf(ADev.PlayDeviceForChannel(Channel)).Dispose()
                    ADev.SSP_MTPlayBuf(ADev.PlayDeviceForChannel(Channel)) = New SecondaryBuffer(SSPWaveFile(Channel), ADev.PlayBufdesc, ADev.PlayDevice(ADev.PlayDeviceForChannel(Channel)))
                    ADev.SSP_MTPlayBuf(ADev.PlayDeviceForChannel(Channel)).Volume = ADev.PlayBuf(ADev.PlayDeviceForChannel(Channel)).Volume
                    ADev.SSP_MTPlayBuf(ADev.PlayDeviceForChannel(Channel)).Play(0, ADev.SetToLoop)
                    'added 12/30/08.  If play pos = 0, try again to start playing signal, end function if can't start playing pilot tone
                    If ADev.SSP_MTPlayBuf(ADev.PlayDeviceForChannel(Channel)).PlayPosition = 0 Then
                        SignalError = True
                        LogError("Could not play pilot tone after second try.", True, Channel + 1, PT.Block(Channel))
                        PilotTonePlayingThisChannel(Channel) = False
                        Exit Sub
                    End If
                End If
            End Try
            Debug.Print("Playing SSP Sig.  Ch:" & (Channel + 1).ToString)
        Catch ex As Exception
            LogError("Error in PlayWaves " & ErrorToString(), True, Channel + 1, PT.Block(Channel))
            SignalError = True
        End Try
    End Sub
    ''' <summary>
    ''' Stops and releases the SSP buffer when it exists and is not yet disposed, and restores the
    ''' voltage saved by PlaySSP_MT. It then clears PlaySSPSignal and reapplies the main buffer's
    ''' levels, so this channel's side is heard again. Errors are logged with 99 for both channel
    ''' and block.
    ''' </summary>
    Public Shared Sub StopSSPSignal(ByVal Channel As Short)
        Dim ch As UInt16
        If PTDBug Or PTDBug2 Then Exit Sub
        Try
            If Not ADev.SSP_MTPlayBuf(ADev.PlayDeviceForChannel(Channel)) Is Nothing Then
                If Not ADev.SSP_MTPlayBuf(ADev.PlayDeviceForChannel(Channel)).Disposed Then
                    ADev.SSP_MTPlayBuf(ADev.PlayDeviceForChannel(Channel)).Stop()
                    ADev.SSP_MTPlayBuf(ADev.PlayDeviceForChannel(Channel)).Dispose()
                End If
            End If
            PT.Voltage(Channel) = SaveVoltage
            PlaySSPSignal(Channel) = False
            SetDeviceOutputLevels(Math.Floor(Channel / 2))
            Debug.Print("SSP Sig Chn " & (Channel + 1).ToString & " Stopped")
        Catch ex As Exception
            LogError("Stop SSPSignal" & ErrorToString(), True, 99, 99)
        End Try
    End Sub
    ''' <summary>
    ''' Stops and releases the pilot-tone buffer on the channel's device;
    ''' PilotTonePlayingThisChannel is cleared only when a buffer object was found, whether or not
    ''' it was already disposed.
    ''' </summary>
    Public Shared Sub StopPilotTone(ByVal Channel As Short)
        Dim ch As UInt16
        If PTDBug Or PTDBug2 Then Exit Sub
        Try
            If Not ADev.PilotTonePlayBuf(ADev.PlayDeviceForChannel(Channel)) Is Nothing Then
                If Not ADev.PilotTonePlayBuf(ADev.PlayDeviceForChannel(Channel)).Disposed Then
                    ADev.PilotTonePlayBuf(ADev.PlayDeviceForChannel(Channel)).Stop()
                    ADev.PilotTonePlayBuf(ADev.PlayDeviceForChannel(Channel)).Dispose()
                End If
                PilotTonePlayingThisChannel(Channel) = False
            End If
            If Channel = 1 Or Channel = 5 Then Debug.Print("Pilot Tone Chn " & (Channel + 1).ToString & " Stopped")
        Catch ex As Exception
            LogError("Stop Pilot Tone" & ErrorToString(), True, 99, 99)
        End Try
    End Sub
    ''' <summary>
    ''' Stops the main wave on one channel, or on every pair when Channel is 99, saving the play
    ''' position first so PlayWaves can resume it. Calls at or past ActualCh return at once when
    ''' SimCh9to25 is set; 99 meets that test too whenever ActualCh is not above 99.
    ''' </summary>
    Public Shared Sub StopWaves(ByRef Channel As UInt16)
        Dim Ch As UInt16
        If Channel >= ActualCh And SimCh9to25 Then Exit Sub
        Try
            If Channel = 99 Then 'stop all waves playing
                ' Steps by 2 because each main buffer serves a pair; channels mapped to device 99
                ' are skipped.
                For Ch = 0 To maxchannels - 1 Step 2
                    If ADev.PlayDeviceForChannel(Ch) <> 99 Then
                        If Not ADev.PlayBuf(ADev.PlayDeviceForChannel(Ch)) Is Nothing Then
                            If Not ADev.PlayBuf(ADev.PlayDeviceForChannel(Ch)).Disposed Then
                                If ADev.PlayBuf(ADev.PlayDeviceForChannel(Ch)).Status.Playing Then CurrentWaveFilePlayPosition(Ch) = ADev.PlayBuf(ADev.PlayDeviceForChannel(Ch)).PlayPosition
                                ADev.PlayBuf(ADev.PlayDeviceForChannel(Ch)).Stop()
                            End If
                        End If
                    End If
                    ' Pilot buffers are indexed here by the channel numbers of both channels in
                    ' the pair, and their flags are cleared without calling StopPilotTone.
                    If Not ADev.PilotTonePlayBuf(Ch) Is Nothing Then ADev.PilotTonePlayBuf(Ch).Dispose()
                    If Not ADev.PilotTonePlayBuf(Ch + 1) Is Nothing Then ADev.PilotTonePlayBuf(Ch + 1).Dispose()
                    PilotTonePlayingThisChannel(Ch) = False
                    PilotTonePlayingThisChannel(Ch + 1) = False
                Next
            Else
                If ADev.PlayDeviceForChannel(Channel) <> 99 Then
                    If Not ADev.PlayBuf(ADev.PlayDeviceForChannel(Channel)) Is Nothing Then
                        If Not ADev.PlayBuf(ADev.PlayDeviceForChannel(Channel)).Disposed Then
                            ' While an SSP signal plays, the saved position is left alone, so the
                            ' test wave resumes where it was before the SSP started.
                            If Not PlaySSPSignal(Channel) Then
                                If ADev.PlayBuf(ADev.PlayDeviceForChannel(Channel)).Status.Playing Then CurrentWaveFilePlayPosition(Channel) = ADev.PlayBuf(ADev.PlayDeviceForChannel(Channel)).PlayPosition
                            End If
                            ADev.PlayBuf(ADev.PlayDeviceForChannel(Channel)).Stop()
                        End If
                    End If
                    ' The pilot tone is stopped only when the flag set by PlayPilotTone says it is
                    ' playing.
                    If PilotTonePlayingThisChannel(Channel) Then StopPilotTone(Channel)
                End If
            End If
        Catch ex As Exception
            LogError("Error in StopWaves " & ErrorToString(), True, Channel + 1, PT.Block(Channel))
        End Try


    End Sub

End Class
