Imports System.IO
Imports System.Drawing.Printing
Imports Microsoft.DirectX.DirectSound
Imports System.Math
Imports FTChipIDNet

Partial Class PTMainForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Validates an activation code against the attached interface boards and returns the number of
    ''' channels to enable: 0, 8, 16 or 24. It decodes a license length, a start date, three board
    ''' serial fragments and a user name from fixed character positions. It then compares them with
    ''' the boards that InitializeTop16 detects and rebinds the BoardID and Top16Handle slots so
    ''' that each slot follows the board whose serial contains its fragment. The other members are
    ''' menu handlers that show forms, manage the error log or toggle flags, plus a timer that
    ''' refills DirectSound play buffers in chunks. In this partial class only its menu item sets
    ''' killit.
    ''' </summary>
    Public killit As Boolean

    ''' <summary>
    ''' Reads characters by absolute position, so the code must be long enough: it needs a "GX1"
    ''' marker at or after index 33, and the month and year characters must be numeric because CDbl
    ''' throws on other text. An early return at any check leaves the result at 0.
    ''' </summary>
    Function ValidateLicenseCode(ByVal LicenseCode As String) As Int16
        ' Offset added to the day-code and year-code positions. It starts at 0 and becomes 1 after
        ' the first unrecognised day code, so two layouts one character apart are tried.
        Dim transitionNumber As Int16 = 0
        Dim loopcount As Boolean = True
        Dim daycode As String
        Dim StartDate As Int16
        Dim Monthcode As String
        Dim yearcode As String
        Dim CalculatedMonth As Int32
        Dim CalulatedYear As Int32
        Dim LicenseLength As Int32
        Dim DaysCovered As Int32
        Dim XCode(7) As Char
        Dim Xval As String
        Dim YCode(6) As Char
        Dim Yval As String
        Dim ZCode(7) As Char
        Dim Zval As String
        Dim username() As Char
        Dim subusername As String
        Dim subscript As Int16
        Dim CurrentDateValue As Int16
        Dim validateNumberOfBoards As Int16
        validateNumberOfBoards = 0
        transitionNumber = 0
        loopcount = True

        Do
            ' Mid is 1-based, so this reads characters 28–30, or 29–31 on the second pass. Past
            ' the end of a short code it returns a shorter string, which falls into Case Else.
            daycode = Mid(LicenseCode, 28 + transitionNumber, 3)
            ' "TT_BT" skips every date and serial check. It initialises the boards, binds slot 0
            ' to the first detected board and returns 8.
            If LicenseCode = "TT_BT" Then
                boardsFound = InitializeTop16()
                BoardID(0) = Top16BoardNames(0)
                Top16Handle(0) = top16VB2005.GetTop16Handle(BoardID(0))
                ValidateLicenseCode = 8
                Exit Function
            Else
                ' Sets the default result so the board-count mismatch exit further down returns 0.
                ValidateLicenseCode = 0
            End If

            ' When SaveLicenseInfo is on, a trace file is written. This first write overwrites it
            ' (append False) and every later write appends, so the file holds only the latest
            ' validation.
            If SaveLicenseInfo = True Then My.Computer.FileSystem.WriteAllText(DataStoreRoot & "\CheckLicenseCode.txt", "License Code:" & LicenseCode & vbCrLf, False)
            If SaveLicenseInfo = True Then My.Computer.FileSystem.WriteAllText(DataStoreRoot & "\CheckLicenseCode.txt", "DayCode:" & daycode & vbCrLf, True)
            ' Each recognised three-digit code selects a license length in days. "942" gives
            ' 36500, which pushes DaysLeft above 20000 and triggers the "will not expire" wording
            ' later.
            Select Case daycode
                Case "121"
                    LicenseLength = 90
                    Exit Do
                Case "232"
                    LicenseLength = 180
                    Exit Do
                Case "431"
                    LicenseLength = 270
                    Exit Do
                Case "423"
                    LicenseLength = 365
                    Exit Do
                Case "587"
                    LicenseLength = 548
                    Exit Do
                Case "598"
                    LicenseLength = 730
                    Exit Do
                Case "671"
                    LicenseLength = 1095
                    Exit Do
                Case "771"
                    LicenseLength = 1460
                    Exit Do
                Case "677"
                    LicenseLength = 1825
                    Exit Do
                Case "942"
                    LicenseLength = 36500
                    Exit Do
                Case Else
                    ' The loop runs at most twice. A second miss reports an invalid code and
                    ' returns 0.
                    If transitionNumber = 1 Then
                        MsgBox("Invalid activation code.")
                        ValidateLicenseCode = 0
                        Exit Function
                    Else
                        transitionNumber = 1
                    End If
            End Select
        Loop
        If SaveLicenseInfo = True Then My.Computer.FileSystem.WriteAllText(DataStoreRoot & "\CheckLicenseCode.txt", "Days Left:" & LicenseLength.ToString & vbCrLf, True)
        ' The day is the first two characters minus 15, the month is the last two minus 71, and
        ' the year is two characters at position 26 (plus the offset) plus 1996. For example,
        ' "27…", "…76" and year characters "24" give day 12, month 5 and year 2020. Val yields 0
        ' for non-digits, so a bad day becomes -15 and is rejected below.
        DaysCovered = Val(Mid(LicenseCode, 1, 2)) - 15
        Monthcode = CStr(LicenseCode.Substring(LicenseCode.Length - 2))
        CalculatedMonth = CDbl(Monthcode) - 71
        yearcode = Mid(LicenseCode, 26 + transitionNumber, 2)
        CalulatedYear = CDbl(yearcode) + 2000 - 4
        ' Dates become approximate day counts from 2000, using 365 per year and 30 per month. For
        ' a start of 2020-05-12 that is 7300+150+12 = 7462; 2021-01-10 gives 7665+30+10 = 7705.
        ' With a 365-day code, DaysLeft = 7462−7705+365 = 122.
        StartDate = (CalulatedYear - 2000) * 365 + CalculatedMonth * 30 + DaysCovered
        CurrentDateValue = (Today.Year - 2000) * 365 + Today.Month * 30 + Today.Day
        DaysLeft = (StartDate - CurrentDateValue) + LicenseLength
        ' Accepts a day of 0–31, a month of 0–13 and a year of 2009 or later. DaysLeft is already
        ' computed here but is not used before this check.
        If DaysCovered < 0 Or DaysCovered > 31 Or CalculatedMonth < 0 Or CalculatedMonth > 13 Or CalulatedYear < 2009 Or DaysCovered > 2100 Then
            MsgBox("Invalid activation date.")
            ValidateLicenseCode = 0
            Exit Function
        End If
        ' The warning also fires for negative values, so an expired license shows this message
        ' with a negative count before the expiry message.
        If DaysLeft < (30) Then
            MsgBox("The license must be renewed within " & DaysLeft & " days.")
        End If
        If DaysLeft < 0 Then
            MsgBox("License is expired.  Use the setup to get a new activation code.")
            ValidateLicenseCode = 0
            Exit Function
        End If
        ' Chars is zero-based. X takes indexes 2–9 shifted up by 2, Y takes indexes 16 down to 10
        ' (reversed) shifted up by 3, and Z takes indexes 17–24 shifted up by 4. For example, '/'
        ' (47) + 2 gives '1'.
        For subscript = 0 To 7
            XCode(subscript) = Chr(Asc(LicenseCode.Chars(subscript + 2)) + 2)
        Next
        For subscript = 0 To 6
            YCode(subscript) = Chr(Asc(LicenseCode.Chars(16 - subscript)) + 3)
        Next
        For subscript = 0 To 7
            ZCode(subscript) = Chr(Asc(LicenseCode.Chars(subscript + 17)) + 4)
        Next
        ' The user name spans from index 33 to the "GX1" marker, and each character is shifted up
        ' by 5. subusername starts as Nothing, which VB concatenation treats as empty. Trim
        ' removes padding.
        username = LicenseCode.Substring(33, LicenseCode.IndexOf("GX1") - 33).ToCharArray
        For subscript = 0 To Len(New String(username)) - 1
            subusername = subusername & Chr(Asc(username(subscript)) + 5)
        Next
        subusername = subusername.Trim
        If SaveLicenseInfo = True Then My.Computer.FileSystem.WriteAllText(DataStoreRoot & "\CheckLicenseCode.txt", "UserID:" & New String(username) & vbCrLf, True)

        validateNumberOfBoards = 0
        Xval = New String(XCode)
        Yval = New String(YCode)
        Zval = New String(ZCode)

        ' The activated board count is the number of fragments whose leading digits are nonzero.
        ' Val stops at the first non-digit, so a fragment that starts with a letter counts as
        ' zero.
        If Val(Xval) <> 0 Then validateNumberOfBoards = validateNumberOfBoards + 1
        If Val(Yval) <> 0 Then validateNumberOfBoards = validateNumberOfBoards + 1
        If Val(Zval) <> 0 Then validateNumberOfBoards = validateNumberOfBoards + 1
        If SaveLicenseInfo = True Then My.Computer.FileSystem.WriteAllText(DataStoreRoot & "\CheckLicenseCode.txt", "XCode:" & Xval & vbCrLf, True)
        If SaveLicenseInfo = True Then My.Computer.FileSystem.WriteAllText(DataStoreRoot & "\CheckLicenseCode.txt", "YCode:" & Yval & vbCrLf, True)
        If SaveLicenseInfo = True Then My.Computer.FileSystem.WriteAllText(DataStoreRoot & "\CheckLicenseCode.txt", "ZCode:" & Zval & vbCrLf, True)
        If SaveLicenseInfo = True Then My.Computer.FileSystem.WriteAllText(DataStoreRoot & "\CheckLicenseCode.txt", "Previous Boards Found:" & validateNumberOfBoards.ToString & vbCrLf, True)

        ' The detected board count must match the activated count exactly. Otherwise the user is
        ' told and the function returns the default 0.
        boardsFound = InitializeTop16()
        If SaveLicenseInfo = True Then My.Computer.FileSystem.WriteAllText(DataStoreRoot & "\CheckLicenseCode.txt", "Boards Found:" & boardsFound.ToString & vbCrLf, True)
        If boardsFound <> validateNumberOfBoards Then
            MsgBox("A different number of LT units found than was previously activated.  Check the setup and restart the software.  If the number of channels has changed, a new activation code will be required.  Use the Setup\Activate License menu option.")
            Exit Function
        End If

        ' The first zero fragment sets the tier: X zero gives 0, Y zero gives 8, Z zero gives 16,
        ' and all nonzero gives 24.
        If Val(Xval) = 0 Then
            ValidateLicenseCode = 0
        ElseIf Val(Yval) = 0 Then
            ValidateLicenseCode = 8
        ElseIf Val(Zval) = 0 Then
            ValidateLicenseCode = 16
        Else
            ValidateLicenseCode = 24
        End If


        ' Each tier needs at least as many detected boards as its channels imply: 8 needs one, 16
        ' needs two and 24 needs three.
        If boardsFound < 1 And ValidateLicenseCode = 8 Then
            MsgBox("No LifeTest interface boxes found and activation code indicates 8 channels active.  Check setup.")
            ValidateLicenseCode = 0
            Exit Function
        End If

        If boardsFound <= 1 And ValidateLicenseCode = 16 Then
            MsgBox("Less than 2 LifeTest interface boxes found and activation code indicates 16 channels active.  Check setup or get new activation code.")
            ValidateLicenseCode = 0
            Exit Function
        End If

        If boardsFound <= 2 And ValidateLicenseCode = 24 Then
            MsgBox("Less than 3 interface boxes found and activation code indicates 24 channels active.  Check setup or get new activation code.")
            ValidateLicenseCode = 0
            Exit Function
        End If
        ' Serials are captured before the second InitializeTop16 call, and indexes 0–2 are read
        ' whatever the board count, so Top16SN must hold at least three entries.
        Dim strB0SN, strB1SN, strB2SN As String
        strB0SN = Top16SN(0).ToString
        strB1SN = Top16SN(1).ToString
        strB2SN = Top16SN(2).ToString

        boardsFound = InitializeTop16() 'so we can re-assign board id based on sensor information

        ' Slot 0 is bound to the first board, in order 0, 1, 2, whose serial contains the X
        ' fragment, and its handle is fetched at once. If none match, BoardID(0) keeps its earlier
        ' value.
        If strB0SN.Contains(Xval) Then
            BoardID(0) = Top16BoardNames(0)
            Top16Handle(0) = top16VB2005.GetTop16Handle(BoardID(0))
        ElseIf strB1SN.Contains(Xval) Then
            BoardID(0) = Top16BoardNames(1)
            Top16Handle(0) = top16VB2005.GetTop16Handle(BoardID(0))

        ElseIf strB2SN.Contains(Xval) Then
            BoardID(0) = Top16BoardNames(2)
            Top16Handle(0) = top16VB2005.GetTop16Handle(BoardID(0))
        End If

        ' Slots 1 and 2 are remapped only when that many boards exist. Their handles are fetched
        ' afterwards, once both IDs are settled.
        If boardsFound > 1 Then
            If strB0SN.Contains(Yval) Then
                BoardID(1) = Top16BoardNames(0)
            ElseIf strB1SN.Contains(Yval) Then
                BoardID(1) = Top16BoardNames(1)
            ElseIf strB2SN.Contains(Yval) Then
                BoardID(1) = Top16BoardNames(2)
            End If
        End If

        If boardsFound > 2 Then
            If strB0SN.Contains(Zval) Then
                BoardID(2) = Top16BoardNames(0)
            ElseIf strB1SN.Contains(Zval) Then
                BoardID(2) = Top16BoardNames(1)
            ElseIf strB2SN.Contains(Zval) Then
                BoardID(2) = Top16BoardNames(2)
            End If
        End If

        If boardsFound > 1 Then
            Top16Handle(1) = top16VB2005.GetTop16Handle(BoardID(1))
        End If

        If boardsFound > 2 Then
            Top16Handle(2) = top16VB2005.GetTop16Handle(BoardID(2))
        End If

        Debug.Print(BoardID(0) & " " & BoardID(1) & " " & BoardID(2))

        ' These trace lines read handles and IDs for slots 1 and 2 even when fewer boards were
        ' found.
        If SaveLicenseInfo = True Then My.Computer.FileSystem.WriteAllText(DataStoreRoot & "\CheckLicenseCode.txt", "B0SN:" & strB0SN & " Top16H0:" & Top16Handle(0).ToString & " BoardID0:" & BoardID(0) & vbCrLf, True)

        If SaveLicenseInfo = True Then My.Computer.FileSystem.WriteAllText(DataStoreRoot & "\CheckLicenseCode.txt", "B1SN:" & strB1SN & " Top16H1:" & Top16Handle(1).ToString & " BoardID1:" & BoardID(1) & vbCrLf, True)

        If SaveLicenseInfo = True Then My.Computer.FileSystem.WriteAllText(DataStoreRoot & "\CheckLicenseCode.txt", "B2SN:" & strB2SN & " Top16H2:" & Top16Handle(2).ToString & " BoardID2:" & BoardID(2) & vbCrLf, True)

        ' With one board, its serial must contain the X fragment. The message shows the chip ID
        ' read by GetChipID(0) so the user can compare it.
        If boardsFound = 1 Then
            If Not (strB0SN).Contains(New String(XCode)) Then
                MsgBox("LifeTest box 1 serial # does not match activation code.  Check setup or get new activation code.(Serial Number = " & GetChipID(0).ToString & ")")
                ValidateLicenseCode = 0
                Exit Function
            Else
                BoardID(0) = Top16BoardNames(0)
            End If
        End If

        ' The summary messages and reassignment run only when PT.TestStatus is 1. Otherwise the
        ' tier chosen earlier is returned silently. autoresetting suppresses the dialogs but not
        ' the result.
        If Val(Xval) = 0 Then
            MsgBox("Invalid Code.  No channels activated.")
            ValidateLicenseCode = 0

        ElseIf Val(Yval) = 0 And PT.TestStatus = 1 Then
            If autoresetting = False Then
                If DaysLeft > 20000 Then
                    MsgBox("Licensed to " & subusername.Trim & vbCrLf & "There are 8 channels activated" & vbCrLf & "License will not expire")
                Else
                    MsgBox("Licensed to " & subusername.Trim & vbCrLf & "There are 8 channels activated" & vbCrLf & "License days remaining: " & DaysLeft)
                End If
            End If
            ValidateLicenseCode = 8

        ElseIf Val(Zval) = 0 And PT.TestStatus = 1 Then
            If autoresetting = False Then
                If DaysLeft > 20000 Then
                    MsgBox("Licensed to " & subusername.Trim & vbCrLf & "There are 16 channels activated" & vbCrLf & "License will not expire")
                Else
                    MsgBox("Licensed to " & subusername.Trim & vbCrLf & "There are 16 channels activated" & vbCrLf & "License days remaining: " & DaysLeft)
                End If
            End If
            ValidateLicenseCode = 16

        ElseIf PT.TestStatus = 1 Then
            If autoresetting = False Then
                If DaysLeft > 20000 Then
                    MsgBox("Licensed to " & subusername.Trim & vbCrLf & "There are 24 channels activated" & vbCrLf & "License will not expire")
                Else
                    MsgBox("Licensed to " & subusername.Trim & vbCrLf & "There are 24 channels activated" & vbCrLf & "License days remaining: " & DaysLeft)
                End If
            End If
            ValidateLicenseCode = 24
        End If

        If SaveLicenseInfo = True Then My.Computer.FileSystem.WriteAllText(DataStoreRoot & "\CheckLicenseCode.txt", "ActiveChannels:" & ValidateLicenseCode.ToString & vbCrLf, True)
        Exit Function
    End Function

    ''' <summary>
    ''' Show followed by BringToFront also raises a form that is already open behind others. The
    ''' next two handlers do the same for their forms.
    ''' </summary>
    Private Sub StatusPanelToolStripMenuItem_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StatusPanelToolStripMenuItem.Click
        frmPTMeter.Show()
        frmPTMeter.BringToFront()
    End Sub

    Private Sub SensorMonitorToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SensorMonitorToolStripMenuItem.Click
        frmTHSensorMon.Show()
        frmTHSensorMon.BringToFront()
    End Sub

    Private Sub SSPMonitorToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SSPMonitorToolStripMenuItem.Click
        SSPData_MDI.Show()
        SSPData_MDI.BringToFront()
    End Sub

    Private Sub ExportSelectedBlockToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExportSelectedBlockToolStripMenuItem.Click
        ' The selector index is shifted down by one, so its first entry maps to -1. When the run
        ' button's caption contains "Restore", the index is overridden with 999 before the export
        ' form opens.
        MainScreenSelectedBlockIndex = cmbMainBlockSelector.SelectedIndex - 1
        If Run_PowerTest.Text.Contains("Restore") Then
            MainScreenSelectedBlockIndex = 999
        End If
        ExportData.Show()
        ExportData.BringToFront()
    End Sub

    Private Sub DownloadUpdateToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DownloadUpdateToolStripMenuItem.Click
        Dim result As Microsoft.VisualBasic.MsgBoxResult = MsgBox("This feature is no longer available.  Please download the update from www.vendor.example\products - click the LifeTest update button to download the new LifeTest.exe file.  Exit the software and copy the newly downoaded file over the old one and restart.")
    End Sub

    Private Sub PTMainForm_LocationChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.LocationChanged

    End Sub

    Private Sub ViewToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ViewToolStripMenuItem.Click
        ' Creates an empty log with file number 11 if needed, so Notepad always opens an existing
        ' file. Viewing the log also hides ErrBtn.
        If My.Computer.FileSystem.FileExists(DataStoreRoot & "\Err Log.txt") = False Then
            FileOpen(11, DataStoreRoot & "\Err Log.txt", OpenMode.Output)
            FileClose(11)
        End If

        Process.Start("notepad.exe", DataStoreRoot & "\Err Log.txt")
        ErrBtn.Visible = False
    End Sub

    Private Sub ClearToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClearToolStripMenuItem.Click
        ' Clearing deletes and recreates the log as an empty file. Nothing happens if the log does
        ' not exist.
        If My.Computer.FileSystem.FileExists(DataStoreRoot & "\Err Log.txt") Then
            My.Computer.FileSystem.DeleteFile(DataStoreRoot & "\Err Log.txt")
            FileOpen(11, DataStoreRoot & "\Err Log.txt", OpenMode.Output)
            FileClose(11)
        End If
    End Sub

    Private Sub WriteRelayStatusToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WriteRelayStatusToolStripMenuItem.Click
        ' Flips writerelaystatus on each click. The menu text is not changed to show the state.
        If writerelaystatus = True Then
            writerelaystatus = False
        Else
            writerelaystatus = True
        End If
    End Sub

    Private Sub KillitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KillitToolStripMenuItem.Click
        ' Only sets the flag. No code here resets it.
        killit = True
    End Sub

    ''' <summary>
    ''' On each tick, for every even channel whose play buffer is playing, the buffer is refilled
    ''' when the play position lies strictly between that channel's low and high bounds. The next
    ''' chunk comes from GetSBuff and is written at byte offset WB(j) × SamplesPerWriteChunk × 4. It
    ''' is also copied into PlayBufSim at the matching sample offset.
    ''' </summary>
    Private Sub BufferUpdate_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BufferUpdate.Tick
        Dim loc, loc2 As Long
        Dim i As Int64
        Dim j As Int16

        'code to handle the secondary buffer that is used with variable speeds.
        'if you check the primary sound buffer, it is always playing. Used to simplify logic.
        For j = 0 To (maxchannels - 1) Step 2
            If ADev.PlayBuf(ADev.PlayDeviceForChannel(j)).Status.Playing = True Then
                loc = ADev.PlayBuf(ADev.PlayDeviceForChannel(j)).PlayPosition
                If loc > LongFileInfo.LowSampleNextUpdate(j) And loc < LongFileInfo.HighSampleNextUpdate(j) Then
                    GetSBuff(j, SBuff)
                    loc2 = (LongFileInfo.WB(j) * LongFileInfo.SamplesPerWriteChunk * 4)
                    ADev.PlayBuf(ADev.PlayDeviceForChannel(j)).Write(loc2, SBuff, LockFlag.EntireBuffer)
                    For i = 0 To LongFileInfo.SamplesPerWriteChunk
                        PlayBufSim(i + LongFileInfo.SamplesPerWriteChunk * (LongFileInfo.WB(j))) = SBuff(i)
                    Next

                    ' Both bounds move forward one chunk, wrapping over three chunks. With a
                    ' 1000-sample chunk, bounds 0 and 1000 become 1000 and 2000, so the next
                    ' refill waits until playback reaches the following chunk.
                    LongFileInfo.LowSampleNextUpdate(j) = (LongFileInfo.LowSampleNextUpdate(j) + LongFileInfo.SamplesPerWriteChunk) Mod (3 * LongFileInfo.SamplesPerWriteChunk)
                    LongFileInfo.HighSampleNextUpdate(j) = (LongFileInfo.HighSampleNextUpdate(j) + LongFileInfo.SamplesPerWriteChunk) Mod (3 * LongFileInfo.SamplesPerWriteChunk)
                End If
            End If
        Next
    End Sub

    Private Sub EnableTroubleShootingToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EnableTroubleShootingToolStripMenuItem.Click
        ' The menu caption is rewritten after each toggle so that it shows the new state.
        PT.TroubleShooting = Not PT.TroubleShooting
        If PT.TroubleShooting = True Then
            EnableTroubleShootingToolStripMenuItem.Text = "Toggle Trouble Shooting (Currently On)"
        Else
            EnableTroubleShootingToolStripMenuItem.Text = "Toggle Trouble Shooting (Currently Off)"
        End If
    End Sub

    Private Sub mnuPTExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuPTExit.Click

    End Sub

End Class
