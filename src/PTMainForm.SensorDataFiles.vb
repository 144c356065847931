' Keeps one binary temperature-log file per channel in the "Sensor Data" folder under
' DataStoreRoot, and answers questions about which sensors each channel tracks.
' SaveTHSensorDataToFile runs over every channel and appends the channel's newest point to its
' file. It also keeps a header at the start of the file with the point count and, for each sensor
' slot, a tracked flag and the sensor ID. It relies on PT.TrackThisSensorWithThisChannel, through
' TrackingTHSensorDataWithThisDUT, to decide which channels and which sensor values are saved.
' GetMaxTHPoint reports the capacity of each channel's in-memory data array.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.IO

Partial Friend Class PTMainForm
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each call saves only the point whose index is the channel's current PT.THSensorPntNum, so it
    ''' must be called once per new point, after that count has been advanced. SaveHeaderOnly does
    ''' not affect what is written.
    ''' </summary>
    Public Sub SaveTHSensorDataToFile(ByVal SaveHeaderOnly As Boolean)
        Dim chn As Short
        Dim sensorNum As Short
        Dim chnl As Short
        Dim THFileName As String
        Dim FileNum As Short
        Dim BinWrite As BinaryWriter

        Try
            ' The folder is created once, before the loop, so every channel's File.Open below can
            ' assume it exists.
            If Not My.Computer.FileSystem.DirectoryExists(DataStoreRoot & "\Sensor Data\") Then ' Check if directory exists.
                My.Computer.FileSystem.CreateDirectory(DataStoreRoot & "\Sensor Data\")
            End If

            ' Each channel has its own Try, so a failure on one channel's file still lets the
            ' remaining channels be saved.
            For chn = 0 To maxchannels - 1
            Try
                ' For example, channel index 4 in a block named "A" gives "A-5-Temps.bin", so the
                ' name uses the 1-based channel number.
                THFileName = DataStoreRoot & "\Sensor Data\" + Trim(PT.BlockName(PT.Block(chn))) & "-" & (chn + 1).ToString & "-Temps.bin"
                If (PT.THSensorPntNum(chn) = 0) Then 'if this instance has zero data points yet, delete any old files still hanging around with this name
                    If My.Computer.FileSystem.FileExists(THFileName) Then Kill(THFileName)
                End If
                'only save sensor data from channels in the DUTinfo file that are still tracking the same sensor
                If (PT.ChStatus(chn) = PTStatus.InProgress Or PT.ChStatus(chn) = PTStatus.DutyOff) And TrackingTHSensorDataWithThisDUT(chn) And Not PT.THSensorPntNum(chn) = 0 Then
                    ' The first point starts a fresh file: a leftover file with the same name is
                    ' deleted and the header is rebuilt.
                    If PT.THSensorPntNum(chn) = 1 Then
                        If My.Computer.FileSystem.FileExists(THFileName) Then Kill(THFileName)
                        BinWrite = New BinaryWriter(File.Open(DataStoreRoot & "\Sensor Data\" + Trim(PT.BlockName(PT.Block(chn))) & "-" & (chn + 1).ToString & "-Temps.bin", FileMode.Create, FileAccess.Write)) 'Reset file if it already exists
                        ' The header is the point count followed by maxchannels pairs of (tracked
                        ' flag, sensor ID), so its size stays fixed for a given maxchannels.
                        BinWrite.Write(PT.THSensorPntNum(chn)) ' write number of points into file
                        ' now write the sensor ID for each Sensor associated with this DUT.
                        For chnl = 0 To maxchannels - 1
                            BinWrite.Write(PT.TrackThisSensorWithThisChannel(chnl, chn)) 'write true/false for whether or not it's used
                            THSensorID.Value = PT.THSensorID(chnl)
                            BinWrite.Write(THSensorID.Value) 'save ID until later it's needed
                        Next chnl
                    Else
                        If (My.Computer.FileSystem.FileExists(THFileName)) Then
                            ' FileMode.Open leaves the writer at offset 0, so this write replaces
                            ' only the stored point count in place and keeps the rest of the
                            ' header.
                            BinWrite = New BinaryWriter(File.Open(THFileName, FileMode.Open, FileAccess.Write))
                            BinWrite.Write(PT.THSensorPntNum(chn))
                        Else
                            BinWrite = New BinaryWriter(File.Open(THFileName, FileMode.Create, FileAccess.Write))
                            BinWrite.Write(PT.THSensorPntNum(chn))
                            For chnl = 0 To maxchannels - 1
                                BinWrite.Write(PT.TrackThisSensorWithThisChannel(chnl, chn))
                                THSensorID.Value = PT.THSensorID(chnl)
                                BinWrite.Write(THSensorID.Value)
                            Next chnl
                        End If
                    End If

                    ' Every point record is appended after the header and after all earlier
                    ' records.
                    BinWrite.Seek(0, SeekOrigin.End)
                    ' Each record starts with the value in slot maxchannels. When the current
                    ' value is the -9999 marker, the previous point's value is written in its
                    ' place.
                    If GetSensorValue(chn, maxchannels, PT.THSensorPntNum(chn)) = -9999.0! Then BinWrite.Write(GetSensorValue(chn, maxchannels, PT.THSensorPntNum(chn) - 1)) Else BinWrite.Write(GetSensorValue(chn, maxchannels, PT.THSensorPntNum(chn)))
                    ' Only tracked sensors are written, in sensor order. For example, a channel
                    ' tracking sensors 2 and 5 gets three values per record: the slot-maxchannels
                    ' value, then sensor 2, then sensor 5.
                    For sensorNum = 0 To maxchannels - 1
                        If PT.TrackThisSensorWithThisChannel(sensorNum, chn) = True Then BinWrite.Write(GetSensorValue(chn, sensorNum, PT.THSensorPntNum(chn)))
                    Next sensorNum
                    BinWrite.Close()
                End If
            Catch
                ' Closing here releases the file handle, so a later call can open the same file
                ' again.
                If BinWrite IsNot Nothing Then BinWrite.Close()
                If Not ErrorToString().Contains("The process cannot access the file") Then LogError("SaveTHSensorDataToFile Error = " & ErrorToString(), True, chn + 1, PT.Block(chn))
            End Try
            Next chn
        Catch
            ' File-sharing errors are skipped without logging by matching the message text. An
            ' error outside a channel's save ends the call.
            If Not ErrorToString().Contains("The process cannot access the file") Then LogError("SaveTHSensorDataToFile Error = " & ErrorToString(), True, chn + 1, PT.Block(chn))
        End Try
    End Sub
    ''' <summary>
    ''' Scans every channel and sensor pair, and returns True on the first tracked pair. It returns
    ''' False only when no channel tracks any sensor.
    ''' </summary>
    Public Function IfAnyChannelTrackingSensor() As Boolean
        Dim chn, sensorNum As Short

        IfAnyChannelTrackingSensor = False
        For chn = 0 To maxchannels - 1
            For sensorNum = 0 To maxchannels - 1
                If PT.TrackThisSensorWithThisChannel(sensorNum, chn) Then
                    IfAnyChannelTrackingSensor = True
                    Exit Function
                End If
            Next sensorNum
        Next chn
    End Function

    ''' <summary>
    ''' Returns True as soon as any sensor slot is marked as tracked for this channel. The save loop
    ''' uses it to skip channels whose files would hold no sensor values.
    ''' </summary>
    Public Function TrackingTHSensorDataWithThisDUT(ByVal chn) As Boolean
        Dim sensorNum As Short

        TrackingTHSensorDataWithThisDUT = False
        For sensorNum = 0 To maxchannels - 1
            If PT.TrackThisSensorWithThisChannel(sensorNum, chn) Then
                TrackingTHSensorDataWithThisDUT = True
                Exit Function
            End If
        Next
    End Function
    ''' <summary>
    ''' Returns the upper bound of the second dimension of the channel's own THSensorData array,
    ''' which is the highest point index that array can hold.
    ''' </summary>
    Public Function GetMaxTHPoint(ByVal chn As Short)
        'find max point number in the array of temperature sensor data
        Select Case chn
            ' Only channel indexes 0 to 23 are handled. Because the function declares no return
            ' type, any other index leaves the result as Nothing.
            Case 0
                GetMaxTHPoint = UBound(THSensorDataChn0, 2)
            Case 1
                GetMaxTHPoint = UBound(THSensorDataChn1, 2)
            Case 2
                GetMaxTHPoint = UBound(THSensorDataChn2, 2)
            Case 3
                GetMaxTHPoint = UBound(THSensorDataChn3, 2)
            Case 4
                GetMaxTHPoint = UBound(THSensorDataChn4, 2)
            Case 5
                GetMaxTHPoint = UBound(THSensorDataChn5, 2)
            Case 6
                GetMaxTHPoint = UBound(THSensorDataChn6, 2)
            Case 7
                GetMaxTHPoint = UBound(THSensorDataChn7, 2)
            Case 8
                GetMaxTHPoint = UBound(THSensorDataChn8, 2)
            Case 9
                GetMaxTHPoint = UBound(THSensorDataChn9, 2)
            Case 10
                GetMaxTHPoint = UBound(THSensorDataChn10, 2)
            Case 11
                GetMaxTHPoint = UBound(THSensorDataChn11, 2)
            Case 12
                GetMaxTHPoint = UBound(THSensorDataChn12, 2)
            Case 13
                GetMaxTHPoint = UBound(THSensorDataChn13, 2)
            Case 14
                GetMaxTHPoint = UBound(THSensorDataChn14, 2)
            Case 15
                GetMaxTHPoint = UBound(THSensorDataChn15, 2)
            Case 16
                GetMaxTHPoint = UBound(THSensorDataChn16, 2)
            Case 17
                GetMaxTHPoint = UBound(THSensorDataChn17, 2)
            Case 18
                GetMaxTHPoint = UBound(THSensorDataChn18, 2)
            Case 19
                GetMaxTHPoint = UBound(THSensorDataChn19, 2)
            Case 20
                GetMaxTHPoint = UBound(THSensorDataChn20, 2)
            Case 21
                GetMaxTHPoint = UBound(THSensorDataChn21, 2)
            Case 22
                GetMaxTHPoint = UBound(THSensorDataChn22, 2)
            Case 23
                GetMaxTHPoint = UBound(THSensorDataChn23, 2)
        End Select
    End Function

End Class
