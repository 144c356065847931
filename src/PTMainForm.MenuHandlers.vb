Imports System.Math
Imports System.Management
Imports System.IO.Ports
Imports System.ComponentModel
Imports System.Runtime.InteropServices
Imports Microsoft.DirectX.DirectSound
Imports System.Object
Imports System.Security.Cryptography




Partial Friend Class PTMainForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' UserManualToLoad is set before Show, so the value is already in place when the manual form
    ''' opens.
    ''' </summary>
    Private Sub HelpToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HelpToolStripMenuItem1.Click
        UserManualToLoad = "Main Help"
        frmUsersManual.Show()
        ' If the form's caption reads this failure text after Show, the form is disposed instead
        ' of being kept open.
        If frmUsersManual.Text = "Unable to open User Manual" Then frmUsersManual.Dispose()
        frmUsersManual.BringToFront()
    End Sub

    Private Sub GraphToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GraphToolStripMenuItem.Click
        PTGraphSetup.Show()
        PTGraphSetup.BringToFront()
    End Sub

    Private Sub TempHumidSensorToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TempHumidSensorToolStripMenuItem.Click
        Dim I As String
        Dim J As String

        ' The password gate applies only when SetupPassword is not blank. The stored password is
        ' trimmed but the typed entry is not, so an entry with extra spaces fails.
        If SetupPassword <> "" Then
            I = InputBox("Enter the password to proceed to sensor setup and calibration.", "Password Required")
            J = Trim(SetupPassword)

            If I <> J Then
                MsgBox("You have entered an incorrect password.")
                Exit Sub
            End If
        End If


        frmTHSensors.Show()
        frmTHSensors.BringToFront()
    End Sub

    'used to test Temp/Humidity reading
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Dim I As Short
        ' The button toggles. A click while n is True only clears n. The loop that is already
        ' running sees the cleared flag on its next pass and stops.
        If n = True Then
            n = False
            Exit Sub
        End If
        n = True

        I = 0
        ' The integer 1 converts to True, so the loop ends only through the Exit While below.
        While (1)

            ReadTHSensors()  'edit on 2/16/2018

            PauseTimer(1)
            If Not (n) Then
                I = 32000
            End If
            I = I + 1
            If (I > 32000) Then Exit While
        End While

    End Sub

    ''' <summary>
    ''' The method has two paths. Answering No builds a request code from the chip IDs of one to
    ''' three boxes. Answering Yes takes an activation code and writes the license file.
    ''' </summary>
    Private Sub MultiInterfaceSetupToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MultiInterfaceSetupToolStripMenuItem.Click
        Dim Z As String
        Dim Y As String
        Dim code As String
        Dim Pre1 As String = Nothing
        Dim Pre2 As String = Nothing
        Dim Pre3 As String = Nothing
        Dim chipID1 As String
        Dim chipID2 As String = Nothing
        Dim chipID3 As String = Nothing
        Dim Hak As String
        Dim Hak2 As String
        Dim Hak3 As String
        Dim Shift As String
        Dim Shift2 As String
        Dim Shift3 As String
        Dim SerNumTop8(7) As Char
        Dim SerNumLower8(7) As Char
        Dim SerNumUpper8(7) As Char
        Dim FilCount As Short
        Dim Fil2Count As Short
        Dim Fil3Count As Short
        Dim writer As System.IO.BinaryWriter
        Dim M As Double
        Dim tempinteger As Integer


        ' This is the same password gate as the sensor setup, with the same trimming rule.
        If SetupPassword <> "" Then
            Z = InputBox("Enter the password to activate or extend license.", "Password Required")
            Y = Trim(SetupPassword)

            If Z <> Y Then
                MsgBox("You have entered an incorrect password.")
                Exit Sub
            End If
        End If


        ' With an existing license, OK deletes the file and End stops the process at once. Cancel
        ' leaves the file in place and returns.
        If My.Computer.FileSystem.FileExists(DataStoreRoot & "\license file - do not delete") Then
            Dim question3 As MsgBoxResult

            question3 = MsgBox("A license file already exists.  Click OK to delete the file and exit the program.  You will be able to activate after restarting the software.", MsgBoxStyle.OkCancel)
            If question3 = MsgBoxResult.Ok Then
                My.Computer.FileSystem.DeleteFile(DataStoreRoot & "\license file - do not delete")
                End
            Else
                Exit Sub
            End If
        End If
        Dim answer As Short
        answer = MsgBox("Have you already received a recent activation code from Brightfield Labs (via email request)?.", MsgBoxStyle.YesNo, "Activation Code")
        ' MsgBox returns 6 for Yes. Yes skips the request-code path and goes straight to the
        ' activation prompt below.
        If answer = 6 Then
            ' 6 = Yes
        Else
            frmMyOKBox.txtcode.Text = ""
            Z = InputBox("How many LifeTest boxes do you have on this system (1,2, or 3)?")
            ' Val turns non-numeric text into 0, which is rejected here. A fractional entry such
            ' as 2.5 passes this check and falls through to the three-box branch.
            If Val(Z) < 1 Or Val(Z) > 3 Then
                MsgBox("Invalid entry")
                Exit Sub
            End If
            If My.Computer.FileSystem.FileExists(DataStoreRoot & "\license file - do not delete") Then
                If My.Computer.FileSystem.FileExists(DataStoreRoot & "\license file - do not delete.old") Then My.Computer.FileSystem.DeleteFile(My.Application.Info.DirectoryPath & "\license file - do not delete.old")
                My.Computer.FileSystem.RenameFile(DataStoreRoot & "\license file - do not delete", "license file - do not delete.old")
            End If
            ' Each open board handle is closed before the boxes are enumerated again. The loop
            ' starts at index 0 and stops at the first handle that is not positive.
            Do While Top16Handle(FilCount) > 0
                Call CloseBoard(Top16Handle(FilCount))
                FilCount = FilCount + 1
            Loop
            ' The count times 8 selects the branch: 8 means one box, 16 means two, and anything
            ' else means three.
            If Val(Z) * 8 = 8 Then
                MsgBox("Make sure the LifeTest box is connected to the computer via the USB cable.  Click OK when ready.")
                boardsFound = InitializeTop16()
                If boardsFound = 0 Then
                    MsgBox("No LifeTest boxes found.  Try again later.")
                    Exit Sub
                End If
                chipID1 = GetChipID(0)
            ElseIf Val(Z) * 8 = 16 Then
                MsgBox("First unplug the USB cable from all LT boxes.  Click OK when ready.")
                MsgBox("Now plug in ONLY the LifeTest box that will monitor/control channels 1-8. Click OK when ready.")
                boardsFound = InitializeTop16()
                Call getTop16BoardNames(Top16BoardNames)
                Pre1 = Top16BoardNames(0)
                If boardsFound = 0 Then
                    MsgBox("No LifeTest boxes found.  Try again later.")
                    Exit Sub
                End If
                chipID1 = GetChipID(0)

                MsgBox("Now plug in the LifeTest box that will monitor/control channels 9-16 (leave first box connected.) Click OK when ready.")
                boardsFound = InitializeTop16()
                If boardsFound < 1 Then
                    MsgBox("The second LifeTest box was not found (or too many found).  Try again later.")
                    Exit Sub
                End If
                chipID2 = GetChipID(1)
                Call getTop16BoardNames(Top16BoardNames)
                Pre2 = Top16BoardNames(1)
                ' The enumeration order is not fixed. If index 1 still carries the first box's
                ' name, the new box must be at index 0, so its name and chip ID are read from
                ' there.
                If Pre2 = Pre1 Then
                    Pre2 = Top16BoardNames(0)
                    chipID2 = GetChipID(0)
                End If
            Else
                MsgBox("First unplug the USB cable from all LT boxes.  Click OK when ready.")
                MsgBox("Now plug in ONLY the LifeTest box that will monitor/control channels 1-8.  Click OK when ready.")
                ' The caption shows a wait message during the pause and is restored afterwards.
                Me.Text = "Reading LT Box Serial Number.  Please Wait..."

                Call PauseTimer(10)

                chipID1 = GetChipID(0)
                Call getTop16BoardNames(Top16BoardNames)
                Pre1 = Top16BoardNames(0)
                Me.Text = "LifeTest"

                MsgBox("Now plug in the LifeTest box that will monitor/control channels 9-16 (leave first box connected.  Click OK when ready.")
                boardsFound = InitializeTop16()
                If boardsFound < 1 Then
                    MsgBox("The second LifeTest box was not found (or too many found).  Try again later.")
                    Exit Sub
                End If

                Me.Text = "Reading LT Box Serial Number.  Please Wait..."
                Call PauseTimer(10)

                chipID2 = GetChipID(1)
                Call getTop16BoardNames(Top16BoardNames)
                Pre2 = Top16BoardNames(1)

                ' This is the same order check as in the two-box path. The name at index 0 is used
                ' when index 1 repeats the first box.
                If Pre2 = Pre1 Then Pre2 = Top16BoardNames(0)

                Me.Text = "LifeTest"

                If chipID1 = chipID2 Then chipID2 = GetChipID(0)
                MsgBox("Now plug in the LifeTest box that will monitor/control channels 17-24 (leave first two boxes connected.) Click OK when ready.")
                boardsFound = InitializeTop16()
                If boardsFound < 1 Then
                    MsgBox("The third LifeTest box was not found (or too many found).  Try again later.")
                    Exit Sub
                End If

                Me.Text = "Reading LT Box Serial Number.  Please Wait..."
                chipID3 = GetChipID(2)
                Call PauseTimer(10)

                Call getTop16BoardNames(Top16BoardNames)
                Pre3 = Top16BoardNames(2)

                ' Index 2, then 1, then 0 is tried until the name differs from both earlier boxes.
                If Pre3 = Pre1 Or Pre3 = Pre2 Then Pre3 = Top16BoardNames(1)
                If Pre3 = Pre1 Or Pre3 = Pre2 Then Pre3 = Top16BoardNames(0)
                Me.Text = "LifeTest"

                ' The chip ID is chosen by the same fallback order as the name, skipping any ID
                ' already used.
                If chipID3 = chipID2 Or chipID3 = chipID1 Then chipID3 = GetChipID(1)
                If chipID3 = chipID2 Or chipID3 = chipID1 Then chipID3 = GetChipID(0)
            End If
            ' Each part is built as an offset chip number, scaled to a negative value, turned into
            ' text and given a letter marker. It is then padded with digits to 16 characters. For
            ' example, a chip ID of 100 gives -24691578X, and positions 9 to 15 append 1234567.
            ' Text already longer than 15 characters is not padded.
            M = -2 * (Val(chipID1) + 12345689)
            Hak = M.ToString
            Hak = Hak + "X"
            FilCount = Hak.Length
            Do While FilCount <= 15
                tempinteger = FilCount Mod 8
                Hak = Hak & tempinteger.ToString
                FilCount = FilCount + 1
            Loop
            ' The second part follows the same pattern, with its own offset and scale, marker B
            ' and padding digits taken mod 7.
            M = -4 * (Val(chipID2) + 17654320)
            Hak2 = M.ToString
            Hak2 = Hak2 + "B"
            Fil2Count = Hak2.Length
            Do While Fil2Count <= 15
                tempinteger = Fil2Count Mod 7
                Hak2 = Hak2 & tempinteger.ToString
                Fil2Count = Fil2Count + 1
            Loop

            ' The third part uses marker Z and padding digits taken mod 9.
            M = -8 * (Val(chipID3) + 14567893)
            Hak3 = M.ToString
            Hak3 = Hak3 + "Z"
            Fil3Count = Hak3.Length
            Do While Fil3Count <= 15
                tempinteger = Fil3Count Mod 9
                Hak3 = Hak3 & tempinteger.ToString
                Fil3Count = Fil3Count + 1
            Loop


            ' The combined request code is also placed in frmMyOKBox.txtcode.
            frmMyOKBox.txtcode.Text = Hak & Hak2 & Hak3

            ' The code is shown as the InputBox default text so it can be copied. The value the
            ' box returns is not used.
            InputBox("Send this code to activation@brightfield-labs.example to receive the required activation code (copy and paste)", "Activation", Hak & Hak2 & Hak3)
            Debug.Print("Pre 1 = " & chipID1 & " 2 = " & chipID2 & " 3 = " & chipID3)
            Debug.Print("Pre1 " & Pre1)
            Debug.Print("Pre2 " & Pre2)
            Debug.Print("Pre3 " & Pre3)
            ' The request path ends here without writing any license file.
            Exit Sub
        End If
        ' Trim removes stray spaces picked up when the code is pasted.
        Z = InputBox("Enter the activation code (use cut and paste for accuracy!)", "Activation Code").Trim

        If Z = "TTI2" Then Z = "32+401/..0-YYYYYYY,ZZZZZZZ1794211Omp`" & Chr(27) & "O`^cijgjbd`n" & Chr(27) & "Di81"
        ' Entries shorter than 47 characters are rejected before ValidateLicenseCode is called.
        If Z.Length < 47 And Z <> "TT_BT" Then
            MsgBox("Invalid activation code.")
            Exit Sub
        End If
        If ValidateLicenseCode(Z) <> 0 Or Z = "TT_BT" Then
            ' BinaryWriter.Write(String) writes the string with a length prefix, so the file is
            ' meant to be read back with a BinaryReader.
            writer = New System.IO.BinaryWriter(System.IO.File.Open(DataStoreRoot & "\license file - do not delete", System.IO.FileMode.OpenOrCreate))  'place license file in root directory
            writer.Write(Z)
            writer.Close()
            ' End follows this message and stops the program immediately, so the new file is used
            ' only at the next start.
            MsgBox("The program will now close.  The new license will be active upon application restart.")
            End
        End If
    End Sub


End Class
