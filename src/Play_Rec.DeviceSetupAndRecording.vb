Imports Microsoft.DirectX.DirectSound

Partial Public Class Play_Rec
    ''' <summary>
    ''' Finds the sound devices, works out each channel's play and capture device number from the
    ''' device names (99 when the name matches no device), and makes whatever devices, descriptions
    ''' and buffers are missing. It is called again whenever the names or the recording length
    ''' change, so buffers still in use are kept: a play buffer that is alive and a capture buffer
    ''' that is still capturing stay as they are; every other capture buffer is made anew at the
    ''' current recording length. The names come from the last setup file on the first call only;
    ''' later calls keep the names IOSetup has set.
    ''' </summary>
    Public Shared Sub SetUpAudioDevices()
        Dim i, ch, LastDev As Integer
        Dim FirstSetUp As Boolean
        Dim Fmt As New WaveFormat
        Try
            SetUpAudioDevicesPos = "Find devices"
            DevInfo = New DevicesCollection
            CaptureDevInfo = New CaptureDevicesCollection
            ReDim ADev.AllPlayDeviceNames(DevInfo.Count - 1)
            ReDim ADev.AllCapDeviceNames(CaptureDevInfo.Count - 1)
            GetAvailableAudioDeviceInfo()

            SetUpAudioDevicesPos = "Channel devices"
            FirstSetUp = ADev.PlayDeviceNameForChannel Is Nothing
            ' The per-channel arrays reach index maxchannels, because PlayWaves reads vol(Channel +
            ' 1) for the last channel.
            ReDim Preserve ADev.PlayDeviceNameForChannel(maxchannels)
            ReDim Preserve ADev.CapDeviceNameForChannel(maxchannels)
            If FirstSetUp Then GetFileLastAudioDeviceSetup()
            ReDim ADev.PlayDeviceForChannel(maxchannels)
            ReDim ADev.CapDeviceForChannel(maxchannels)
            ReDim Preserve ADev.vol(maxchannels)
            For ch = 0 To maxchannels
                ADev.PlayDeviceForChannel(ch) = 99
                For i = 0 To ADev.NumPlayDevices - 1
                    If Trim(ADev.PlayDeviceNameForChannel(ch)) = ADev.AllPlayDeviceNames(i) Then
                        ADev.PlayDeviceForChannel(ch) = i
                        Exit For
                    End If
                Next
                ADev.CapDeviceForChannel(ch) = 99
                For i = 0 To ADev.NumCapDevices - 1
                    If Trim(ADev.CapDeviceNameForChannel(ch)) = ADev.AllCapDeviceNames(i) Then
                        ADev.CapDeviceForChannel(ch) = i
                        Exit For
                    End If
                Next
            Next

            ' The device arrays are indexed by device number, but StopWaves also indexes the
            ' pilot tone buffers by channel, so they hold both.
            LastDev = Math.Max(maxchannels, Math.Max(ADev.NumPlayDevices, ADev.NumCapDevices))
            ReDim Preserve ADev.PlayDevice(LastDev)
            ReDim Preserve ADev.PlayBuf(LastDev)
            ReDim Preserve ADev.PilotTonePlayBuf(LastDev)
            ReDim Preserve ADev.SSP_MTPlayBuf(LastDev)
            ReDim Preserve ADev.WaveFiles(LastDev)
            ReDim Preserve ADev.CapDevice(LastDev)
            ReDim Preserve ADev.MTCapDevice(LastDev)
            ReDim Preserve ADev.CapBuf(LastDev)
            ReDim Preserve ADev.MTCapBuf(LastDev)
            ReDim Preserve ADev.CapBufdesc(LastDev)
            ReDim Preserve ADev.MTCapBufdesc(LastDev)
            ReDim Preserve ADev.SamplesToRecord(LastDev)
            ReDim Preserve ADev.MTSamplesToRecord(LastDev)

            ' Everything is played and recorded as 16-bit stereo: left is current, right is
            ' voltage.
            Fmt.FormatTag = WaveFormatTag.Pcm
            Fmt.Channels = 2
            Fmt.BitsPerSample = 16
            Fmt.BlockAlign = 4
            Fmt.SamplesPerSecond = AxisInfo.SampRate
            Fmt.AverageBytesPerSecond = 4 * AxisInfo.SampRate

            SetUpAudioDevicesPos = "Capture devices"
            For i = 0 To ADev.NumCapDevices - 1
                If ADev.CapDevice(i) Is Nothing Then ADev.CapDevice(i) = New Capture(CaptureDevInfo.Item(i).DriverGuid)
                ' The multitone SSP recording has its own capture object and buffer.
                If ADev.MTCapDevice(i) Is Nothing Then ADev.MTCapDevice(i) = New Capture(CaptureDevInfo.Item(i).DriverGuid)
                ' Every block records GlobalRecSamps samples; the buffer holds 4 bytes a sample
                ' and 8000 more, as Run_PT and the pause and reset code size it.
                ADev.CapBufdesc(i) = New CaptureBufferDescription
                ADev.CapBufdesc(i).Format = Fmt
                ADev.CapBufdesc(i).BufferBytes = 4 * GlobalRecSamps + 8000
                ' SSPStartRec sets the size of each multitone recording.
                ADev.MTCapBufdesc(i) = New CaptureBufferDescription
                ADev.MTCapBufdesc(i).Format = Fmt
                If ADev.CapBuf(i) Is Nothing OrElse ADev.CapBuf(i).Disposed OrElse Not ADev.CapBuf(i).Capturing Then
                    If ADev.CapBuf(i) IsNot Nothing Then ADev.CapBuf(i).Dispose()
                    ADev.CapBuf(i) = New CaptureBuffer(ADev.CapBufdesc(i), ADev.CapDevice(i))
                End If
            Next

            SetUpAudioDevicesPos = "Play devices"
            ADev.SetToLoop = BufferPlayFlags.Looping
            ADev.SpkrConfig.Stereo = True
            ' DisposeDevices releases this description, so a new one is made on every call. The
            ' buffers made from wave files take their format and size from the file.
            ADev.PlayBufdesc = New BufferDescription(Fmt)
            ADev.PlayBufdesc.ControlVolume = True
            ADev.PlayBufdesc.ControlPan = True
            ADev.PlayBufdesc.CanGetCurrentPosition = True
            ' The test keeps sounding while another program has the focus.
            ADev.PlayBufdesc.GlobalFocus = True
            ' Demo mode loads no waves (SetWaveToPlay does nothing there), so each device gets a
            ' silent one-second buffer for the code that reads its volume, pan and position.
            If PTDBug Or PTDBug2 Then ADev.PlayBufdesc.BufferBytes = Fmt.AverageBytesPerSecond
            For i = 0 To ADev.NumPlayDevices - 1
                If ADev.PlayDevice(i) Is Nothing Then
                    ADev.PlayDevice(i) = New Device(DevInfo.Item(i).DriverGuid)
                    ADev.PlayDevice(i).SetCooperativeLevel(PTMainForm.Handle, CooperativeLevel.Priority)
                    ADev.PlayDevice(i).SpeakerConfig = ADev.SpkrConfig
                End If
                If ADev.PlayBuf(i) Is Nothing OrElse ADev.PlayBuf(i).Disposed Then
                    If PTDBug Or PTDBug2 Then
                        ADev.PlayBuf(i) = New SecondaryBuffer(ADev.PlayBufdesc, ADev.PlayDevice(i))
                    ElseIf System.IO.File.Exists(ADev.WaveFiles(i)) Then
                        ' After DisposeDevices the device's wave is loaded again, so PlayWaves can
                        ' restart it where it stopped.
                        ADev.PlayBuf(i) = New SecondaryBuffer(ADev.WaveFiles(i), ADev.PlayBufdesc, ADev.PlayDevice(i))
                    End If
                End If
            Next
        Catch ex As Exception
            LogError("Error in SetUpAudioDevices (" & SetUpAudioDevicesPos & ") " & ErrorToString(), True)
        End Try
    End Sub

    ''' <summary>
    ''' Starts a recording of Samples stereo samples (left current, right voltage) on the capture
    ''' device of ch's sound card input, in a new buffer of 4 * Samples + 8000 bytes; the callers
    ''' read the last 4 * Samples bytes, or from byte 2000 on, and the buffer description keeps
    ''' that size. It returns once the recording has started: the callers wait for it themselves
    ''' while they show their progress. With WaitForFinish a recording still running on that input
    ''' is first let finish, as the relay code does, instead of being cut off. MTRec records into
    ''' the multitone buffer instead, as SSPStartRec does.
    ''' </summary>
    Public Shared Sub StartRec(ByVal ch As Short, ByVal WaitForFinish As Boolean, ByVal Samples As Integer, ByVal MTRec As Boolean)
        Dim Dev As Integer
        If MTRec Then
            SSPStartRec(ch, WaitForFinish, Samples, MTRec)
            Exit Sub
        End If
        Try
            Dev = ADev.CapDeviceForChannel(SCChan(ch))
            If ADev.CapBuf(Dev) IsNot Nothing Then
                If WaitForFinish And Not ADev.CapBuf(Dev).Disposed Then
                    Do While ADev.CapBuf(Dev).Capturing
                        Application.DoEvents()
                    Loop
                End If
                ADev.CapBuf(Dev).Dispose()
            End If
            ADev.CapBufdesc(Dev).BufferBytes = 4 * Samples + 8000
            ADev.SamplesToRecord(Dev) = Samples
            ADev.CapBuf(Dev) = New CaptureBuffer(ADev.CapBufdesc(Dev), ADev.CapDevice(Dev))
            ADev.CapBuf(Dev).Start(False)
        Catch ex As Exception
            LogError("Error in StartRec " & ErrorToString(), True, ch + 1, PT.Block(ch))
        End Try
    End Sub

    ''' <summary>
    ''' Starts a recording of Samples stereo samples of the multitone SSP signal for ch in the
    ''' multitone buffer (MTCapBuf) of its capture device, exactly 4 * Samples bytes, which
    ''' LoadFFTArrayFromMTSSPRecording reads from the start. Like StartRec it returns once the
    ''' recording has started, first letting a multitone recording still running on that input
    ''' finish when WaitForFinish is set.
    ''' </summary>
    Public Shared Sub SSPStartRec(ByVal ch As Short, ByVal WaitForFinish As Boolean, ByVal Samples As Integer, ByVal MTRec As Boolean)
        Dim Dev As Integer
        Try
            Dev = ADev.CapDeviceForChannel(SCChan(ch))
            If ADev.MTCapBuf(Dev) IsNot Nothing Then
                If WaitForFinish And Not ADev.MTCapBuf(Dev).Disposed Then
                    Do While ADev.MTCapBuf(Dev).Capturing
                        Application.DoEvents()
                    Loop
                End If
                ADev.MTCapBuf(Dev).Dispose()
            End If
            ADev.MTCapBufdesc(Dev).BufferBytes = 4 * Samples
            ADev.MTSamplesToRecord(Dev) = Samples
            ADev.MTCapBuf(Dev) = New CaptureBuffer(ADev.MTCapBufdesc(Dev), ADev.MTCapDevice(Dev))
            ADev.MTCapBuf(Dev).Start(False)
        Catch ex As Exception
            LogError("Error in SSPStartRec " & ErrorToString(), True, ch + 1, PT.Block(ch))
        End Try
    End Sub

    ''' <summary>
    ''' Calibration records the same way as the test: see StartRec. The calibration code reads the
    ''' buffer from byte 2000 on.
    ''' </summary>
    Public Shared Sub StartCalRec(ByVal ch As Short, ByVal WaitForFinish As Boolean, ByVal Samples As Integer, ByVal MTRec As Boolean)
        StartRec(ch, WaitForFinish, Samples, MTRec)
    End Sub

    ''' <summary>
    ''' Starts one recording, without waiting, on the sound card input of every channel in progress
    ''' (channels below ActualCh), each sized for its block's RecSamples. Run_PT then waits for each
    ''' input and reads it in turn. A channel and its NextCh partner share one input, which is then
    ''' simply started twice.
    ''' </summary>
    Public Shared Sub StartPTLoopRec()
        For ch As Short = 0 To ActualCh - 1
            If PT.ChStatus(ch) = PTStatus.InProgress Then StartRec(ch, False, PT.RecSamples(PT.Block(ch)), False)
        Next
    End Sub
End Class
