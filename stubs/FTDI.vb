' Stand-in for the FTDI USB drivers: the D2XX function module (D2XX_Unit_NET) and the FTDI
' chip-id library (namespace FTChipID). It is a plain device stand-in that finds no device:
' every count is 0, opening a device fails with the D2XX "device not found" status, and every
' call on a handle fails with the "device not opened" status. Only the members that the
' program calls are here.

Option Strict On

''' <summary>D2XX functions. Each returns a D2XX status, 0 meaning success.</summary>
Public Module D2XX_Unit_NET

    ' D2XX status values used here.
    Private Const FT_OK As Integer = 0
    Private Const FT_DEVICE_NOT_FOUND As Integer = 2
    Private Const FT_DEVICE_NOT_OPENED As Integer = 3

    ''' <summary>Status of the last call, kept here by the callers.</summary>
    Public FT_Status As Integer

    ''' <summary>Serial number of the last device looked up, kept here by the callers.</summary>
    Public FT_Serial_Number As String

    ''' <summary>Sets numDevices to the number of attached devices, which is always 0 here.
    ''' buffer is left as it is.</summary>
    Public Function FT_GetNumberOfDevices(ByRef numDevices As Integer, ByRef buffer As String, ByVal flags As Integer) As Integer
        numDevices = 0
        Return FT_OK
    End Function

    ''' <summary>Would put the serial number or description of device index in buffer. There is
    ''' no device, so buffer is left as it is.</summary>
    Public Function FT_GetDeviceString(ByVal index As Integer, ByRef buffer As String, ByVal flags As Integer) As Integer
        Return FT_DEVICE_NOT_FOUND
    End Function

    ''' <summary>Would open device index. There is no device: handle is set to 0.</summary>
    Public Function FT_Open(ByVal index As Integer, ByRef handle As Integer) As Integer
        handle = 0
        Return FT_DEVICE_NOT_FOUND
    End Function

    Public Function FT_Close(ByVal handle As Integer) As Integer
        Return FT_DEVICE_NOT_OPENED
    End Function

    Public Function FT_CyclePort(ByVal handle As Integer) As Integer
        Return FT_DEVICE_NOT_OPENED
    End Function

    Public Function FT_ResetDevice(ByVal handle As Integer) As Integer
        Return FT_DEVICE_NOT_OPENED
    End Function

    ''' <summary>Would report the queue sizes and event state of an open device. The outputs are
    ''' set to 0.</summary>
    Public Function FT_GetStatus(ByVal handle As Integer, ByRef rxBytes As Integer, ByRef txBytes As Integer, ByRef eventStatus As Integer) As Integer
        rxBytes = 0
        txBytes = 0
        eventStatus = 0
        Return FT_DEVICE_NOT_OPENED
    End Function

End Module

Namespace Global.FTChipID

    ''' <summary>Chip-id queries by device index. There are no devices: GetNumDevices gives 0 and
    ''' the other calls throw ChipIDException.</summary>
    Public NotInheritable Class ChipID

        Private Sub New()
        End Sub

        Public Shared Sub GetNumDevices(ByRef numDevices As Integer)
            numDevices = 0
        End Sub

        Public Shared Sub GetDeviceSerialNumber(ByVal deviceIndex As Integer, ByRef buffer As String, ByVal bufferLength As Integer)
            Throw NotFound(deviceIndex)
        End Sub

        Public Shared Sub GetDeviceDescription(ByVal deviceIndex As Integer, ByRef buffer As String, ByVal bufferLength As Integer)
            Throw NotFound(deviceIndex)
        End Sub

        Public Shared Sub GetDeviceLocationID(ByVal deviceIndex As Integer, ByRef locationID As Integer)
            Throw NotFound(deviceIndex)
        End Sub

        Public Shared Sub GetDeviceChipID(ByVal deviceIndex As Integer, ByRef chipIDValue As Integer)
            Throw NotFound(deviceIndex)
        End Sub

        Private Shared Function NotFound(ByVal deviceIndex As Integer) As ChipIDException
            Return New ChipIDException("Device not found (index " & deviceIndex.ToString() & ").")
        End Function

    End Class

    Public Class ChipIDException
        Inherits Exception

        Public Sub New()
        End Sub

        Public Sub New(ByVal message As String)
            MyBase.New(message)
        End Sub

    End Class

End Namespace
