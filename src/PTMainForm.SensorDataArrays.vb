' Manages per-block history buffers of sensor readings on the main form. There are twenty-four
' two-dimensional arrays, one per block. The first index is a channel (0 to maxchannels - 1) plus
' one extra row at maxchannels, and the second index is a point number taken from
' PT.THSensorPntNum. ReDimTHSensorArrays grows each block's buffer to reach its point number, and
' LoadSensorDataArrays then copies the current SensorValues into the column at that point number,
' so the grow step must run first whenever a point number has moved past the buffer's end. Neither
' routine advances the point numbers, and the file also zeroes one channel's slice of PT.SSPs and
' wraps DoEvents.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Partial Friend Class PTMainForm
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Grows, and never shrinks, each block's buffer so that column PT.THSensorPntNum(n) is a valid
	''' index, adding 20 columns of headroom each time so that later points need no resize on every
	''' sample. ReDim Preserve can change only the last dimension of a multi-dimensional array, so
	''' the first bound is passed as maxchannels again and must equal the bound the array already
	''' has.
	''' </summary>
	Public Sub ReDimTHSensorArrays()
		
		' Growth happens only when the point number is past the current upper bound. With UBound
		' 100 and point number 100 nothing changes, while point number 101 reallocates to upper
		' bound 121, leaving columns 101 through 121 free and keeping columns 0 to 100 intact.
		If UBound(THSensorDataChn0, 2) < PT.THSensorPntNum(0) Then
			ReDim Preserve THSensorDataChn0(maxchannels, PT.THSensorPntNum(0) + 20)
		End If
		If UBound(THSensorDataChn1, 2) < PT.THSensorPntNum(1) Then
			ReDim Preserve THSensorDataChn1(maxchannels, PT.THSensorPntNum(1) + 20)
		End If
		If UBound(THSensorDataChn2, 2) < PT.THSensorPntNum(2) Then
			ReDim Preserve THSensorDataChn2(maxchannels, PT.THSensorPntNum(2) + 20)
		End If
		If UBound(THSensorDataChn3, 2) < PT.THSensorPntNum(3) Then
			ReDim Preserve THSensorDataChn3(maxchannels, PT.THSensorPntNum(3) + 20)
		End If
		If UBound(THSensorDataChn4, 2) < PT.THSensorPntNum(4) Then
			ReDim Preserve THSensorDataChn4(maxchannels, PT.THSensorPntNum(4) + 20)
		End If
		If UBound(THSensorDataChn5, 2) < PT.THSensorPntNum(5) Then
			ReDim Preserve THSensorDataChn5(maxchannels, PT.THSensorPntNum(5) + 20)
		End If
		If UBound(THSensorDataChn6, 2) < PT.THSensorPntNum(6) Then
			ReDim Preserve THSensorDataChn6(maxchannels, PT.THSensorPntNum(6) + 20)
		End If
		If UBound(THSensorDataChn7, 2) < PT.THSensorPntNum(7) Then
			ReDim Preserve THSensorDataChn7(maxchannels, PT.THSensorPntNum(7) + 20)
		End If
		
		' The number of blocks resized follows maxchannels: with 8 only blocks 0 to 7 are checked,
		' with 16 blocks 0 to 15, and with any other value all 24.
		If maxchannels = 8 Then Exit Sub
		If UBound(THSensorDataChn8, 2) < PT.THSensorPntNum(8) Then
			ReDim Preserve THSensorDataChn8(maxchannels, PT.THSensorPntNum(8) + 20)
		End If
		If UBound(THSensorDataChn9, 2) < PT.THSensorPntNum(9) Then
			ReDim Preserve THSensorDataChn9(maxchannels, PT.THSensorPntNum(9) + 20)
		End If
		If UBound(THSensorDataChn10, 2) < PT.THSensorPntNum(10) Then
			ReDim Preserve THSensorDataChn10(maxchannels, PT.THSensorPntNum(10) + 20)
		End If
		If UBound(THSensorDataChn11, 2) < PT.THSensorPntNum(11) Then
			ReDim Preserve THSensorDataChn11(maxchannels, PT.THSensorPntNum(11) + 20)
		End If
		If UBound(THSensorDataChn12, 2) < PT.THSensorPntNum(12) Then
			ReDim Preserve THSensorDataChn12(maxchannels, PT.THSensorPntNum(12) + 20)
		End If
		If UBound(THSensorDataChn13, 2) < PT.THSensorPntNum(13) Then
			ReDim Preserve THSensorDataChn13(maxchannels, PT.THSensorPntNum(13) + 20)
		End If
		If UBound(THSensorDataChn14, 2) < PT.THSensorPntNum(14) Then
			ReDim Preserve THSensorDataChn14(maxchannels, PT.THSensorPntNum(14) + 20)
		End If
		If UBound(THSensorDataChn15, 2) < PT.THSensorPntNum(15) Then
			ReDim Preserve THSensorDataChn15(maxchannels, PT.THSensorPntNum(15) + 20)
		End If
		
		' Reached only when maxchannels is neither 8 nor 16, in which case blocks 16 to 23 are
		' resized as well.
		If maxchannels = 16 Then Exit Sub
		If UBound(THSensorDataChn16, 2) < PT.THSensorPntNum(16) Then
			ReDim Preserve THSensorDataChn16(maxchannels, PT.THSensorPntNum(16) + 20)
		End If
		If UBound(THSensorDataChn17, 2) < PT.THSensorPntNum(17) Then
			ReDim Preserve THSensorDataChn17(maxchannels, PT.THSensorPntNum(17) + 20)
		End If
		If UBound(THSensorDataChn18, 2) < PT.THSensorPntNum(18) Then
			ReDim Preserve THSensorDataChn18(maxchannels, PT.THSensorPntNum(18) + 20)
		End If
		If UBound(THSensorDataChn19, 2) < PT.THSensorPntNum(19) Then
			ReDim Preserve THSensorDataChn19(maxchannels, PT.THSensorPntNum(19) + 20)
		End If
		If UBound(THSensorDataChn20, 2) < PT.THSensorPntNum(20) Then
			ReDim Preserve THSensorDataChn20(maxchannels, PT.THSensorPntNum(20) + 20)
		End If
		If UBound(THSensorDataChn21, 2) < PT.THSensorPntNum(21) Then
			ReDim Preserve THSensorDataChn21(maxchannels, PT.THSensorPntNum(21) + 20)
		End If
		If UBound(THSensorDataChn22, 2) < PT.THSensorPntNum(22) Then
			ReDim Preserve THSensorDataChn22(maxchannels, PT.THSensorPntNum(22) + 20)
		End If
		If UBound(THSensorDataChn23, 2) < PT.THSensorPntNum(23) Then
			ReDim Preserve THSensorDataChn23(maxchannels, PT.THSensorPntNum(23) + 20)
		End If
	End Sub
	
	
	''' <summary>
	''' Records one sample for block blk. For each channel the block tracks, SensorValues(i) goes
	''' into row i at column PT.THSensorPntNum(blk), and the extra value SensorValues(maxchannels)
	''' goes into row maxchannels of the same column. Untracked channels keep whatever their cells
	''' held, and a blk outside 0 to 23 writes nothing.
	''' </summary>
	Public Sub LoadSensorDataArrays(ByVal blk As Short)
		
		Dim i As Short
		' At most one of these branches matches, since blk selects a single array. The column
		' index is not checked here, so if ReDimTHSensorArrays has not grown this array to cover
		' PT.THSensorPntNum(blk), the assignment throws IndexOutOfRangeException.
		If blk = 0 Then
			For i = 0 To maxchannels - 1
				If PT.TrackThisSensorWithThisChannel(blk, i) Then
					THSensorDataChn0(i, PT.THSensorPntNum(blk)) = SensorValues(i)
					' The extra row is rewritten with the same value for every tracked channel, so
					' it ends up set for this column if at least one channel is tracked and is
					' left untouched if none is.
					THSensorDataChn0(maxchannels, PT.THSensorPntNum(blk)) = SensorValues(maxchannels)
				End If
			Next 
		End If
		If blk = 1 Then
			For i = 0 To maxchannels - 1
				If PT.TrackThisSensorWithThisChannel(blk, i) Then
					THSensorDataChn1(i, PT.THSensorPntNum(1)) = SensorValues(i)
					THSensorDataChn1(maxchannels, PT.THSensorPntNum(1)) = SensorValues(maxchannels)
				End If
			Next 
		End If
		If blk = 2 Then
			For i = 0 To maxchannels - 1
				If PT.TrackThisSensorWithThisChannel(blk, i) Then
					THSensorDataChn2(i, PT.THSensorPntNum(blk)) = SensorValues(i)
					THSensorDataChn2(maxchannels, PT.THSensorPntNum(blk)) = SensorValues(maxchannels)
				End If
			Next 
		End If
		If blk = 3 Then
			For i = 0 To maxchannels - 1
				If PT.TrackThisSensorWithThisChannel(blk, i) Then
					THSensorDataChn3(i, PT.THSensorPntNum(blk)) = SensorValues(i)
					THSensorDataChn3(maxchannels, PT.THSensorPntNum(blk)) = SensorValues(maxchannels)
				End If
			Next 
		End If
		If blk = 4 Then
			For i = 0 To maxchannels - 1
				If PT.TrackThisSensorWithThisChannel(blk, i) Then
					THSensorDataChn4(i, PT.THSensorPntNum(blk)) = SensorValues(i)
					THSensorDataChn4(maxchannels, PT.THSensorPntNum(blk)) = SensorValues(maxchannels)
				End If
			Next 
		End If
		If blk = 5 Then
			For i = 0 To maxchannels - 1
				If PT.TrackThisSensorWithThisChannel(blk, i) Then
					THSensorDataChn5(i, PT.THSensorPntNum(blk)) = SensorValues(i)
					THSensorDataChn5(maxchannels, PT.THSensorPntNum(blk)) = SensorValues(maxchannels)
				End If
			Next 
		End If
		If blk = 6 Then
			For i = 0 To maxchannels - 1
				If PT.TrackThisSensorWithThisChannel(blk, i) Then
					THSensorDataChn6(i, PT.THSensorPntNum(blk)) = SensorValues(i)
					THSensorDataChn6(maxchannels, PT.THSensorPntNum(blk)) = SensorValues(maxchannels)
				End If
			Next 
		End If
		If blk = 7 Then
			For i = 0 To maxchannels - 1
				If PT.TrackThisSensorWithThisChannel(blk, i) Then
					THSensorDataChn7(i, PT.THSensorPntNum(blk)) = SensorValues(i)
					THSensorDataChn7(maxchannels, PT.THSensorPntNum(blk)) = SensorValues(maxchannels)
				End If
			Next 
		End If
		If blk = 8 Then
			For i = 0 To maxchannels - 1
				If PT.TrackThisSensorWithThisChannel(blk, i) Then
					THSensorDataChn8(i, PT.THSensorPntNum(blk)) = SensorValues(i)
					THSensorDataChn8(maxchannels, PT.THSensorPntNum(blk)) = SensorValues(maxchannels)
				End If
			Next 
		End If
		If blk = 9 Then
			For i = 0 To maxchannels - 1
				If PT.TrackThisSensorWithThisChannel(blk, i) Then
					THSensorDataChn9(i, PT.THSensorPntNum(blk)) = SensorValues(i)
					THSensorDataChn9(maxchannels, PT.THSensorPntNum(blk)) = SensorValues(maxchannels)
				End If
			Next 
		End If
		If blk = 10 Then
			For i = 0 To maxchannels - 1
				If PT.TrackThisSensorWithThisChannel(blk, i) Then
					THSensorDataChn10(i, PT.THSensorPntNum(blk)) = SensorValues(i)
					THSensorDataChn10(maxchannels, PT.THSensorPntNum(blk)) = SensorValues(maxchannels)
				End If
			Next 
		End If
		If blk = 11 Then
			For i = 0 To maxchannels - 1
				If PT.TrackThisSensorWithThisChannel(blk, i) Then
					THSensorDataChn11(i, PT.THSensorPntNum(blk)) = SensorValues(i)
					THSensorDataChn11(maxchannels, PT.THSensorPntNum(blk)) = SensorValues(maxchannels)
				End If
			Next 
		End If
		If blk = 12 Then
			For i = 0 To maxchannels - 1
				If PT.TrackThisSensorWithThisChannel(blk, i) Then
					THSensorDataChn12(i, PT.THSensorPntNum(blk)) = SensorValues(i)
					THSensorDataChn12(maxchannels, PT.THSensorPntNum(blk)) = SensorValues(maxchannels)
				End If
			Next 
		End If
		If blk = 13 Then
			For i = 0 To maxchannels - 1
				If PT.TrackThisSensorWithThisChannel(blk, i) Then
					THSensorDataChn13(i, PT.THSensorPntNum(blk)) = SensorValues(i)
					THSensorDataChn13(maxchannels, PT.THSensorPntNum(blk)) = SensorValues(maxchannels)
				End If
			Next 
		End If
		If blk = 14 Then
			For i = 0 To maxchannels - 1
				If PT.TrackThisSensorWithThisChannel(blk, i) Then
					THSensorDataChn14(i, PT.THSensorPntNum(blk)) = SensorValues(i)
					THSensorDataChn14(maxchannels, PT.THSensorPntNum(blk)) = SensorValues(maxchannels)
				End If
			Next 
		End If
		If blk = 15 Then
			For i = 0 To maxchannels - 1
				If PT.TrackThisSensorWithThisChannel(blk, i) Then
					THSensorDataChn15(i, PT.THSensorPntNum(blk)) = SensorValues(i)
					THSensorDataChn15(maxchannels, PT.THSensorPntNum(blk)) = SensorValues(maxchannels)
				End If
			Next 
		End If
		If blk = 16 Then
			For i = 0 To maxchannels - 1
				If PT.TrackThisSensorWithThisChannel(blk, i) Then
					THSensorDataChn16(i, PT.THSensorPntNum(blk)) = SensorValues(i)
					THSensorDataChn16(maxchannels, PT.THSensorPntNum(blk)) = SensorValues(maxchannels)
				End If
			Next 
		End If
		If blk = 17 Then
			For i = 0 To maxchannels - 1
				If PT.TrackThisSensorWithThisChannel(blk, i) Then
					THSensorDataChn17(i, PT.THSensorPntNum(blk)) = SensorValues(i)
					THSensorDataChn17(maxchannels, PT.THSensorPntNum(blk)) = SensorValues(maxchannels)
				End If
			Next 
		End If
		If blk = 18 Then
			For i = 0 To maxchannels - 1
				If PT.TrackThisSensorWithThisChannel(blk, i) Then
					THSensorDataChn18(i, PT.THSensorPntNum(blk)) = SensorValues(i)
					THSensorDataChn18(maxchannels, PT.THSensorPntNum(blk)) = SensorValues(maxchannels)
				End If
			Next 
		End If
		If blk = 19 Then
			For i = 0 To maxchannels - 1
				If PT.TrackThisSensorWithThisChannel(blk, i) Then
					THSensorDataChn19(i, PT.THSensorPntNum(blk)) = SensorValues(i)
					THSensorDataChn19(maxchannels, PT.THSensorPntNum(blk)) = SensorValues(maxchannels)
				End If
			Next 
		End If
		If blk = 20 Then
			For i = 0 To maxchannels - 1
				If PT.TrackThisSensorWithThisChannel(blk, i) Then
					THSensorDataChn20(i, PT.THSensorPntNum(blk)) = SensorValues(i)
					THSensorDataChn20(maxchannels, PT.THSensorPntNum(blk)) = SensorValues(maxchannels)
				End If
			Next 
		End If
		If blk = 21 Then
			For i = 0 To maxchannels - 1
				If PT.TrackThisSensorWithThisChannel(blk, i) Then
					THSensorDataChn21(i, PT.THSensorPntNum(blk)) = SensorValues(i)
					THSensorDataChn21(maxchannels, PT.THSensorPntNum(blk)) = SensorValues(maxchannels)
				End If
			Next 
		End If
		If blk = 22 Then
			For i = 0 To maxchannels - 1
				If PT.TrackThisSensorWithThisChannel(blk, i) Then
					THSensorDataChn22(i, PT.THSensorPntNum(blk)) = SensorValues(i)
					THSensorDataChn22(maxchannels, PT.THSensorPntNum(blk)) = SensorValues(maxchannels)
				End If
			Next 
		End If
		If blk = 23 Then
			For i = 0 To maxchannels - 1
				If PT.TrackThisSensorWithThisChannel(blk, i) Then
					THSensorDataChn23(i, PT.THSensorPntNum(blk)) = SensorValues(i)
					THSensorDataChn23(maxchannels, PT.THSensorPntNum(blk)) = SensorValues(maxchannels)
				End If
			Next 
		End If
	End Sub
	
	
	''' <summary>
	''' Resets the stored SSP entries for channel chn to zero. For each SSP index from 0 to
	''' PT.MaxSSPs - 1 it clears the whole third dimension, and leaves the entries of other channels
	''' as they were.
	''' </summary>
	Public Sub ClearSSPArrayChannel(ByVal chn As Short)
		
		Dim i As Short
		Dim j, k As Integer
		' The third-dimension bound is read once from the array itself, so the loop covers however
		' many entries per SSP the array was sized with; for example, a bound of 9 clears 10
		' values per SSP.
		j = UBound(PT.SSPs, 3)
		' PT.MaxSSPs must not exceed the number of slots in the second dimension, and chn must lie
		' within the first, or the inner assignment goes out of range.
		For i = 0 To PT.MaxSSPs - 1
			For k = 0 To j
				PT.SSPs(chn, i, k) = 0
			Next 
		Next 
	End Sub
	
	''' <summary>
	''' Lets the form process pending window messages, such as paints and clicks, before returning.
	''' Event handlers can run during this call, so a caller must expect state touched by those
	''' handlers to change across it.
	''' </summary>
	Public Sub MainDoEvents()
		My.Application.DoEvents()
	End Sub
End Class
