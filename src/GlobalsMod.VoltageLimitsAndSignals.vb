' Turns each channel's voltage, crest factor and calibration settings into playback levels
' measured as 100 × dB. It also derives upper level limits from final power, nominal impedance and
' the amplifier's voltage and current ceilings. CurVol and the two UpperVolLimit functions use the
' same units and both add PTAmp1VLeveldB and 100 × crest factor, so their results can be compared
' directly. The final-power limit is always capped by the amplifier limit. The other routines
' append duty-cycle debug rows to per-channel CSV files, load and save fixed 200-character
' signal-list records in Signals.bin, and silence one side of a 16-bit stereo WAV pair in place.
Option Strict Off
Option Explicit On
Imports System.Math
Imports AxInterop.MSMAPI
Imports System.Management
Imports System.drawing.printing
Imports System.drawing.font
Imports System.Drawing.Drawing2D
Imports Microsoft.VisualBasic.Compatibility


Partial Module GlobalsMod



    ''' <summary>
    ''' Returns the channel level as 100 × dB, clamped at -10000, which also marks muted and
    ''' duty-off channels. Example: Voltage 1, VoltageCorrectionInDB 0, PTAmp1VLeveldB -40 and CF 3
    ''' give 100 × (0 - 40 + 3) = -3700. On an exception the error is logged and whatever value was
    ''' assigned so far is returned, or 0 if none was.
    ''' </summary>
    Public Function CurVol(ByVal ChNumb As Short) As Integer
        Dim VLevel As Single
        Dim CurCF As Single
        Dim strCFinfo As String
        Dim intstartofName As Short
        Dim cfstring As String
        Dim CFValueString As String

        Try

            If MuteChannel(ChNumb) = True Then
                CurVol = -10000
                Exit Function
            End If

            ' SSP signals take their voltage and crest factor from the channel's block rather than
            ' from the channel itself.
            If PlaySSPSignal(ChNumb) Then
                VLevel = PT.SSPVoltage(PT.Block(ChNumb))
                CurCF = PT.MTCF(PT.Block(ChNumb))
                If VLevel = 0 Then VLevel = 0.000001
            Else
                VLevel = PT.Voltage(ChNumb)
                CurCF = PT.CrestFactorDB(ChNumb)
                If PT.Block(ChNumb) <> maxchannels Then
                    If PT2.UseSignalList(PT.Block(ChNumb)) Then
                        strCFinfo = SignalListArray(PT.Block(ChNumb), PlayThisSignalFromList(ChNumb))
                        ' Val reads the number after the "CF(dB)" marker and stops at the first
                        ' character it cannot parse. If no number follows, Val gives 0, which the
                        ' zero guard below turns into 0.000001. The value is stored back into
                        ' CrestFactorDB because the tone-burst check and the debug output read
                        ' that field.
                        CFValueString = strCFinfo.Substring(strCFinfo.IndexOf("CF(dB)") + 6)
                        CurCF = CSng(Val(CFValueString))
                        PT.CrestFactorDB(ChNumb) = CurCF
                    End If
                End If
                ' Log10(0) would be -Infinity and make CInt throw, so a zero voltage becomes a
                ' tiny positive one. The SSP branch guards its voltage the same way.
                If VLevel = 0 Then VLevel = 0.000001
                If CurCF = 0 Then CurCF = 0.000001
            End If

            If PTDBug2 = True Or PTDBug = True Then
                ' In debug mode the calibration terms are replaced by a fixed -40 dB offset.
                CurVol = CInt(100 * (20 * Log10(VLevel) - 40 + CurCF))
            Else
                CurVol = CInt(100 * (20 * Log10(VLevel) + PT.VoltageCorrectionInDB(ChNumb) + PTAmp1VLeveldB(ChNumb) + CurCF))

                ' A tone burst whose channel crest factor differs from the block's MTCF is lowered
                ' by 728, which is 7.28 dB.
                If SignalIsToneBurst(PT.Block(ChNumb)) Then
                    If PT.CrestFactorDB(ChNumb) <> PT.MTCF(PT.Block(ChNumb)) Then
                        CurVol = CInt(CurVol - 728.0)
                    End If
                End If

                Debug.Print(("CurVol  " + ChNumb.ToString + " CF  " + PT.CrestFactorDB(ChNumb).ToString + " " +
                   PT.Voltage(ChNumb).ToString + " " + CurVol.ToString + " VC=" & PT.VoltageCorrectionInDB(ChNumb) & " PTA1VL=" +
                      PTAmp1VLeveldB(ChNumb).ToString) + " CF=" + CurCF.ToString)
            End If

            If PT.ChStatus(ChNumb) = PTStatus.DutyOff Then CurVol = -10000
            ' The 0.000001 guard gives 20·log10 = -120 dB, or -12000 before offsets, so a zero
            ' voltage usually ends up clamped here at -10000.
            If CurVol < -10000 Then CurVol = -10000

            If PT2.UseSignalList(PT.Block(ChNumb)) = True Then
                cfstring = SignalListArray(PT.Block(ChNumb), PlayThisSignalFromList(ChNumb))
                intstartofName = PlayThisSignalFromList(ChNumb)
            End If

        Catch
            LogError("Error in CurVol " & ErrorToString, True, ChNumb + 1, PT.Block(ChNumb))
        End Try
    End Function

    Public Sub WriteDutyCycleFailDebug(ByVal Msg As String, Optional ByVal NewFile As Boolean = False, Optional ByVal chn As Short = 99)
        'Watch out the MkDur msg is called many times in PartnerISR so should skip the write to disk or be possitive that it doesn't
        'slow the CPU ISR execution of the client machine
        Dim Sometext As String
        ' Nothing is written unless WriteDCFailInfo is set. Each channel has its own file named
        ' from chn+1, so the default chn of 99 writes to DCFailDebug-100.csv.
        If Not WriteDCFailInfo = True Then Exit Sub
        Try
            ' When NewFile is set or the file is missing, only the header row is written and the
            ' sub exits, so the Msg of that call is not recorded.
            If NewFile = True Or Not My.Computer.FileSystem.FileExists(DataStoreRoot & "\DCFailDebug-" & (chn + 1).ToString & ".csv") Then
                Sometext = "Time,Msg,CurrTime,NDOnChng,NDOffChng,MS2000,StrtTime,PauseTime,TPNum,XDat,CVal,VVal,SSPPNum,SSPTime,ReVal"
                FileOpen(55, DataStoreRoot & "\DCFailDebug-" & (chn + 1).ToString & ".csv", OpenMode.Output)
                WriteLine(55, Sometext)
                FileClose(55)
                Exit Sub
            Else
                FileOpen(55, DataStoreRoot & "\DCFailDebug-" & (chn + 1).ToString & ".csv", OpenMode.Append)
                If chn = 99 Then
                    WriteLine(55, TimeOfDay, Msg)
                Else
                    Msg = Msg & " " & (chn + 1).ToString
                    ' The fields follow the header order. XData, YData and VData are indexed at
                    ' TimerPointNum and SSPs at SSPPntNumber, so those indexes must lie within the
                    ' array bounds or the catch only logs the error.
                    WriteLine(55, TimeOfDay, Msg, CurrentTestTimeInMins(chn).ToString, PT.NextDutyOnChangeInMinutes(chn).ToString, PT.NextDutyOffChangeInMinutes(chn).ToString, MinutesSinceStart.ToString, PT.TestStartTime(chn).ToString, PT.TotPauseTime(chn).ToString, PT.TimerPointNum(chn).ToString,
                                     XData(0, chn, PT.TimerPointNum(chn)).ToString, YData(0, chn, PT.TimerPointNum(chn)).ToString, VData(chn, PT.TimerPointNum(chn)).ToString, PT.SSPPntNumber(chn).ToString, PT.SSPs(chn, 0, PT.SSPPntNumber(chn)).ToString, PT.SSPs(chn, 2, PT.SSPPntNumber(chn)).ToString)
                End If
            End If
        Catch
            LogError("Error in WriteDutyCycleFailDebug = " & ErrorToString, False, 0, 0)
            FileClose(55)
        End Try
        FileClose(55)
    End Sub

    Public Function MaxVol(ByVal ChNumb As Short) As Integer
    End Function

    Public Function UpperVoltageLimit(ByVal ChNumb As Short) As Single
        Try
            ' Uses P = V²/R. For example, FinalPwr 100 W into NomImp 8 Ω gives √800 ≈ 28.28 V. On
            ' error the value is logged and 0 is returned.
            UpperVoltageLimit = (PT.FinalPwr(PT.Block(ChNumb)) * PT.NomImp(PT.Block(ChNumb))) ^ 0.5
        Catch
            LogError("Error in UpperVoltageLimit" & ErrorToString, True, ChNumb + 1, PT.Block(ChNumb))
        End Try
    End Function

    Public Function UpperVolLimitForMaxAmpOutput(ByVal ChNumb As Short) As Integer
        'uses max current and max voltage capabilities limits of the amp
        Dim IVol As Integer
        Dim VVol As Integer
        Dim FVol As Integer
        Try


            ' Any invalid setting shows a message box and returns 0.
            If MaxVoltage(ChNumb) <= 0 Then
                MsgBox("Max Voltage Setting Corrupt. Check I/O Settup. " & Str(ChNumb + 1))
                Exit Function
            End If
            If MaxCurr(ChNumb) <= 0 Then
                MsgBox("Max Current Setting Corrupt. Check I/O Settup. " & Str(ChNumb + 1))
                Exit Function
            End If
            If PT.NomImp(PT.Block(ChNumb)) <= 0 Then
                MsgBox("Nominal Impedance not set.  Check Settings. " & Str(ChNumb + 1))
                Exit Function
            End If

            If PTDBug2 = True Or PTDBug = True Then
                ' Each limit is 2000·Log(V/ref)/Log(10), which is 100 × 20·log10(V/ref), plus 100
                ' × crest factor, so it uses the same units as CurVol.
                VVol = CInt(2000 * Log(MaxVoltage(ChNumb) / 269.71183264949383) / Log(10) + 100 * (PT.CrestFactorDB(ChNumb)))
                IVol = CInt(MaxCurr(ChNumb) * PT.NomImp(PT.Block(ChNumb)))
                FVol = CInt(2000 * Log(IVol / 269.71183264949383) / Log(10) + 100 * (PT.CrestFactorDB(ChNumb)))
            Else
                ' Dividing by 10^(-PTAmp1VLeveldB/20) adds PTAmp1VLeveldB dB. Example: MaxVoltage
                ' 100, PTAmp1VLeveldB -40 and CF 3 give VVol 300. MaxCurr 5 into 8 Ω gives IVol 40
                ' and FVol -796 + 300 = -496.
                VVol = CInt(2000 * Log(MaxVoltage(ChNumb) / 10 ^ (-PTAmp1VLeveldB(ChNumb) / 20)) / Log(10) + 100 * (PT.CrestFactorDB(ChNumb)))
                ' IVol is the voltage the current limit allows across the nominal impedance,
                ' rounded to whole volts by CInt.
                IVol = CInt(MaxCurr(ChNumb) * PT.NomImp(PT.Block(ChNumb)))
                FVol = CInt(2000 * Log(IVol / 10 ^ (-PTAmp1VLeveldB(ChNumb) / 20)) / Log(10) + 100 * (PT.CrestFactorDB(ChNumb)))
            End If
            ' The smaller limit wins. In the example above that is FVol, -496.
            If VVol > FVol Then
                UpperVolLimitForMaxAmpOutput = FVol
            Else
                UpperVolLimitForMaxAmpOutput = VVol
            End If
        Catch
            LogError("Error in UpperVolLimitForMaxAmpOutput " & ErrorToString, True, ChNumb + 1, PT.Block(ChNumb))
        End Try
    End Function

    Public Function UpperVolLimitForFinalPowerStep(ByVal ChNumb As Short) As Integer
        Dim seril As Integer
        Try
            ' A positive PTAmp1VLeveldB is treated as needing calibration, and the function
            ' returns 0.
            If PTAmp1VLeveldB(ChNumb) > 0 Then
                MsgBox("ChNumb " & Str(ChNumb) & " requires calibration")
                Exit Function
            End If
            ' Uses the same scale as UpperVolLimitForMaxAmpOutput, applied to the voltage
            ' √(FinalPwr·NomImp).
            seril = CInt(2000 * Log((PT.FinalPwr(PT.Block(ChNumb)) * PT.NomImp(PT.Block(ChNumb))) ^ 0.5 / 10 ^ (-PTAmp1VLeveldB(ChNumb) / 20)) / Log(10) + 100 * PT.CrestFactorDB(ChNumb))
            UpperVolLimitForFinalPowerStep = seril
            ' The amplifier limit is computed twice, so a settings error can show its message box
            ' twice. Its 0 return then becomes the cap whenever seril is positive.
            If UpperVolLimitForMaxAmpOutput(ChNumb) < seril Then
                seril = UpperVolLimitForMaxAmpOutput(ChNumb)
                UpperVolLimitForFinalPowerStep = seril
            End If
        Catch
            LogError("Error in UpperVolLimitForFinalPowerStep " & ErrorToString, True, ChNumb + 1, PT.Block(ChNumb))
        End Try
    End Function

    Public Sub GetSignalList()
        ' This section loads the PT signal list for each channel from the binary setup file.
        Dim c1 As Short
        Dim TempString As New VB6.FixedLengthString(200)

        ' If the file is missing, PTPlayList keeps its current contents.
        If My.Computer.FileSystem.FileExists(DataStoreRoot & "\ptsetup\Signals.bin") Then

            FileOpen(16, DataStoreRoot & "\ptsetup\Signals.bin", OpenMode.Binary)
            For c1 = 0 To maxchannels - 1
                ' Each channel occupies one 200-character record in channel order, matching what
                ' SaveSignalList writes. Trim strips the padding.
                FileGet(16, TempString.Value) ' Load signal list from binary file.
                PTPlayList(c1) = Trim(TempString.Value)
            Next
            FileClose(16)

        End If
    End Sub

    Public Sub SaveSignalList()
        Dim c1 As Short
        Dim TempString As New VB6.FixedLengthString(200)
        If My.Computer.FileSystem.DirectoryExists(DataStoreRoot & "\ptsetup") = False Then My.Computer.FileSystem.CreateDirectory(DataStoreRoot & "\ptsetup") 'Only create the directory if necessary
        FileOpen(16, DataStoreRoot & "\ptsetup\Signals.bin", OpenMode.Binary)
        For c1 = 0 To maxchannels - 1
            ' The fixed-length string pads with spaces or truncates to 200 characters, so longer
            ' entries are cut off.
            TempString.Value = PTPlayList(c1)
            FilePut(16, TempString.Value) ' Save signal list to binary file.
        Next
        FileClose(16)
    End Sub

    Public Sub DeleteChannelInWaveFile(ByVal ch As Short)

        Dim c2 As Integer
        Dim offleft As Integer
        Dim CurPos As Short
        Dim NumberOfSS As Integer

        Dim Dummy1 As Integer
        Dim Dummy2 As Short
        Dim Dummy3 As Short
        Dim Dummy4 As Integer
        Dim Dummy5 As Integer
        Dim Dummy6 As Short
        Dim Dummy7 As Short
        Dim DataSize As Integer
        Dim iChanstring As String

        Dim LeftStartSS As Short

        ' Channels are paired into stereo files, with the even channel as the left side (offset 0)
        ' and the odd channel as the right. For example, ch 3 gives LeftStartSS 2 and offleft 1.
        If ch Mod 2 = 0 Then
            offleft = 0
            LeftStartSS = ch
        Else
            offleft = 1
            LeftStartSS = ch - 1
        End If


        ' Str puts a leading space before positive numbers, so ch 3 opens "Ch 3_ 4.wav".
        iChanstring = DataStoreRoot & "\PTest Signals\Ch" & Str(LeftStartSS + 1) & "_" & Str(LeftStartSS + 2) & ".wav"

        If Not My.Computer.FileSystem.FileExists(iChanstring) Then
            Exit Sub
        End If

        Dim ArraySS() As Short

        Dim ChunkID As New Microsoft.VisualBasic.Compatibility.VB6.FixedLengthString(4)
        Dim FileSize As New Microsoft.VisualBasic.Compatibility.VB6.FixedLengthString(4)
        Dim RiffType As New Microsoft.VisualBasic.Compatibility.VB6.FixedLengthString(4)
        Dim FmtID As New Microsoft.VisualBasic.Compatibility.VB6.FixedLengthString(4)

        Try

            FileOpen(8, iChanstring, OpenMode.Binary) 'Open file for binary input.

            ' The reads walk a 44-byte header. The first Integer read into DataSize is overwritten
            ' later, and the last one is the data chunk size in bytes. This layout assumes a
            ' 16-byte fmt chunk followed directly by the data chunk. The variable names do not
            ' describe the header fields they receive.
            FileGet(8, ChunkID.Value, 1) 'Load WAVE file information into variables.
            FileGet(8, DataSize)
            FileGet(8, FileSize.Value)
            FileGet(8, RiffType.Value)
            FileGet(8, Dummy1)
            FileGet(8, Dummy2)
            FileGet(8, Dummy3)
            FileGet(8, Dummy4)
            FileGet(8, Dummy5)
            FileGet(8, Dummy6)
            FileGet(8, Dummy7)
            FileGet(8, FmtID.Value)
            FileGet(8, DataSize)

            ' Samples are 16-bit, two bytes each. Stereo samples interleave left and right, so
            ' even indices belong to the left channel.
            NumberOfSS = CInt(DataSize / 2)

            ReDim ArraySS(NumberOfSS - 1)

            ' The start of the data is saved here because the array read moves the file position
            ' past it.
            CurPos = Seek(8)

            FileGet(8, ArraySS, , False, False)

            ' Zero every second SS data point in the file. This clears the first data
            ' point in a stereo pair file, and it clears the second data point in a mono-file.
            For c2 = offleft To NumberOfSS - 1 Step 2

                ArraySS(c2) = 0

            Next c2

            ' Without seeking back, FilePut would write after the data instead of over it.
            Seek(8, CurPos)

            FilePut(8, ArraySS, , False, False)

        Finally

            ' Finally closes file number 8 even when a read fails. The exception itself still
            ' reaches the caller.
            FileClose(8)

        End Try

    End Sub

End Module
