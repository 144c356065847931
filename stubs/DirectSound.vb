' Stand-in for the DirectSound sound card library (Microsoft.DirectX.DirectSound): one output
' device and one capture device, no real audio. A secondary buffer holds the 16-bit PCM samples
' of the wave file it is given, and its play position runs with the clock at the wave's sample
' rate. A capture buffer records what the playing buffers sound while it captures (a loop-back),
' each with its volume and pan applied, mixed as 16-bit samples.
' Used from one thread, as the program does.

Option Strict On

Imports System.Collections.Generic
Imports System.Diagnostics

Namespace Microsoft.DirectX.DirectSound

    Public Enum CooperativeLevel
        Normal = 1
        Priority = 2
    End Enum

    <Flags>
    Public Enum BufferPlayFlags
        [Default] = 0
        Looping = 1
    End Enum

    <Flags>
    Public Enum LockFlag
        None = 0
        EntireBuffer = 2
    End Enum

    Public Enum WaveFormatTag
        Pcm = 1
    End Enum

    Public Structure WaveFormat
        Public FormatTag As WaveFormatTag
        Public Channels As Short
        Public SamplesPerSecond As Integer
        Public AverageBytesPerSecond As Integer
        Public BlockAlign As Short
        Public BitsPerSample As Short
    End Structure

    ''' <summary>The speaker layout of an output device.</summary>
    Public Structure Speakers
        Public Stereo As Boolean
    End Structure

    Public Structure DeviceInformation
        Public ReadOnly Description As String
        Public ReadOnly DriverGuid As Guid

        Friend Sub New(description As String, driverGuid As Guid)
            Me.Description = description
            Me.DriverGuid = driverGuid
        End Sub
    End Structure

    Public Structure BufferStatus
        Public ReadOnly Playing As Boolean
        Public ReadOnly Looping As Boolean

        Friend Sub New(playing As Boolean, looping As Boolean)
            Me.Playing = playing
            Me.Looping = looping
        End Sub
    End Structure

    Public Structure CaptureBufferCaps
        Public ReadOnly BufferBytes As Integer

        Friend Sub New(bufferBytes As Integer)
            Me.BufferBytes = bufferBytes
        End Sub
    End Structure

    ''' <summary>
    ''' A list of devices, walked with MoveNext as the program does.
    ''' </summary>
    Public MustInherit Class DeviceList
        Private ReadOnly _devices As DeviceInformation()
        Private _index As Integer = -1

        Protected Sub New(device As DeviceInformation)
            _devices = {device}
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return _devices.Length
            End Get
        End Property

        Default Public ReadOnly Property Item(index As Integer) As DeviceInformation
            Get
                Return _devices(index)
            End Get
        End Property

        Public Function MoveNext() As Boolean
            If _index < _devices.Length Then _index += 1
            Return _index < _devices.Length
        End Function
    End Class

    ''' <summary>The output devices: the one sound card output.</summary>
    Public Class DevicesCollection
        Inherits DeviceList

        Public Sub New()
            MyBase.New(SoundCard.Output)
        End Sub
    End Class

    ''' <summary>The capture devices: the one sound card input.</summary>
    Public Class CaptureDevicesCollection
        Inherits DeviceList

        Public Sub New()
            MyBase.New(SoundCard.Input)
        End Sub
    End Class

    ''' <summary>
    ''' The output device. Its buffers play only after a cooperative level has been set.
    ''' </summary>
    Public Class Device
        Friend CooperativeLevelSet As Boolean

        Public Sub New()
            Me.New(SoundCard.Output.DriverGuid)
        End Sub

        Public Sub New(driverGuid As Guid)
            If driverGuid <> SoundCard.Output.DriverGuid Then Throw New ArgumentException("There is no output device with that driver guid.", "driverGuid")
            SpeakerConfig.Stereo = True
        End Sub

        Public SpeakerConfig As Speakers

        Public Sub SetCooperativeLevel(owner As IntPtr, level As CooperativeLevel)
            CooperativeLevelSet = True
        End Sub
    End Class

    ''' <summary>The capture device.</summary>
    Public Class Capture
        Public Sub New(driverGuid As Guid)
            If driverGuid <> SoundCard.Input.DriverGuid Then Throw New ArgumentException("There is no capture device with that driver guid.", "driverGuid")
        End Sub
    End Class

    ''' <summary>
    ''' How to make a secondary buffer. A buffer loaded from a file takes its format and size from
    ''' the file; the control flags are kept but not enforced.
    ''' </summary>
    Public Class BufferDescription
        Implements IDisposable

        Public Sub New()
        End Sub

        Public Sub New(format As WaveFormat)
            Me.Format = format
        End Sub

        Public Format As WaveFormat
        Public BufferBytes As Integer
        Public ControlVolume As Boolean
        Public ControlPan As Boolean
        Public CanGetCurrentPosition As Boolean
        Public GlobalFocus As Boolean

        ' A description holds nothing that needs releasing.
        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    Public Class CaptureBufferDescription
        Public Format As WaveFormat
        Public BufferBytes As Integer
    End Class

    ''' <summary>
    ''' A sound buffer that plays on the output device. Positions are in bytes; Volume is in
    ''' hundredths of a decibel (0 to -10000) and Pan too (-10000 full left to 10000 full right).
    ''' </summary>
    Public Class Buffer
        Implements IDisposable

        Private ReadOnly _device As Device
        Private ReadOnly _format As WaveFormat
        Private ReadOnly _data As Byte()
        Private ReadOnly _frames As Long
        Private _volume As Integer
        Private _pan As Integer
        Private _leftGain As Double = 1
        Private _rightGain As Double = 1
        Private _playing As Boolean
        Private _looping As Boolean
        ' While playing, the frame sounding at _startTime; while stopped, the stopped position.
        Private _startFrame As Long
        Private _startTime As Double
        Private _disposed As Boolean

        Friend Sub New(sound As PcmSound, parent As Device)
            _device = parent
            _format = sound.Format
            _data = sound.Data
            _frames = _data.Length \ _format.BlockAlign
        End Sub

        Public Property Volume As Integer
            Get
                CheckNotDisposed()
                Return _volume
            End Get
            Set(value As Integer)
                CheckNotDisposed()
                If value < -10000 OrElse value > 0 Then Throw New ArgumentOutOfRangeException("Volume", value, "Volume runs from -10000 to 0 hundredths of a decibel.")
                SoundCard.CatchUp()
                _volume = value
                SetGains()
            End Set
        End Property

        Public Property Pan As Integer
            Get
                CheckNotDisposed()
                Return _pan
            End Get
            Set(value As Integer)
                CheckNotDisposed()
                If value < -10000 OrElse value > 10000 Then Throw New ArgumentOutOfRangeException("Pan", value, "Pan runs from -10000 to 10000 hundredths of a decibel.")
                SoundCard.CatchUp()
                _pan = value
                SetGains()
            End Set
        End Property

        Public ReadOnly Property Status As BufferStatus
            Get
                CheckNotDisposed()
                CurrentFrame()
                Return New BufferStatus(_playing, _playing AndAlso _looping)
            End Get
        End Property

        Public ReadOnly Property PlayPosition As Integer
            Get
                CheckNotDisposed()
                Return CInt(CurrentFrame() * _format.BlockAlign)
            End Get
        End Property

        Public Sub GetCurrentPosition(ByRef playPosition As Integer, ByRef writePosition As Integer)
            playPosition = Me.PlayPosition
            writePosition = playPosition
        End Sub

        Public Sub SetCurrentPosition(newPosition As Integer)
            CheckNotDisposed()
            If newPosition < 0 OrElse newPosition >= _data.Length Then Throw New ArgumentOutOfRangeException("newPosition", newPosition, "The position lies outside the buffer.")
            SoundCard.CatchUp()
            _startFrame = newPosition \ _format.BlockAlign
            _startTime = SoundCard.Now()
        End Sub

        Public Sub Play(priority As Integer, flags As BufferPlayFlags)
            CheckNotDisposed()
            If Not _device.CooperativeLevelSet Then Throw New InvalidOperationException("Set the device's cooperative level before playing.")
            SoundCard.CatchUp()
            CurrentFrame()
            Dim time As Double = SoundCard.Now()
            If _playing Then
                ' Already playing: fold the finished loops into the start so the flag can change.
                Dim frame As Long = _startFrame + ElapsedFrames(time)
                If _looping AndAlso frame >= _frames Then _startTime += (frame \ _frames) * _frames / CDbl(_format.SamplesPerSecond)
            Else
                _startTime = time
                _playing = True
                SoundCard.Playing.Add(Me)
            End If
            _looping = (flags And BufferPlayFlags.Looping) <> 0
        End Sub

        Public Sub [Stop]()
            CheckNotDisposed()
            If Not _playing Then Return
            SoundCard.CatchUp()
            Dim frame As Long = CurrentFrame()
            If Not _playing Then Return
            _startFrame = frame
            _playing = False
            SoundCard.Playing.Remove(Me)
        End Sub

        ''' <summary>
        ''' Stores data (an array of any primitive type) from the given byte offset on, wrapping
        ''' round the end of the buffer; at most one buffer length is stored.
        ''' </summary>
        Public Sub Write(bufferStartingLocation As Integer, data As Array, flag As LockFlag)
            CheckNotDisposed()
            If bufferStartingLocation < 0 OrElse bufferStartingLocation >= _data.Length Then Throw New ArgumentOutOfRangeException("bufferStartingLocation", bufferStartingLocation, "The position lies outside the buffer.")
            SoundCard.CatchUp()
            Dim count As Integer = Math.Min(System.Buffer.ByteLength(data), _data.Length)
            Dim first As Integer = Math.Min(count, _data.Length - bufferStartingLocation)
            System.Buffer.BlockCopy(data, 0, _data, bufferStartingLocation, first)
            System.Buffer.BlockCopy(data, first, _data, 0, count - first)
        End Sub

        Public ReadOnly Property Disposed As Boolean
            Get
                Return _disposed
            End Get
        End Property

        Public Sub Dispose() Implements IDisposable.Dispose
            If _disposed Then Return
            [Stop]()
            _disposed = True
        End Sub

        ''' <summary>
        ''' Adds what this buffer sounds at the given time (on the card's clock) to left and right.
        ''' </summary>
        Friend Sub AddSample(time As Double, ByRef left As Double, ByRef right As Double)
            Dim offset As Double = (time - _startTime) * _format.SamplesPerSecond
            If offset < 0 Then Return
            Dim frame As Long = _startFrame + CLng(Math.Floor(offset))
            If frame >= _frames Then
                If Not _looping Then Return
                frame = frame Mod _frames
            End If
            Dim at As Integer = CInt(frame * _format.BlockAlign)
            Dim sampleLeft As Double = BitConverter.ToInt16(_data, at)
            Dim sampleRight As Double = sampleLeft
            If _format.Channels = 2 Then sampleRight = BitConverter.ToInt16(_data, at + 2)
            left += sampleLeft * _leftGain
            right += sampleRight * _rightGain
        End Sub

        Private Function ElapsedFrames(time As Double) As Long
            Return CLng(Math.Floor((time - _startTime) * _format.SamplesPerSecond))
        End Function

        ' The frame sounding now. A buffer that does not loop stops when it reaches its end.
        Private Function CurrentFrame() As Long
            If Not _playing Then Return _startFrame
            Dim frame As Long = _startFrame + ElapsedFrames(SoundCard.Now())
            If frame < _frames Then Return frame
            If _looping Then Return frame Mod _frames
            SoundCard.CatchUp()
            _playing = False
            _startFrame = 0
            SoundCard.Playing.Remove(Me)
            Return 0
        End Function

        ' Pan lowers the other side: a negative pan lowers the right, a positive pan the left.
        Private Sub SetGains()
            _leftGain = SoundCard.Gain(_volume + Math.Min(0, -_pan))
            _rightGain = SoundCard.Gain(_volume + Math.Min(0, _pan))
        End Sub

        Private Sub CheckNotDisposed()
            If _disposed Then Throw New ObjectDisposedException("SecondaryBuffer")
        End Sub
    End Class

    Public Class SecondaryBuffer
        Inherits Buffer

        ''' <summary>
        ''' Loads the samples of a RIFF wave file (16-bit PCM, mono or stereo); the buffer is as
        ''' long as the file's data.
        ''' </summary>
        Public Sub New(fileName As String, desc As BufferDescription, parent As Device)
            MyBase.New(PcmSound.FromFile(fileName), parent)
        End Sub

        ''' <summary>
        ''' An empty (silent) buffer of desc.BufferBytes bytes in desc.Format.
        ''' </summary>
        Public Sub New(desc As BufferDescription, parent As Device)
            MyBase.New(PcmSound.Silence(desc), parent)
        End Sub
    End Class

    ''' <summary>
    ''' A buffer that records the sound card input: the mix of the buffers playing while it
    ''' captures, one frame per sample period since Start, at the description's sample rate.
    ''' </summary>
    Public Class CaptureBuffer
        Implements IDisposable

        Private ReadOnly _format As WaveFormat
        Private ReadOnly _data As Byte()
        Private ReadOnly _frames As Long
        Private _capturing As Boolean
        Private _looping As Boolean
        ' The frame where the current run began, when it began, and how many frames it has filled.
        Private _startFrame As Long
        Private _startTime As Double
        Private _done As Long
        Private _disposed As Boolean

        Public Sub New(desc As CaptureBufferDescription, parent As Capture)
            SoundCard.CheckFormat(desc.Format)
            _format = desc.Format
            _data = New Byte(desc.BufferBytes - 1) {}
            _frames = desc.BufferBytes \ _format.BlockAlign
        End Sub

        Public ReadOnly Property Caps As CaptureBufferCaps
            Get
                CheckNotDisposed()
                Return New CaptureBufferCaps(_data.Length)
            End Get
        End Property

        ''' <summary>
        ''' True from Start until the buffer is full (or until Stop, when looping).
        ''' </summary>
        Public ReadOnly Property Capturing As Boolean
            Get
                CheckNotDisposed()
                If _capturing Then CatchUp(SoundCard.Now())
                Return _capturing
            End Get
        End Property

        ''' <summary>
        ''' Starts capturing at the current position; without looping it stops at the buffer end.
        ''' Does nothing while already capturing.
        ''' </summary>
        Public Sub Start(looping As Boolean)
            CheckNotDisposed()
            If _capturing Then Return
            _startFrame = (_startFrame + _done) Mod _frames
            _done = 0
            _looping = looping
            _startTime = SoundCard.Now()
            _capturing = True
            SoundCard.Capturing.Add(Me)
        End Sub

        Public Sub [Stop]()
            CheckNotDisposed()
            If Not _capturing Then Return
            CatchUp(SoundCard.Now())
            _capturing = False
            SoundCard.Capturing.Remove(Me)
        End Sub

        ''' <summary>
        ''' Both positions are the byte offset up to which data has been captured.
        ''' </summary>
        Public Sub GetCurrentPosition(ByRef capturePosition As Integer, ByRef readPosition As Integer)
            CheckNotDisposed()
            If _capturing Then CatchUp(SoundCard.Now())
            readPosition = CInt(((_startFrame + _done) Mod _frames) * _format.BlockAlign)
            capturePosition = readPosition
        End Sub

        ''' <summary>
        ''' Returns ranks(0) elements of the given primitive type (or the whole buffer, with
        ''' LockFlag.EntireBuffer or no ranks) read from the byte offset on, wrapping round the end.
        ''' </summary>
        Public Function Read(bufferStartingLocation As Integer, returnedDataType As Type, flag As LockFlag, ParamArray ranks As Integer()) As Array
            CheckNotDisposed()
            If _capturing Then CatchUp(SoundCard.Now())
            Dim size As Integer = System.Buffer.ByteLength(Array.CreateInstance(returnedDataType, 1))
            Dim count As Integer = _data.Length \ size
            If (flag And LockFlag.EntireBuffer) = 0 AndAlso ranks IsNot Nothing AndAlso ranks.Length = 1 Then count = ranks(0)
            Dim result As Array = Array.CreateInstance(returnedDataType, count)
            Dim bytes As Integer = count * size
            Dim first As Integer = Math.Min(bytes, _data.Length - bufferStartingLocation)
            System.Buffer.BlockCopy(_data, bufferStartingLocation, result, 0, first)
            System.Buffer.BlockCopy(_data, 0, result, first, bytes - first)
            Return result
        End Function

        Public ReadOnly Property Disposed As Boolean
            Get
                Return _disposed
            End Get
        End Property

        Public Sub Dispose() Implements IDisposable.Dispose
            If _disposed Then Return
            [Stop]()
            _disposed = True
        End Sub

        ''' <summary>
        ''' Fills the frames due by the given time with the mix of the playing buffers at each
        ''' frame's own time. Only the last buffer length is worked out when more is due.
        ''' </summary>
        Friend Sub CatchUp(time As Double)
            Dim rate As Double = _format.SamplesPerSecond
            Dim target As Long = CLng(Math.Floor((time - _startTime) * rate))
            If Not _looping Then target = Math.Min(target, _frames - _startFrame)
            For k As Long = Math.Max(_done, target - _frames) To target - 1
                Dim left, right As Double
                SoundCard.Mix(_startTime + k / rate, left, right)
                Dim at As Integer = CInt(((_startFrame + k) Mod _frames) * _format.BlockAlign)
                If _format.Channels = 2 Then
                    PutSample(at, left)
                    PutSample(at + 2, right)
                Else
                    PutSample(at, (left + right) / 2)
                End If
            Next
            _done = Math.Max(_done, target)
            If Not _looping AndAlso _done >= _frames - _startFrame Then
                _capturing = False
                SoundCard.Capturing.Remove(Me)
            End If
        End Sub

        Private Sub PutSample(at As Integer, value As Double)
            Dim sample As Integer = CInt(Math.Round(Math.Max(Short.MinValue, Math.Min(Short.MaxValue, value))))
            _data(at) = CByte(sample And &HFF)
            _data(at + 1) = CByte((sample >> 8) And &HFF)
        End Sub

        Private Sub CheckNotDisposed()
            If _disposed Then Throw New ObjectDisposedException("CaptureBuffer")
        End Sub
    End Class

    ''' <summary>
    ''' The card itself: its two devices, its clock, and the buffers now playing and capturing.
    ''' </summary>
    Friend NotInheritable Class SoundCard
        Friend Shared ReadOnly Output As New DeviceInformation("Primary Sound Driver", Guid.Empty)
        Friend Shared ReadOnly Input As New DeviceInformation("Primary Sound Capture Driver", Guid.Empty)
        Friend Shared ReadOnly Playing As New List(Of Buffer)
        Friend Shared ReadOnly Capturing As New List(Of CaptureBuffer)
        Private Shared ReadOnly Clock As Stopwatch = Stopwatch.StartNew()

        Private Sub New()
        End Sub

        ''' <summary>
        ''' Seconds on the card's clock.
        ''' </summary>
        Friend Shared Function Now() As Double
            Return Clock.ElapsedTicks / CDbl(Stopwatch.Frequency)
        End Function

        ''' <summary>
        ''' Brings every running capture up to now. Called before a playing buffer changes, so the
        ''' change only affects what is captured from then on.
        ''' </summary>
        Friend Shared Sub CatchUp()
            Dim time As Double = Now()
            For Each buffer As CaptureBuffer In Capturing.ToArray()
                buffer.CatchUp(time)
            Next
        End Sub

        Friend Shared Sub Mix(time As Double, ByRef left As Double, ByRef right As Double)
            left = 0
            right = 0
            For Each buffer As Buffer In Playing
                buffer.AddSample(time, left, right)
            Next
        End Sub

        ''' <summary>
        ''' The amplitude factor for a level in hundredths of a decibel; -10000 and below is silence.
        ''' </summary>
        Friend Shared Function Gain(hundredthsOfDb As Integer) As Double
            If hundredthsOfDb <= -10000 Then Return 0
            Return Math.Pow(10, hundredthsOfDb / 2000.0)
        End Function

        Friend Shared Sub CheckFormat(format As WaveFormat)
            If format.FormatTag <> WaveFormatTag.Pcm OrElse format.BitsPerSample <> 16 OrElse
               (format.Channels <> 1 AndAlso format.Channels <> 2) OrElse
               format.BlockAlign <> format.Channels * 2 OrElse format.SamplesPerSecond <= 0 Then
                Throw New ArgumentException("Only 16-bit PCM formats with one or two channels are supported.", "format")
            End If
        End Sub
    End Class

    ''' <summary>
    ''' PCM samples and their format, read from a wave file or made silent.
    ''' </summary>
    Friend NotInheritable Class PcmSound
        Friend ReadOnly Format As WaveFormat
        Friend ReadOnly Data As Byte()

        Private Sub New(format As WaveFormat, data As Byte())
            Me.Format = format
            Me.Data = data
        End Sub

        Friend Shared Function Silence(desc As BufferDescription) As PcmSound
            SoundCard.CheckFormat(desc.Format)
            Return New PcmSound(desc.Format, New Byte(desc.BufferBytes - 1) {})
        End Function

        ''' <summary>
        ''' Reads the "fmt " and "data" chunks of a RIFF wave file. A data size that runs past the
        ''' end of the file is cut to what the file holds, and the data to whole frames.
        ''' </summary>
        Friend Shared Function FromFile(fileName As String) As PcmSound
            Dim bytes As Byte() = System.IO.File.ReadAllBytes(fileName)
            If bytes.Length < 12 OrElse System.Text.Encoding.ASCII.GetString(bytes, 0, 4) <> "RIFF" OrElse System.Text.Encoding.ASCII.GetString(bytes, 8, 4) <> "WAVE" Then
                Throw New FormatException(fileName & " is not a RIFF wave file.")
            End If
            Dim format As WaveFormat
            Dim haveFormat As Boolean = False
            Dim dataStart As Integer = -1
            Dim dataLength As Integer = 0
            Dim at As Integer = 12
            Do While at + 8 <= bytes.Length
                Dim id As String = System.Text.Encoding.ASCII.GetString(bytes, at, 4)
                Dim size As Long = BitConverter.ToUInt32(bytes, at + 4)
                Dim body As Integer = at + 8
                Dim available As Integer = bytes.Length - body
                If id = "fmt " AndAlso size >= 16 AndAlso available >= 16 Then
                    format.FormatTag = CType(BitConverter.ToUInt16(bytes, body), WaveFormatTag)
                    format.Channels = BitConverter.ToInt16(bytes, body + 2)
                    format.SamplesPerSecond = BitConverter.ToInt32(bytes, body + 4)
                    format.AverageBytesPerSecond = BitConverter.ToInt32(bytes, body + 8)
                    format.BlockAlign = BitConverter.ToInt16(bytes, body + 12)
                    format.BitsPerSample = BitConverter.ToInt16(bytes, body + 14)
                    haveFormat = True
                ElseIf id = "data" AndAlso dataStart < 0 Then
                    dataStart = body
                    dataLength = CInt(Math.Min(size, available))
                End If
                at = CInt(Math.Min(bytes.Length, body + size + (size And 1)))
            Loop
            If Not haveFormat OrElse dataStart < 0 Then Throw New FormatException(fileName & " has no format or no data chunk.")
            Try
                SoundCard.CheckFormat(format)
            Catch ex As ArgumentException
                Throw New FormatException(fileName & " is not 16-bit PCM with one or two channels.", ex)
            End Try
            dataLength -= dataLength Mod format.BlockAlign
            If dataLength = 0 Then Throw New FormatException(fileName & " holds no samples.")
            Dim data(dataLength - 1) As Byte
            System.Buffer.BlockCopy(bytes, dataStart, data, 0, dataLength)
            Return New PcmSound(format, data)
        End Function
    End Class

End Namespace
