Option Strict Off
Option Explicit On

Imports System.IO

Partial Friend Class PTMainForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rewrites "SSP Data\&lt;block&gt;-SSP.bin" for the block of chn in the layout ReadSSPsFromFile
    ''' reads: first an Int32 SSPPntNumber for each channel of the block in channel order, then one
    ''' record for every point 0 to SSPPntNumber of each of those channels, made of an Int16 channel,
    ''' an Int32 point number and the MaxSSPs + 1 Singles of that point. The whole block is written,
    ''' so a channel that was just reset leaves only its cleared point 0 in the file.
    ''' </summary>
    Sub SaveSSPsToFile(ByVal chn As Short)
        Dim blk As Short
        Dim i As Short
        Dim y As Short
        Dim p As Integer
        Dim binaryWriterSFile As BinaryWriter

        Try
            blk = PT.Block(chn)

            If Not My.Computer.FileSystem.DirectoryExists(GlobalsMod.DataStoreRoot & "\SSP Data") Then
                My.Computer.FileSystem.CreateDirectory(GlobalsMod.DataStoreRoot & "\SSP Data")
            End If

            binaryWriterSFile = New BinaryWriter( _
                 File.Open(GlobalsMod.DataStoreRoot & "\SSP Data\" & Trim(PT.BlockName(blk)) & "-SSP.bin", FileMode.Create))
            Try
                'Number of SSP measurements of each channel of this block
                For i = 0 To (maxchannels - 1)
                    If PT.Block(i) = blk Then
                        binaryWriterSFile.Write(CInt(PT.SSPPntNumber(i)))
                    End If
                Next i

                'Then every SSP measurement of those channels
                For i = 0 To (maxchannels - 1)
                    If PT.Block(i) = blk Then
                        For p = 0 To PT.SSPPntNumber(i)
                            binaryWriterSFile.Write(i)
                            binaryWriterSFile.Write(p)
                            For y = 0 To PT.MaxSSPs
                                binaryWriterSFile.Write(PT.SSPs(i, y, p))
                            Next y
                        Next p
                    End If
                Next i
            Finally
                binaryWriterSFile.Close()
            End Try
        Catch
            LogError("Save SSPs Error = " & ErrorToString(), True, chn + 1, PT.Block(chn))
        End Try
    End Sub

    ''' <summary>
    ''' Saves the pilot-tone impedance points of the block of chn to
    ''' "SSP Data\&lt;block&gt;-PToneImp.bin": first the Int16 PilotTonePtNum of each channel of the block
    ''' in channel order, then the Int32 upper bound of the point index of PToneImp, then for each of
    ''' those channels every point from 0 to that bound as two Singles, the time (PToneImp(ch, 0, point))
    ''' and the impedance (PToneImp(ch, 1, point)). The whole block is rewritten on each call.
    ''' </summary>
    Sub SavePToneImpToFile(ByVal chn As Short)
        Dim blk As Short
        Dim i As Short
        Dim PtIdx As Integer
        Dim LastPt As Integer
        Dim binaryWriterPFile As BinaryWriter

        Try
            blk = PT.Block(chn)

            If Not My.Computer.FileSystem.DirectoryExists(GlobalsMod.DataStoreRoot & "\SSP Data") Then
                My.Computer.FileSystem.CreateDirectory(GlobalsMod.DataStoreRoot & "\SSP Data")
            End If

            LastPt = UBound(PToneImp, 3)

            binaryWriterPFile = New BinaryWriter( _
                 File.Open(GlobalsMod.DataStoreRoot & "\SSP Data\" & Trim(PT.BlockName(blk)) & "-PToneImp.bin", FileMode.Create))
            Try
                For i = 0 To (maxchannels - 1)
                    If PT.Block(i) = blk Then
                        binaryWriterPFile.Write(PT2.PilotTonePtNum(i))
                    End If
                Next i

                binaryWriterPFile.Write(LastPt)

                For i = 0 To (maxchannels - 1)
                    If PT.Block(i) = blk Then
                        For PtIdx = 0 To LastPt
                            binaryWriterPFile.Write(PToneImp(i, 0, PtIdx))
                            binaryWriterPFile.Write(PToneImp(i, 1, PtIdx))
                        Next PtIdx
                    End If
                Next i
            Finally
                binaryWriterPFile.Close()
            End Try
        Catch
            LogError("Save Pilot Tone Imp Error = " & ErrorToString(), True, chn + 1, PT.Block(chn))
        End Try
    End Sub

    ''' <summary>
    ''' Reads "SSP Data\&lt;block&gt;-PToneImp.bin" as SavePToneImpToFile writes it, back into
    ''' PT2.PilotTonePtNum and PToneImp for the channels of block blk. PToneImp keeps its channel and
    ''' time/impedance bounds and grows in its last dimension when the file holds more points. Without
    ''' the file the block has no pilot-tone points yet.
    ''' </summary>
    Sub ReadPToneImpFromFile(ByVal blk As Short)
        Dim i As Short
        Dim PtIdx As Integer
        Dim LastPt As Integer
        Dim binaryReaderPFile As BinaryReader

        Try
            If Not My.Computer.FileSystem.FileExists(GlobalsMod.DataStoreRoot & "\SSP Data\" & Trim(PT.BlockName(blk)) & "-PToneImp.bin") Then
                For i = 0 To (maxchannels - 1)
                    If PT.Block(i) = blk Then
                        PT2.PilotTonePtNum(i) = 0
                    End If
                Next i
                Exit Sub
            End If

            binaryReaderPFile = New BinaryReader( _
                 File.Open(GlobalsMod.DataStoreRoot & "\SSP Data\" & Trim(PT.BlockName(blk)) & "-PToneImp.bin", FileMode.Open))
            Try
                For i = 0 To (maxchannels - 1)
                    If PT.Block(i) = blk Then
                        PT2.PilotTonePtNum(i) = binaryReaderPFile.ReadInt16
                    End If
                Next i

                LastPt = binaryReaderPFile.ReadInt32
                ' Sized as the measuring code sizes it; only the last dimension may change with
                ' Preserve.
                If PToneImp Is Nothing OrElse LastPt > UBound(PToneImp, 3) Then
                    ReDim Preserve PToneImp(maxchannels - 1, 1, LastPt)
                End If

                For i = 0 To (maxchannels - 1)
                    If PT.Block(i) = blk Then
                        For PtIdx = 0 To LastPt
                            PToneImp(i, 0, PtIdx) = binaryReaderPFile.ReadSingle
                            PToneImp(i, 1, PtIdx) = binaryReaderPFile.ReadSingle
                        Next PtIdx
                    End If
                Next i
            Finally
                binaryReaderPFile.Close()
            End Try
        Catch
            LogError("Read Pilot Tone Imp Error = " & ErrorToString(), True, i + 1, blk)
        End Try
    End Sub

End Class
