' Saves each graph's axis settings and the general system settings to binary files under
' DataStoreRoot\Settings, adds channel data points to binary log files under DataStoreRoot\PT
' Logfiles, and formats numbers for display. The settings writers and ReadGeneralSettings all use
' VB file number 1, so their calls must not overlap with each other or with any other user of that
' number. ReadGeneralSettings depends on reading fields in exactly the order SaveGeneralSettings
' writes them. WritePTLogFile keeps an index header at the start of each log and appends one
' record per call, retrying after file errors. The three formatting functions choose the precision
' from the size of the value.
Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.Compatibility.VB6
Imports System.IO
Imports System.Drawing.Imaging
Partial Module GlobalsMod


    ''' <summary>
    ''' Writes graph I's settings to &lt;I&gt;_Settings.tti and then copies that file to
    ''' &lt;I&gt;_Settings.bus. The order and types of the FilePut calls are the file layout, so a
    ''' reader must get the fields in exactly this order.
    ''' </summary>
    Public Sub WriteGraphSettings(ByVal I As Short)

        Dim vcnt As Short
        Dim k As FixedLengthString
            Try
                If SettingsFile = "" Then
                    SettingsFile = "Settings.tti"
                End If
                ' The Settings folder is created on first use so that FileOpen can create the file
                ' inside it.
                If My.Computer.FileSystem.DirectoryExists(DataStoreRoot & "\Settings") = False Then
                    My.Computer.FileSystem.CreateDirectory(DataStoreRoot & "\Settings")
                End If

                SettingsFile = DataStoreRoot & "\Settings\" & I.ToString & "_Settings.tti"
                FileOpen(1, SettingsFile, OpenMode.Binary)

                ' FixedLengthString pads or cuts each unit and label to 200 characters, so every
                ' text field takes the same space in the file whatever its content.
                k = New FixedLengthString(200)

                ' Each graph stores three Y-axis blocks, indices 0 to 2.
                For vcnt = 0 To 2
                    FilePut(1, GSU.NMeas(I, vcnt))
                    FilePut(1, GSU.ShowUpperLimits(I, vcnt))
                    FilePut(1, GSU.ShowLowerLimits(I, vcnt))
                    FilePut(1, GSU.YAutoScale(I, vcnt))
                    FilePut(1, GSU.YMax(I, vcnt))
                    FilePut(1, GSU.YMin(I, vcnt))
                    FilePut(1, GSU.YVisible(I, vcnt))

                    k.Value = GSU.YUnits(I, vcnt)
                    FilePut(1, k.Value, , False)
                    k.Value = GSU.YLabel(I, vcnt)
                    FilePut(1, k.Value, , False)

                Next vcnt
                ' In Binary mode the third argument is the byte position, so X1Visible is written
                ' at position 10000 (&H2710). The X-axis fields that follow continue from that
                ' point.
                FilePut(1, GSU.X1Visible(I), &H2710)
                ' Only one X axis, index 0, is stored.
                For vcnt = 0 To 0
                    FilePut(1, GSU.XUM(I, vcnt))
                    FilePut(1, GSU.XLog(I, vcnt))
                    FilePut(1, GSU.XMax(I, vcnt))
                    FilePut(1, GSU.XMin(I, vcnt))
                    FilePut(1, GSU.XMaxTime(I, vcnt))
                    FilePut(1, GSU.XMinTime(I, vcnt))
                    FilePut(1, GSU.XLastMaxFreq(I, vcnt))
                    FilePut(1, GSU.XLastMinFreq(I, vcnt))
                    FilePut(1, GSU.XLastMaxTime(I, vcnt))
                    FilePut(1, GSU.XLastMinTime(I, vcnt))
                    FilePut(1, GSU.XAutoScale(I, vcnt))

                    k.Value = GSU.XUnits(I, vcnt)
                    FilePut(1, k.Value, , False)

                    k.Value = GSU.XLabel(I, vcnt)
                    FilePut(1, k.Value, , False)

                Next vcnt
                FilePut(1, PT.ViewParameter1)
                FilePut(1, PT.ViewParameter2)
                FilePut(1, PlotVData)
                FileClose(1)

                ' From here on SettingsFile holds the .bus path, not the .tti path.
                SettingsFile = DataStoreRoot & "\Settings\" & I.ToString & "_Settings.bus"
                ' The old copy is deleted first because CopyFile without an overwrite flag throws
                ' when the target already exists.
                If My.Computer.FileSystem.FileExists(DataStoreRoot & "\Settings\" & I.ToString & "_Settings.bus") Then
                    Kill(DataStoreRoot & "\Settings\" & I.ToString & "_Settings.bus")
                End If
                My.Computer.FileSystem.CopyFile(DataStoreRoot & "\Settings\" & I.ToString & "_Settings.tti", DataStoreRoot & "\Settings\" & I.ToString & "_Settings.bus")
            Catch

                ' FileClose(1) frees file number 1 if the failure happened while it was open, so
                ' the next settings call can use it again.
                LogError("Error WriteSetting Error = " & ErrorToString(), True, 0, 0)
                FileClose(1)
            End Try


    End Sub
    ''' <summary>
    ''' Writes the general setup to Settings.gen as five 200-character text fields, then UseSSL,
    ''' BaseChannel, GlobalRecSamps, AutoReset and AutoResetPeriod. ReadGeneralSettings reads them
    ''' back in this same order.
    ''' </summary>
    Public Sub SaveGeneralSettings()
        Dim k As FixedLengthString
        Try

            ' The folder must exist before FileOpen can create Settings.gen inside it.
            If Not My.Computer.FileSystem.DirectoryExists(DataStoreRoot & "\Settings") Then
                My.Computer.FileSystem.CreateDirectory(DataStoreRoot & "\Settings")
            End If
            SettingsFile = DataStoreRoot & "\Settings\Settings.gen"
            FileOpen(1, SettingsFile, OpenMode.Binary)
            k = New FixedLengthString(200)
            k.Value = PT.smtpserver
            FilePut(1, k.Value, , False)

            k.Value = PT.SystemLocation
            FilePut(1, k.Value, , False)
            k.Value = PT.SystemName
            FilePut(1, k.Value, , False)

            k.Value = PT.returnemail
            FilePut(1, k.Value, , False)
            k.Value = PT.EmailPassWord
            FilePut(1, k.Value, , False)

            FilePut(1, PT.UseSSL)
            FilePut(1, BaseChannel)
            FilePut(1, GlobalRecSamps)
            FilePut(1, AutoReset)
            FilePut(1, AutoResetPeriod)
            FileClose(1) 'Close file.

        Catch

            LogError("Error SaveGeneralSettings Error = " & ErrorToString(), True, 0, 0)
            FileClose(1)

        End Try


    End Sub
    ''' <summary>
    ''' Loads Settings.gen into PT and the globals. If the file is missing, the setup dialog is
    ''' shown first.
    ''' </summary>
    Public Sub ReadGeneralSettings()
        Dim k As FixedLengthString
        Try

            If Not My.Computer.FileSystem.FileExists(DataStoreRoot & "\Settings\Settings.gen") Then
                MsgBox("The settings on the General Setup Form Must be set before continuing.  Click OK to do so now")
                ' The dialog opens again until it leaves GlobalRecSamps above zero.
                Do
                    frmPTSetup.ShowDialog()
                    If GlobalRecSamps <= 0 Then
                        MsgBox("The Sampling time was not set.  Settings on the General Setup Form Must be set before continuing.  Click OK to do so now")
                    End If
                Loop While GlobalRecSamps <= 0
            End If
            SettingsFile = DataStoreRoot & "\Settings\Settings.gen"
            FileOpen(1, SettingsFile, OpenMode.Binary)
            k = New FixedLengthString(200)
            FileGet(1, k.Value, , False)
            ' Trim removes the padding that FixedLengthString added when the value was saved.
            PT.smtpserver = k.Value.Trim
            FileGet(1, k.Value, , False)
            PT.SystemLocation = k.Value.Trim
            FileGet(1, k.Value, , False)
            PT.SystemName = k.Value.Trim
            FileGet(1, k.Value, , False)
            PT.returnemail = k.Value.Trim
            FileGet(1, k.Value, , False)
            PT.EmailPassWord = k.Value.Trim
            FileGet(1, PT.UseSSL)
            ' Fields after UseSSL are read only while data remains. A file that ends early leaves
            ' BaseChannel and AutoResetPeriod at their current values, and the missing fields
            ' below get defaults.
            If Not EOF(1) Then FileGet(1, BaseChannel)
            If Not EOF(1) Then
                FileGet(1, GlobalRecSamps)
            Else
                MsgBox("Record Length under the General Settings is not set.  Defaulting to 0.74s.  Use the select Setup\General Setup menu to change.")
                ' 2 ^ 15 gives 32768 samples.
                GlobalRecSamps = 2 ^ 15
            End If
            If Not EOF(1) Then
                FileGet(1, AutoReset)
            Else
                AutoReset = False
            End If
            If Not EOF(1) Then FileGet(1, AutoResetPeriod)
            FileClose(1)
            ' EULA_Accepted is cleared on every read, whatever the file holds.
            PT.EULA_Accepted = False


        Catch

            LogError("Error ReadGeneralSettings Error = " & ErrorToString(), True, 0, 0)
            FileClose(1)
        End Try


    End Sub
    ''' <summary>
    ''' Appends the newest valid X/Y point of channel chn to &lt;block&gt;_&lt;chn&gt;.log. When
    ''' voltage logging is on for the block, it also appends the voltage to .vlog. Each call
    ''' rewrites the leading Integer of the file with the point index. The Do loop repeats the whole
    ''' attempt after a caught error and stops after a success or after ten failures.
    ''' </summary>
    Public Sub WritePTLogFile(ByVal chn As Short)
        Dim ftot As Integer
        Dim I As Integer
        Dim k As Integer
        Dim PtFileName As String
        Dim vp As Short = chn
        Dim vpl As Short
        Dim plf As System.IO.BinaryWriter
        Dim vplf As System.IO.BinaryWriter
        Dim plft As System.IO.BinaryWriter
        Dim vplft As System.IO.BinaryWriter

        If ViewingArchiveData Then Exit Sub
        Do
            Try
                ' A value of -9999 at the current point means that point holds no data yet, so
                ' nothing is written.
                If XData(0, chn, PT.TimerPointNum(chn)) = -9999 Or YData(0, chn, PT.TimerPointNum(chn)) = -9999 Then Exit Sub


                If Not My.Computer.FileSystem.DirectoryExists(DataStoreRoot & "\PT Logfiles") Then
                    My.Computer.FileSystem.CreateDirectory(DataStoreRoot & "\PT Logfiles")
                End If


                ' 2 files 1 for the Freq and one for the voltage.

                PtFileName = PT.BlockName(PT.Block(chn)).Trim & "_" & chn.ToString

                ' Point 0 of a channel in use starts a new log, so both files are deleted and
                ' created again empty.
                If PT.TimerPointNum(chn) = 0 And PT.ChStatus(chn) <> PTStatus.NotUsed Then
                    If My.Computer.FileSystem.FileExists(DataStoreRoot & "\PT Logfiles\" & PtFileName & ".log") Then
                        Kill(DataStoreRoot & "\PT Logfiles\" & PtFileName & ".log")
                    End If
                    ' FileMode.CreateNew fails if the file exists; the Kill just before prevents
                    ' that.
                    plft = New BinaryWriter(File.Open(DataStoreRoot & "\PT Logfiles\" & PtFileName & ".log", FileMode.CreateNew))

                    plft.Close()
                    If My.Computer.FileSystem.FileExists(DataStoreRoot & "\PT Logfiles\" & PtFileName & ".vlog") Then
                        Kill(DataStoreRoot & "\PT Logfiles\" & PtFileName & ".vlog")
                    End If
                    vplft = New BinaryWriter(File.Open(DataStoreRoot & "\PT Logfiles\" & PtFileName & ".vlog", FileMode.CreateNew))

                    vplft.Close()
                End If
                ' Both files are created if missing, because FileMode.Open below does not create a
                ' file.
                If Not My.Computer.FileSystem.FileExists(DataStoreRoot & "\PT Logfiles\" & PtFileName & ".log") Then
                    plf = New BinaryWriter(File.Open(DataStoreRoot & "\PT Logfiles\" & PtFileName & ".log", FileMode.CreateNew))
                    plf.Close()
                End If
                plf = New BinaryWriter(File.Open(DataStoreRoot & "\PT Logfiles\" & PtFileName & ".log", FileMode.Open))

                If Not My.Computer.FileSystem.FileExists(DataStoreRoot & "\PT Logfiles\" & PtFileName & ".vlog") Then

                    vplf = New BinaryWriter(File.Open(DataStoreRoot & "\PT Logfiles\" & PtFileName & ".vlog", FileMode.CreateNew))
                    vplf.Close()

                End If
                vplf = New BinaryWriter(File.Open(DataStoreRoot & "\PT Logfiles\" & PtFileName & ".vlog", FileMode.Open))


                ' Scans back from the current point to the newest index where X and Y are neither
                ' -9999 nor -9998. For example, with TimerPointNum 5 and indices 5 and 4 holding
                ' -9998, ftot ends at 3. If no index qualifies, ftot ends at 0.
                For k = PT.TimerPointNum(chn) To 0 Step -1
                    ftot = k
                    If XData(0, chn, k) <> -9999 And YData(0, chn, k) <> -9999 And XData(0, chn, k) <> -9998 And YData(0, chn, k) <> -9998 Then
                        Exit For
                    End If
                Next k
                ' With voltage logging on, the index can move further back until VData is also
                ' valid, so all written values come from one point.
                If PT.LogVoltage(PT.Block(chn)) Then
                    'File voltage will only be checked up to the point where acceleration data in loaded
                    For I = ftot To 0 Step -1
                        ftot = I
                        If VData(chn, I) <> -9999 And VData(chn, I) <> -9998 Then
                            Exit For
                        End If
                    Next I
                End If
                ' TimerPointNum is moved back to the point that is actually logged.
                PT.TimerPointNum(chn) = ftot
                ' The first four bytes hold ftot as an Integer and are overwritten on each call.
                ' On an empty file this write creates the header before the first record is
                ' appended.
                plf.Seek(0, IO.SeekOrigin.Begin)
                plf.Write(ftot)

                ' Records are added at the end, so the file holds the header followed by one X,Y
                ' pair per successful call.
                plf.Seek(0, SeekOrigin.End)
                plf.Write(XData(0, chn, ftot))
                plf.Write(YData(0, chn, ftot))


                If PT.LogVoltage(PT.Block(chn)) Then
                    vplf.Seek(0, IO.SeekOrigin.Begin)
                    vplf.Write(ftot)
                    vplf.Seek(0, SeekOrigin.End)
                    vplf.Write(VData(chn, ftot))
                End If


                LastPTLogFileWritePoint(chn) = ftot
                vpl = 0
                vplf.Close()
                plf.Close()
                WriteDutyCycleFailDebug("Successful Finish in WritePTLogFile", False, chn)
                Exit Do

            Catch

                WriteDutyCycleFailDebug("Error Catch in WritePTLogFile Tries = " & vpl.ToString, False, chn)
                ' Writers left from the failed attempt are closed so the retry can open the files
                ' again.
                If plf IsNot Nothing Then plf.Close()
                If vplf IsNot Nothing Then vplf.Close()
                ' With no arguments, FileClose closes every file opened through FileOpen,
                ' including file number 1 used by the settings routines.
                If ErrorToString.Contains("process cannot access the file") Or ErrorToString.Contains("is being used by another process") Then
                    FileClose()

                End If
                If (ErrorToString.Contains("Could not find file") Or ErrorToString.Contains("process cannot access the file") Or ErrorToString.Contains("is being used by another process")) And vpl < 50 Then
                    vpl = CShort(vpl + 1)
                    LogError("File Write Issue:  Error = " & ErrorToString(), False, vp, PT.Block(vp))

                Else
                    LogError("Error WritePTLogfile  Error = " & ErrorToString(), False, vp, PT.Block(vp))

                    vpl = CShort(vpl + 1)
                End If
                ' vpl counts failed attempts in both branches, so the loop gives up on the tenth
                ' failure.
                If vpl = 10 Then
                    LogError("Error WritePTLogfile After 10 Tries  Error = " & ErrorToString(), True, vp, PT.Block(vp))
                    Exit Do
                End If
            End Try
        Loop

    End Sub
    ''' <summary>
    ''' Formats Number for display with a precision chosen by its range. Values of 1000 and above
    ''' are divided by 1000 and get a literal k suffix. For example, 1500 gives 1.500k, 150 gives
    ''' 150.0, 0.5 gives 0.50 and -500 gives -500.
    ''' </summary>
    Public Function FormatedString(ByRef Number As Single) As String
        Dim sTemp As Single
        Try

            If Number = 0 Then
                FormatedString = Number.ToString("0.0")
            ElseIf Number >= 1000000 Then
                sTemp = Number / 1000
                FormatedString = sTemp.ToString("####.000k")
            ElseIf Number >= 1000 Then
                sTemp = Number / 1000
                FormatedString = sTemp.ToString("###.000k")
            ElseIf Number > 99.5 And Number < 1000 Then
                ' 99.7 does not reach this branch; it falls to the next one and prints as 99.7.
                FormatedString = Number.ToString("###.0")
            ElseIf Number > 9.9 And Number < 100 Then
                FormatedString = Number.ToString("#0.0")
            ElseIf Number >= 1 And Number < 100 Then
                FormatedString = Number.ToString("#0.0")
            ElseIf Number > 0.1 And Number < 0.99 Then
                FormatedString = Number.ToString("#0.00")
            ElseIf Number > 0 And Number <= 0.1 Then
                FormatedString = Number.ToString("0.00")

            ElseIf Number < -99.5 And Number > -1000 Then
                FormatedString = Number.ToString("###")
            ElseIf Number < -9.9 And Number > -100 Then
                FormatedString = Number.ToString("###.#")
            ElseIf Number <= 0 And Number > -0.1 Then
                FormatedString = Number.ToString("0.00")
            ElseIf Number <= -0.1 And Number > -10 Then
                FormatedString = Number.ToString("0.0")
            Else
                ' Values not caught above, such as -1500, print as whole numbers: -1500.
                FormatedString = Number.ToString("####")
            End If

        Catch

            LogError("Error FormatedString Error = " & ErrorToString(), True, 0, 0)
            FormatedString = String.Format(Number, "####")
        End Try
    End Function

       ''' <summary>
       ''' Formats a frequency as whole units below 1000 and as whole thousands with a k suffix from
       ''' 1000 up. For example, 12400 gives 12k and 250.4 gives 250. Values at or below 0.99,
       ''' including zero and negatives, get two decimals.
       ''' </summary>
       Public Function FormattedFreq(ByRef Number As Single) As String

        Try


            If Number >= 1000000 Then
                FormattedFreq = (Number / 1000).ToString("0k")
            ElseIf Number >= 100000 Then
                FormattedFreq = (Number / 1000).ToString("0k")
            ElseIf Number >= 10000 Then
                FormattedFreq = (Number / 1000).ToString("0k")
            ElseIf Number >= 1000 And Number < 10000 Then
                FormattedFreq = (Number / 1000).ToString("0k")
            ElseIf Number > 99.99 And Number < 1000 Then
                FormattedFreq = Number.ToString("0")
            ElseIf Number > 9.99 And Number < 100 Then
                FormattedFreq = Number.ToString("0")
            ElseIf Number > 0.99 And Number <= 9.99 Then
                FormattedFreq = Number.ToString("0")
            ElseIf Number > 0.09 And Number <= 0.99 Then
                FormattedFreq = Number.ToString("0.00")
            Else
                FormattedFreq = Number.ToString("0.00")
            End If


        Catch

            LogError("Error FormatFreqSTring Error = " & ErrorToString(), True, 0, 0)
            FormattedFreq = "#"
        End Try


    End Function

    ''' <summary>
    ''' Returns a .NET custom format pattern rather than formatted text, and the caller applies it
    ''' with ToString. For example, 50 returns #0.0 and 0.05 returns 0.00#, which shows as 0.05.
    ''' </summary>
    Public Function FormatString(ByRef Number As Single) As String

        Try
            If Number >= 1000 Then
                FormatString = "####.#"
            ElseIf Number > 99.5 And Number < 1000 Then
                FormatString = "###.0"
            ElseIf Number > 9.9 And Number < 100 Then
                FormatString = "#0.0"
            ElseIf Number > 0.1 And Number < 10 Then
                FormatString = "0.0#"
            ElseIf Number > 0 And Number <= 0.1 Then
                FormatString = "0.00#"
            ElseIf Number < -99.5 And Number > -1000 Then
                FormatString = "###"
            ElseIf Number < -9.9 And Number > -100 Then
                ' Negative values from -10 to -99.5 get one decimal, while -100 to -999 drop the
                ' decimals through the ### pattern above.
                FormatString = "#0.0"
            ElseIf Number <= 0 And Number > -0.1 Then
                FormatString = "0.0#"
            ElseIf Number <= -0.1 And Number > -10 Then
                FormatString = "0.0#"
            Else
                FormatString = "####"
            End If
        Catch

            LogError("Error FormatString Error = " & ErrorToString(), True, 0, 0)
            FormatString = "#"
        End Try
    End Function
End Module
