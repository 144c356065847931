Option Strict Off
Option Explicit On

Partial Friend Class frmPTCal
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Both buttons act on the channel whose Option1 button is checked. Command1(0) "Calibrate"
    ''' asks for the calibration load, runs the tone sweep (NewEQTable) and, when it succeeds, saves
    ''' the EQ tables and the channel's level. Command1(1) plays the test tone of txtTestToneVolts
    ''' at txtTTFreq or stops it; its caption tells which, and mnuExit_Click reads it.
    ''' </summary>
    Private Sub Command1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command1.Click
        Dim Index As Short = Command1.GetIndex(eventSender)
        Dim ch As Short
        Dim CalLoadImp As Single

        Try
            For ch = 0 To maxchannels - 1
                If Option1(ch).Checked Then Exit For
            Next ch
            If ch = maxchannels Then
                MsgBox(Label1.Text)
                Exit Sub
            End If

            Select Case Index
                Case 0
                    ' Cancel or an empty entry gives 0 and stops here.
                    CalLoadImp = Val(InputBox("Enter the calibration load in ohms", "Calibration"))
                    If CalLoadImp <= 0 Then Exit Sub
                    ' A level of 0 dB or more marks an uncalibrated channel. Its sweep starts from
                    ' the initial test tone level, which NewEQTable corrects when the operator
                    ' enters the measured voltages (chkAmpFreqResp).
                    If PTAmp1VLeveldB(ch) >= 0 Then PTAmp1VLeveldB(ch) = Val(txtCalToneLevel.Text)
                    Command1(0).Enabled = False
                    lblRecNotice.Visible = True
                    ' The sweep's tones play at 2 V (PlayTone), the voltage the tables are scaled to.
                    If NewEQTable(ch, 2, CalLoadImp) Then
                        WriteEQTables()
                        WritePTCalValsAndDevices()
                    End If
                    lblRecNotice.Visible = False
                    Command1(0).Enabled = True
                Case 1
                    If Command1(1).Text = "Play Test Tone" Then
                        PlayTestTone(ch, Val(txtTTFreq.Text))
                        Command1(1).Text = "Stop Test Tone"
                    Else
                        StopTone(ch, Val(txtTTFreq.Text))
                        Command1(1).Text = "Play Test Tone"
                    End If
            End Select
        Catch
            LogError("Error frmPTCal Command1_Click Error = " & ErrorToString(), True, CShort(ch + 1), PT.Block(ch))
        End Try
    End Sub

    ''' <summary>
    ''' Saves the EQ tables as LoadEQTables reads them back at the next start: the current table in
    ''' EQTables2.bin and, with VandI, the voltage and impedance tables in VEQTables.bin and
    ''' ZEQTables.bin.
    ''' </summary>
    Private Sub WriteEQTables()
        Try
            WriteEQTable(IEQTable, "\Cal\EQTables2.bin")
            If VandI Then
                WriteEQTable(VEQTable, "\Cal\VEQTables.bin")
                WriteEQTable(ZEQTable, "\Cal\ZEQTables.bin")
            End If
        Catch
            LogError("Error WriteEQTables Error = " & ErrorToString(), True, 0, 0)
            FileClose()
        End Try
    End Sub

    ''' <summary>
    ''' For every channel below ActualCh, the 34 points (0 to 33) with row 0 and row 1 interleaved
    ''' point by point.
    ''' </summary>
    Private Sub WriteEQTable(ByVal Table(,,) As Single, ByVal FileName As String)
        Dim FN As Integer
        Dim FN2 As Integer

        FileOpen(16, DataStoreRoot & FileName, OpenMode.Binary)
        For FN = 0 To maxchannels - 1
            If FN >= ActualCh Then Exit For
            For FN2 = 0 To 33
                FilePut(16, Table(FN, 0, FN2))
                FilePut(16, Table(FN, 1, FN2))
            Next FN2
        Next FN
        FileClose(16)
    End Sub
End Class
