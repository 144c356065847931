''' <summary>
''' Lets the user choose which channels, SSP readings, temperature sensors and pilot-tone values of
''' the block picked on the main screen to export, then writes them to a CSV file. The Load handler
''' lays out the checkboxes and matches them to channels, SSP indexes and sensors through their Tag
''' values: the channel, the SSP index + 100, or the sensor index + 200. It also sets each box's
''' starting state and label through small index-to-checkbox helpers. The export handlers read the
''' choices back through matching helpers and copy the chosen series from the shared PT, PT2,
''' PToneImp and GlobalsMod arrays into a Single array indexed by column then row. After a save
''' dialog they print header lines, a status row, a column header row and the data rows through file
''' number 1. Both the layout and the export depend on MainScreenSelectedBlockIndex and the main
''' form's block selector being set before this form opens.
''' </summary>
Public Class ExportData

    ''' <summary>
    ''' Puts the main form in front whenever this window closes, including the early closes the Load
    ''' handler makes when no block is available or chosen.
    ''' </summary>
    Private Sub ExportData_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        PTMainForm.BringToFront()
    End Sub

    ''' <summary>
    ''' Lays out and pre-selects the checkbox groups for the selected block, stopping with a message
    ''' when no block is loaded or chosen. Channel boxes are stacked in GroupBox1 and sensor boxes
    ''' in GroupBox3. The group and form sizes are then derived from the stack heights.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim DUT As Short, Sensor As Short, Ch As Short, SSP As Short, i As Short
        Dim TopValue As Short, TopValueSSP As Short
        Dim SensorTop As Short

        ' VB's And evaluates both sides. An index of 999 skips this abort even with an empty
        ' selector and is reset to 0 just below, so block 0 is then used.
        If PTMainForm.cmbMainBlockSelector.Items.Count = 0 And MainScreenSelectedBlockIndex <> 999 Then
            MsgBox("No blocks loaded.")
            Me.Close()
            Exit Sub
        ElseIf PTMainForm.cmbMainBlockSelector.Items.Count = 2 Or MainScreenSelectedBlockIndex = 999 Then
            MainScreenSelectedBlockIndex = 0
        End If
        ' In this mode only the channel group stays visible. Its width is tripled here, and the
        ' form width is matched to it at the end of this handler.
        If CMonOnly = True Then
            GroupBox2.Visible = False
            GroupBox3.Visible = False
            GroupBox4.Visible = False
            GroupBox1.Width = GroupBox1.Width * 3
        End If

        ' A negative index means no block was chosen. Calling Close from inside Load is followed
        ' by Exit Sub, so none of the layout below runs.
        If MainScreenSelectedBlockIndex < 0 Then
            MsgBox("First select the block to export from the Block Selector down box on the main screen")
            Me.Close()
            Exit Sub
        Else
            Label1.Text = "Block To Export: " & PT.BlockName(MainScreenSelectedBlockIndex)
            ' ''with all controls take ether length and set to fixed number of row, then resize control height and top of control.
            For Ch = 0 To maxchannels - 1
                ' Controls are matched by Tag, so a box is laid out only if its designer Tag
                ' equals its zero-based channel number. The comparison converts the Object Tag at
                ' run time.
                For i = 0 To GroupBox1.Controls.Count - 1
                    If GroupBox1.Controls(i).Tag = Ch Then
                        ' Only in-use channels of the selected block are checked and stacked. Each
                        ' one moves TopValue down one pitch (1.45 box heights) before placing the
                        ' box, so the first box sits one pitch below the group's top.
                        If (PT.ChStatus(Ch) <> PTStatus.NotUsed And PT.Block(Ch) = MainScreenSelectedBlockIndex) Then
                            GroupBox1.Controls(i).Enabled = True
                            If PT.SpkrID(Ch) Is Nothing Then
                                GroupBox1.Controls(i).Text = "ch(" & (Ch + 1).ToString & ") "
                            Else
                                GroupBox1.Controls(i).Text = "ch(" & (Ch + 1).ToString & ") " & PT.SpkrID(Ch).Trim
                            End If

                            Call SetDUTCheckState(Ch, True)
                            ' TopValue is a Short, so each sum is rounded when stored. With a box
                            ' height of 17 the boxes land at 25 (24.65), 50 (49.65) and 75
                            ' (74.65).
                            TopValue = TopValue + (GroupBox1.Controls(i).Height * 1.45)
                            GroupBox1.Controls(i).Top = TopValue
                        Else
                            ' Channels outside the block stay enabled but lose their text and
                            ' check mark. They are moved to twice the group height, below the
                            ' group's visible area.
                            GroupBox1.Controls(i).Enabled = True
                            GroupBox1.Controls(i).Text = ""
                            Call SetDUTCheckState(Ch, False)
                            GroupBox1.Controls(i).Top = (GroupBox1.Height * 2)
                        End If
                    Else

                    End If
                Next
            Next
            ' The form has a fixed set of 24 channel boxes with Tags 0–23; slots from maxchannels
            ' upward are hidden. When maxchannels is 24 this loop does nothing.
            For Ch = maxchannels To 23
                For i = 0 To GroupBox1.Controls.Count - 1
                    If GroupBox1.Controls(i).Tag = Ch Then
                        GroupBox1.Controls(i).Visible = False
                    End If
                Next
            Next
            ' Every SSP box up to and including index PT.MaxSSPs is unchecked and given its label.
            ' SetSSPCheckState ignores indexes above 17.
            For SSP = 0 To PT.MaxSSPs
                Call SetSSPCheckState(SSP, False)
            Next
            ' SSP boxes carry Tag index + 100. Hiding starts at PT.MaxSSPs, so the SSP boxes left
            ' visible are those with an index below PT.MaxSSPs.
            For SSP = PT.MaxSSPs To 23
                For i = 0 To GroupBox2.Controls.Count - 1
                    If GroupBox2.Controls(i).Tag = SSP + 100 Then
                        GroupBox2.Controls(i).Visible = False
                    End If
                Next
            Next
            ' When the block's UseSSPMon is 0 the whole SSP group is disabled; any other value
            ' enables it.
            If PT.UseSSPMon(MainScreenSelectedBlockIndex) = 0 Then
                GroupBox2.Enabled = False
            Else
                GroupBox2.Enabled = True
            End If
            ' The impedance option follows the block's pilot-tone impedance setting.
            If PT2.CheckImpWithPilotTone(MainScreenSelectedBlockIndex) = True Then
                chkRefImp.Enabled = True
            Else
                chkRefImp.Enabled = False
            End If
            ' Voice-coil temperature needs VCTempMon plus a resistance source. The export computes
            ' it either from pilot-tone impedance or from SSP data; a nonzero UseSSPMon counts as
            ' True here.
            If PT.VCTempMon(MainScreenSelectedBlockIndex) = True And (PT2.CheckImpWithPilotTone(MainScreenSelectedBlockIndex) = True Or PT.UseSSPMon(MainScreenSelectedBlockIndex)) Then
                chkVCTemp.Enabled = True
            Else
                chkVCTemp.Enabled = False
            End If
            ' All sensor boxes are hidden first, so only sensors tracked by a channel of this
            ' block reappear below.
            For i = 0 To GroupBox3.Controls.Count - 1
                GroupBox3.Controls(i).Visible = False
            Next
            For Sensor = 0 To maxchannels - 1
                For i = 0 To GroupBox3.Controls.Count - 1
                    ' Sensor boxes carry Tag sensor + 200. TopValueSSP advances once for each
                    ' channel of the block that tracks the sensor, so a sensor shared by two
                    ' channels moves down two pitches. The pitch is CBox1's height times 1.45.
                    If GroupBox3.Controls(i).Tag = Sensor + 200 Then
                        ''dev search for all checnnels that use this sensor and make it visible.
                        For Ch = 0 To maxchannels - 1
                            If PT.Block(Ch) = MainScreenSelectedBlockIndex Then
                                If PT.TrackThisSensorWithThisChannel(Sensor, Ch) = True Then
                                    GroupBox3.Controls(i).Visible = True
                                    TopValueSSP = TopValueSSP + (CBox1.Height * 1.45)
                                    GroupBox3.Controls(i).Top = TopValueSSP
                                    ' Matching sensor boxes start unchecked and are labelled with
                                    ' the sensor ID.
                                    Call SetSensorCheckState(Sensor, False)


                                End If
                                If PTMainForm.TrackingTHSensorDataWithThisDUT(Ch) Then
                                End If
                            End If
                        Next
                    End If
                Next
            Next
            ' SensorTop is the minimum group height counted in box rows: 23 when PT2.Mms(0) is
            ' positive, otherwise 20.
            If PT2.Mms(0) > 0 Then
                SensorTop = 23
            Else
                SensorTop = 20 ' (was SSP or sensors had top of 23)
            End If
            ' Either branch sets GroupBox1's height to the larger of the channel stack bottom and
            ' the SensorTop minimum. Example: box height 17 and SensorTop 20 give 17 × 20 × 1.45 =
            ' 493, so a TopValue of 250 yields 493 and a TopValue of 600 yields 600.
            If TopValue > TopValueSSP Then


                If TopValue > (CBox1.Height * SensorTop) * 1.45 Then
                    Me.GroupBox1.Height = TopValue
                Else
                    Me.GroupBox1.Height = (CBox1.Height * SensorTop) * 1.45
                End If
            Else
                If TopValue > (CBox1.Height * SensorTop) * 1.45 Then
                    Me.GroupBox1.Height = TopValue
                Else
                    Me.GroupBox1.Height = (CBox1.Height * SensorTop) * 1.45
                End If
            End If
            ' The SSP and sensor groups copy that height, and the form is made 1.2 times as tall
            ' as the channel group.
            GroupBox2.Height = GroupBox1.Height
            GroupBox3.Height = GroupBox1.Height
            Me.Height = GroupBox1.Height * 1.2
            ' In the channel-only mode the form is 1.3 times the width of the widened channel
            ' group.
            If CMonOnly = True Then
                Me.Width = GroupBox1.Width * 1.3
            End If

        End If
    End Sub
    ''' <summary>
    ''' Checks or clears the sensor box for index 0–23 (CBox200–CBox223) and labels it with
    ''' PT.THSensorID at the same index. Any other index changes nothing.
    ''' </summary>
    Public Sub SetSensorCheckState(ByVal SensorChn As Short, ByVal ChkState As Boolean)
        Select Case SensorChn
            Case 0
                CBox200.Checked = ChkState
                CBox200.Text = PT.THSensorID(SensorChn)

            Case 1
                CBox201.Checked = ChkState
                CBox201.Text = PT.THSensorID(SensorChn)
            Case 2
                CBox202.Checked = ChkState
                CBox202.Text = PT.THSensorID(SensorChn)
            Case 3
                CBox203.Checked = ChkState
                CBox203.Text = PT.THSensorID(SensorChn)
            Case 4
                CBox204.Checked = ChkState
                CBox204.Text = PT.THSensorID(SensorChn)
            Case 5
                CBox205.Checked = ChkState
                CBox205.Text = PT.THSensorID(SensorChn)
            Case 6
                CBox206.Checked = ChkState
                CBox206.Text = PT.THSensorID(SensorChn)
            Case 7
                CBox207.Checked = ChkState
                CBox207.Text = PT.THSensorID(SensorChn)
            Case 8
                CBox208.Checked = ChkState
                CBox208.Text = PT.THSensorID(SensorChn)
            Case 9
                CBox209.Checked = ChkState
                CBox209.Text = PT.THSensorID(SensorChn)
            Case 10
                CBox210.Checked = ChkState
                CBox210.Text = PT.THSensorID(SensorChn)
            Case 11
                CBox211.Checked = ChkState
                CBox211.Text = PT.THSensorID(SensorChn)
            Case 12
                CBox212.Checked = ChkState
                CBox212.Text = PT.THSensorID(SensorChn)
            Case 13
                CBox213.Checked = ChkState
                CBox213.Text = PT.THSensorID(SensorChn)
            Case 14
                CBox214.Checked = ChkState
                CBox214.Text = PT.THSensorID(SensorChn)
            Case 15
                CBox215.Checked = ChkState
                CBox215.Text = PT.THSensorID(SensorChn)
            Case 16
                CBox216.Checked = ChkState
                CBox216.Text = PT.THSensorID(SensorChn)
            Case 17
                CBox217.Checked = ChkState
                CBox217.Text = PT.THSensorID(SensorChn)
            Case 18
                CBox218.Checked = ChkState
                CBox218.Text = PT.THSensorID(SensorChn)
            Case 19
                CBox219.Checked = ChkState
                CBox219.Text = PT.THSensorID(SensorChn)
            Case 20
                CBox220.Checked = ChkState
                CBox220.Text = PT.THSensorID(SensorChn)
            Case 21
                CBox221.Checked = ChkState
                CBox221.Text = PT.THSensorID(SensorChn)
            Case 22
                CBox222.Checked = ChkState
                CBox222.Text = PT.THSensorID(SensorChn)
            Case 23
                CBox223.Checked = ChkState
                CBox223.Text = PT.THSensorID(SensorChn)
        End Select
    End Sub
    ''' <summary>
    ''' SSPNum is raised by one, but the Select subtracts the one again. The case therefore matches
    ''' the original index while the label comes from PT.SSPLabels one slot higher: index 0 sets
    ''' CBox100 with SSPLabels(1). Only indexes 0–17 have a case, so CBox118–CBox123 keep their
    ''' designer text and state.
    ''' </summary>
    Public Sub SetSSPCheckState(ByVal SSPNum As Short, ByVal ChkState As Boolean)
        SSPNum = SSPNum + 1
        Select Case SSPNum - 1
            Case 0
                CBox100.Checked = ChkState
                CBox100.Text = PT.SSPLabels(SSPNum)
            Case 1
                CBox101.Checked = ChkState
                CBox101.Text = PT.SSPLabels(SSPNum)

            Case 2
                CBox102.Checked = ChkState
                CBox102.Text = PT.SSPLabels(SSPNum)

            Case 3
                CBox103.Checked = ChkState
                CBox103.Text = PT.SSPLabels(SSPNum)

            Case 4
                CBox104.Checked = ChkState
                CBox104.Text = PT.SSPLabels(SSPNum)

            Case 5
                CBox105.Checked = ChkState
                CBox105.Text = PT.SSPLabels(SSPNum)

            Case 6
                CBox106.Checked = ChkState
                CBox106.Text = PT.SSPLabels(SSPNum)

            Case 7
                CBox107.Checked = ChkState
                CBox107.Text = PT.SSPLabels(SSPNum)

            Case 8
                CBox108.Checked = ChkState
                CBox108.Text = PT.SSPLabels(SSPNum)

            Case 9
                CBox109.Checked = ChkState
                CBox109.Text = PT.SSPLabels(SSPNum)

            Case 10
                CBox110.Checked = ChkState
                CBox110.Text = PT.SSPLabels(SSPNum)

            Case 11
                CBox111.Checked = ChkState
                CBox111.Text = PT.SSPLabels(SSPNum)

            Case 12
                CBox112.Checked = ChkState
                CBox112.Text = PT.SSPLabels(SSPNum)

            Case 13
                CBox113.Checked = ChkState
                CBox113.Text = PT.SSPLabels(SSPNum)

            Case 14
                CBox114.Checked = ChkState
                CBox114.Text = PT.SSPLabels(SSPNum)

            Case 15
                CBox115.Checked = ChkState
                CBox115.Text = PT.SSPLabels(SSPNum)

            Case 16
                CBox116.Checked = ChkState
                CBox116.Text = PT.SSPLabels(SSPNum)

            Case 17
                CBox117.Checked = ChkState
                CBox117.Text = PT.SSPLabels(SSPNum)
        End Select
    End Sub
    ''' <summary>
    ''' Sets only the checked state of channel box 0–23 (CBox0–CBox23). The +1/−1 pair cancels out,
    ''' indexes outside 0–23 are ignored, and the box text is set by the caller.
    ''' </summary>
    Public Sub SetDUTCheckState(ByVal DUTChn As Short, ByVal ChkState As Boolean)
        DUTChn = DUTChn + 1
        Select Case DUTChn - 1
            Case 0
                CBox0.Checked = ChkState

            Case 1
                CBox1.Checked = ChkState

            Case 2
                CBox2.Checked = ChkState

            Case 3
                CBox3.Checked = ChkState

            Case 4
                CBox4.Checked = ChkState

            Case 5
                CBox5.Checked = ChkState

            Case 6
                CBox6.Checked = ChkState

            Case 7
                CBox7.Checked = ChkState

            Case 8
                CBox8.Checked = ChkState

            Case 9
                CBox9.Checked = ChkState

            Case 10
                CBox10.Checked = ChkState

            Case 11
                CBox11.Checked = ChkState

            Case 12
                CBox12.Checked = ChkState

            Case 13
                CBox13.Checked = ChkState

            Case 14
                CBox14.Checked = ChkState

            Case 15
                CBox15.Checked = ChkState

            Case 16
                CBox16.Checked = ChkState

            Case 17
                CBox17.Checked = ChkState

            Case 18
                CBox18.Checked = ChkState

            Case 19
                CBox19.Checked = ChkState

            Case 20
                CBox20.Checked = ChkState

            Case 21
                CBox21.Checked = ChkState

            Case 22
                CBox22.Checked = ChkState

            Case 23
                CBox23.Checked = ChkState

        End Select

    End Sub
    ''' <summary>
    ''' Builds one channel's status cell: "Ch", the one-based channel number, a colon and a short
    ''' status word. A finished channel at index 2 gives "Ch3:Done". A status with no branch here
    ''' leaves the word empty, giving "Ch3:".
    ''' </summary>
    Private Function GetChnStatus(ByVal ch As Short) As String
        Dim ub As String = ""
        If PT.ChStatus(ch) = PTStatus.Fail_amp Then
            ub = "Fail_amp"
        ElseIf PT.ChStatus(ch) = PTStatus.Fail_open Then
            ub = "Fail_open"
        ElseIf PT.ChStatus(ch) = PTStatus.Fail_short Then
            ub = "Fail_short"
        ElseIf PT.ChStatus(ch) = PTStatus.Fail_UnKnown Then
            ub = "Fail_Unknown"
        ElseIf PT.ChStatus(ch) = PTStatus.StoppedByUser Then
            ub = "SBU"
        ElseIf PT.ChStatus(ch) = PTStatus.Fail_VHigh Then
            ub = "Fail V_High"
        ElseIf PT.ChStatus(ch) = PTStatus.Fail_VLow Then
            ub = "Fail V_Low"
        ElseIf PT.ChStatus(ch) = PTStatus.Finished Then
            ub = "Done"
        ElseIf PT.ChStatus(ch) = PTStatus.InProgress Then
            ub = "In Progress"
        ElseIf PT.ChStatus(ch) = PTStatus.PauseAll Or PT.ChStatus(ch) = PTStatus.BlockPause Then
            ub = "Paused"
        ElseIf PT.ChStatus(ch) = PTStatus.Finished Then
            ub = "Done/OK"
        End If
        Return "Ch" & (ch + 1).ToString & ":" & ub
    End Function
    ''' <summary>
    ''' Exports the selected data of the chosen block to a CSV file. Columns are filled group by
    ''' group into ExportArray(column, row), with ChnCounter as the running column number starting
    ''' at 1, and then printed one line per row. DUT series are thinned by the chosen step, while
    ''' SSP and pilot-tone series are copied row for row up to the array's last row.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        Dim Ch As Short
        ' this points to the Ch, that is row the data for
        Dim ExportArray(,) As Single
        Dim SSP As Short, Sensor As Short
        Dim i As Integer
        Dim DrataWRow As Integer
        Dim SensorRowNum(0) As Short
        Dim SensorRowCount As Short
        Dim SSPRowCount As Short
        Dim SensorList(0) As Short
        Dim ExportDataPointer As Short
        Dim MaxPoints As Integer
        Dim ExportBlockIndex As Short

        SensorRowNum(0) = 99
        Dim ExportDataItem1 As String = ComboBox1.Text

        ' The first phrase found in the combo text sets the step, with "All" tested first. Text
        ' that matches none of the phrases keeps a step of 1.
        ExportDataPointer = 1
        Try
            If ExportDataItem1.Contains("All") = True Then
                ExportDataPointer = 1
            ElseIf ExportDataItem1.Contains("Every Other") = True Then
                ExportDataPointer = 2
            ElseIf ExportDataItem1.Contains("Every Third") = True Then
                ExportDataPointer = 3
            ElseIf ExportDataItem1.Contains("Every Fourth") = True Then
                ExportDataPointer = 4
            ElseIf ExportDataItem1.Contains("Every Fifth") = True Then
                ExportDataPointer = 5
            ElseIf ExportDataItem1.Contains("Every Tenth") = True Then
                ExportDataPointer = 10
            ElseIf ExportDataItem1.Contains("Every Twenty Fifth") = True Then
                ExportDataPointer = 25
            ElseIf ExportDataItem1.Contains("Every Fiftieth") = True Then
                ExportDataPointer = 50
            ElseIf ExportDataItem1.Contains("Every One Hundredth") = True Then
                ExportDataPointer = 100
            ElseIf ExportDataItem1.Contains("Every Two Hundredth") = True Then
                ExportDataPointer = 200
            ElseIf ExportDataItem1.Contains("Every Three Hundredth") = True Then
                ExportDataPointer = 300
            ElseIf ExportDataItem1.Contains("Every Four Hundredth") = True Then
                ExportDataPointer = 400
            ElseIf ExportDataItem1.Contains("Every Five Hundredth") = True Then
                ExportDataPointer = 500
            End If
            ' ExportArray holds columns 0–500 and enough rows for the block's longest thinned
            ' timer series plus 100. Example: BlockMaxTimerPoint 10000 with step 3 gives 3333.33 +
            ' 100, rounded to an upper bound of 3433. Column 0 is never filled, because ChnCounter
            ' is incremented before each write.
            ReDim ExportArray(500, ((PT.BlockMaxTimerPoint(MainScreenSelectedBlockIndex) / ExportDataPointer) + 100))
            Dim ExportRowHeader() As String
            ' The header and status rows are arrays of 501 cells indexed like the ExportArray
            ' columns. Cells that are never assigned are still Nothing when the rows are printed.
            ReDim ExportRowHeader(500)
            Dim ChnInfoRow() As String
            ReDim ChnInfoRow(500)
            Dim ChnCounter As Short

            Dim MyRow As Short
            Dim activeChCount As Short
            ChnCounter = 0

            Dim StopDataToLog As Boolean
            StopDataToLog = False

            ' Each checked channel gets three header cells (minutes, amps, volts) starting at its
            ' first column, and its status cell plus a ",," placeholder sit above them. ChnCounter
            ' moves past the volts slot only when PT.LogVoltage is set; otherwise that slot
            ' becomes the next column's slot.
            For Ch = 0 To maxchannels - 1
                If DUTBoxIsChecked(Ch) = True Then
                    ''first test to ensure that the channel being used is for the block we want to export data form...
                    ChnCounter = ChnCounter + 1
                    ChnInfoRow(ChnCounter) = GetChnStatus(Ch)
                    ChnInfoRow(ChnCounter + 1) = ",,"
                    ExportRowHeader(ChnCounter) = "Ch:" + (Ch + 1).ToString + "[Mins],"
                    ExportRowHeader(ChnCounter + 1) = "Ch:" + (Ch + 1).ToString + "[Amps],"
                    ExportRowHeader(ChnCounter + 2) = "Ch:" + (Ch + 1).ToString + "[Vrms],"
                    ' Only every step-th sample is copied. Row = sample / step is exact, because
                    ' each sample index is a multiple of the step. Example: step 5 and
                    ' TimerPointNum 12 copy samples 0, 5 and 10 into rows 0, 1 and 2.
                    For DrataWRow = 0 To PT.TimerPointNum(Ch) Step ExportDataPointer
                        ExportArray(ChnCounter, DrataWRow / ExportDataPointer) = GlobalsMod.XData(0, Ch, DrataWRow)
                        ExportArray(ChnCounter + 1, DrataWRow / ExportDataPointer) = GlobalsMod.YData(0, Ch, DrataWRow)
                    Next
                    ' ChnCounter now points at the amps column, the last column this channel has
                    ' filled so far.
                    ChnCounter = ChnCounter + 1
                    If PT.LogVoltage(PT.Block(Ch)) = True Then
                        ' The voltage column follows the amps column and uses the same thinning.
                        ChnCounter = ChnCounter + 1
                        ChnInfoRow(ChnCounter) = ","


                        For DrataWRow = 0 To PT.TimerPointNum(Ch) Step ExportDataPointer
                            ExportArray(ChnCounter, DrataWRow / ExportDataPointer) = GlobalsMod.VData(Ch, DrataWRow)

                        Next
                    End If
                    ' DrataWRow ends one step past the last sample, so DrataWRow / step is the
                    ' number of rows written; in the example above it ends at 15, giving 3.
                    ' MaxPoints keeps the largest count over checked channels. It alone limits how
                    ' many rows are printed, including the rows of the SSP and pilot-tone columns.
                    If DrataWRow / ExportDataPointer > MaxPoints Then
                        MaxPoints = DrataWRow / ExportDataPointer
                    End If

                End If
            Next
            ' SSP columns are added only when the block's UseSSPMon is exactly 1.
            If PT.UseSSPMon(MainScreenSelectedBlockIndex) = 1 Then


                For Ch = 0 To maxchannels - 1
                    ' ch =ux  channel, for every SSP That  USE LABLES.
                    If DUTBoxIsChecked(Ch) = True Then

                        ' SSP plane 0 is always exported, and plane n (n ≥ 1) follows SSP box n −
                        ' 1. For plane 0 the box test is called with −1 and returns False; the Or
                        ' evaluates both sides and still keeps the column.
                        For SSP = 0 To UBound(PT.SSPs, 2)
                            If (SSPBoxIsChecked(SSP - 1) = True) Or (SSP = 0) Then
                                ChnCounter = ChnCounter + 1
                                ' The header is appended to whatever the cell already holds, such
                                ' as a volts header left by the channel loop above.
                                ExportRowHeader(ChnCounter) = ExportRowHeader(ChnCounter) + "Ch:" + (Ch + 1).ToString + PT.SSPLabels(SSP) + "[" + PT.SSPLabelUnits(SSP) + "],"
                                ' SSP rows are copied without thinning, from row 0 through
                                ' SSPPntNumber inclusive, capped at the array's last row.
                                For DrataWRow = 0 To Math.Min(PT.SSPPntNumber(Ch), UBound(ExportArray, 2))
                                    ExportArray(ChnCounter, DrataWRow) = PT.SSPs(Ch, SSP, DrataWRow)
                                Next

                            End If
                        Next
                    End If
                Next
            End If
            Dim newrowname As Boolean = False
            ' DIpcCounter is never assigned, so it stays 0. The impedance columns therefore read
            ' PToneImp planes 0 and 1, the planes the voice-coil section below uses as minutes and
            ' resistance.
            Dim DIpcCounter As Short
            ' Adds two columns per checked channel, minutes and ohms, for rows 0 to PilotTonePtNum
            ' − 1. Rows are capped at the array bound and not thinned, and ChnCounter ends on the
            ' ohms column.
            If chkRefImp.Checked = True Then
                For Ch = 0 To maxchannels - 1
                    If DUTBoxIsChecked(Ch) Then
                        ChnCounter = ChnCounter + 1
                        ExportRowHeader(ChnCounter) = "Ch:" + (Ch + 1).ToString + "ImpMon[Mins],"
                        ExportRowHeader(ChnCounter + 1) = "Ch:" + (Ch + 1).ToString + "ImpMon[Ohms],"

                        For DrataWRow = 0 To Math.Min(PT2.PilotTonePtNum(Ch) - 1, UBound(ExportArray, 2))
                            ExportArray(ChnCounter, DrataWRow) = PToneImp(Ch, DIpcCounter, DrataWRow)
                            ExportArray(ChnCounter + 1, DrataWRow) = PToneImp(Ch, DIpcCounter + 1, DrataWRow)
                        Next
                        ChnCounter = ChnCounter + 1
                    End If
                Next
            End If

            ' Computes voice-coil temperature from pilot-tone resistance as T = (R / R0 − 1) / kT
            ' + T0, using the block's T0 and coefficient. Example: R0 = 6, R = 6.6, kT = 0.004 and
            ' T0 = 20 give (1.1 − 1) / 0.004 + 20 = 45. A zero R0 or kT produces an infinite or
            ' NaN Single rather than an exception.
            If chkRefImp.Checked = True And chkVCTemp.Checked = True Then

                Dim T0 As Single
                Dim r0 As Single
                Dim kT As Single
                Dim RT1 As Single
                Dim Tdut0 As Single
                Dim Tdut1 As Single

                Tdut0 = PT.VCT0(MainScreenSelectedBlockIndex) 'custom delcaes world value
                kT = PT.VCWireTempCoef(MainScreenSelectedBlockIndex) 'custom delcaes world value
                r0 = PT.VCR0(MainScreenSelectedBlockIndex) 'custom delcaes world value

                For Ch = 0 To maxchannels - 1
                    If DUTBoxIsChecked(Ch) Then
                        ' When the block's first-reading setting is 0, R0 becomes this channel's
                        ' first resistance reading instead of the block value. The test is the
                        ' same for every channel, so each channel then uses its own first reading.
                        If PT.VCRO_FirstRefImpReading(MainScreenSelectedBlockIndex) = 0 Then
                            r0 = PToneImp(Ch, 1, 0)
                        End If
                        ChnCounter = ChnCounter + 1
                        ExportRowHeader(ChnCounter) = "Ch:" + (Ch + 1).ToString + "VCT[Mins],"
                        ExportRowHeader(ChnCounter + 1) = "Ch:" + (Ch + 1).ToString + "VCT/RI[DegC],"
                        For DrataWRow = 0 To Math.Min(PT2.PilotTonePtNum(Ch) - 1, UBound(ExportArray, 2))
                            RT1 = PToneImp(Ch, 1, DrataWRow) ''custom delcaes world value
                            T0 = ((RT1 / r0 - 1) / kT) + Tdut0
                            ExportArray(ChnCounter, DrataWRow) = PToneImp(Ch, 0, DrataWRow)
                            ExportArray(ChnCounter + 1, DrataWRow) = T0
                        Next
                        ChnCounter = ChnCounter + 1
                    End If
                Next
            End If
            ' Computes the same temperature from SSP data when SSP box 1 is checked. Box 1
            ' corresponds to plane 2, the plane read here as resistance, and plane 0 supplies the
            ' minutes column.
            If chkVCTemp.Checked = True And SSPBoxIsChecked(1) = True Then

                Dim T0 As Single
                Dim r0 As Single
                Dim kT As Single
                Dim RT1 As Single
                Dim Tdut0 As Single
                Dim Tdut1 As Single

                Tdut0 = PT.VCT0(MainScreenSelectedBlockIndex) 'custom delcaes world value
                kT = PT.VCWireTempCoef(MainScreenSelectedBlockIndex) 'custom delcaes world value
                r0 = PT.VCR0(MainScreenSelectedBlockIndex) 'custom delcaes world value

                For Ch = 0 To maxchannels - 1
                    If DUTBoxIsChecked(Ch) Then
                        ' As in the pilot-tone version, a setting of 0 replaces R0 with each
                        ' channel's own first plane-2 reading.
                        If PT.VCRO_FirstReReading(MainScreenSelectedBlockIndex) = 0 Then

                            r0 = PT.SSPs(Ch, 2, 0)
                        End If
                        ChnCounter = ChnCounter + 1
                        ExportRowHeader(ChnCounter) = "Ch:" + (Ch + 1).ToString + "VCT[Mins],"
                        ExportRowHeader(ChnCounter + 1) = "Ch:" + (Ch + 1).ToString + "VCT/Re[DegC],"
                        ' Rows run from 0 through SSPPntNumber inclusive, capped at the array
                        ' bound, with no thinning.
                        For DrataWRow = 0 To Math.Min(PT.SSPPntNumber(Ch), UBound(ExportArray, 2))
                            RT1 = PT.SSPs(Ch, 2, DrataWRow) ''custom delcaes world value
                            T0 = ((RT1 / r0 - 1) / kT) + Tdut0
                            ExportArray(ChnCounter, DrataWRow) = PT.SSPs(Ch, 0, DrataWRow)
                            ExportArray(ChnCounter + 1, DrataWRow) = T0
                        Next
                        ChnCounter = ChnCounter + 1
                    End If
                Next
            End If

            ' Rows is the last column filled, and it bounds every printed line.
            Dim Rows As Integer
            Rows = ChnCounter
            'Write the data to the text file. 
            SaveFileDialog1.FileName = ""
            SaveFileDialog1.Filter = "Log File (*.csv)|*.csv"
            SaveFileDialog1.InitialDirectory = DataStoreRoot & "\PT Data"

            ' The dialog result is not read. An empty file name, as left by cancelling, ends the
            ' export before any file is opened.
            SaveFileDialog1.ShowDialog()

            If SaveFileDialog1.FileName = "" Then Exit Sub

            ' The header describes the block whose trimmed name appears in the main selector's
            ' text, taking the last channel that matches; it stays 0 when no name matches. Because
            ' Contains is used, a name that is part of another block's name also matches.
            For Ch = 0 To maxchannels - 1
                If PT.BlockName(PT.Block(Ch)) IsNot Nothing Then
                    If PTMainForm.cmbMainBlockSelector.Text.Contains(PT.BlockName(PT.Block(Ch)).Trim) = True Then
                        ExportBlockIndex = PT.Block(Ch)
                    End If
                End If
            Next
            ' Reports "Yes" only when every channel of that block has Finished status.
            Dim isfinishedText As String = "Yes"
            For Ch = 0 To maxchannels - 1
                If PT.Block(Ch) = ExportBlockIndex Then
                    If PT.ChStatus(Ch) <> PTStatus.Finished Then
                        isfinishedText = "No"
                    End If
                End If
            Next
            ' File number 1 is opened for output, replacing any existing file. It is closed at the
            ' end of this handler after either success or a caught error.
            FileOpen(1, SaveFileDialog1.FileName, OpenMode.Output)
            PrintLine(1, "Block:" & PT.BlockName(ExportBlockIndex))
            PrintLine(1, "Engineer:" & PT.EngName(ExportBlockIndex))
            PrintLine(1, "Customer:" & PT.CustName(ExportBlockIndex))
            PrintLine(1, "Specification:" & PT.Spec(ExportBlockIndex))
            PrintLine(1, "Project:" & PT.Project(ExportBlockIndex))
            PrintLine(1, "Part #:" & PT.PartNum(ExportBlockIndex))
            PrintLine(1, "Date Started:" & PT.StartDate(ExportBlockIndex))
            If PT.UsePwrRamp(ExportBlockIndex) = True Then
                PrintLine(1, "Power:" & Format(PT.InitPower(ExportBlockIndex), "0.0") & " Ramp To " & Format(PT.FinalPwr(ExportBlockIndex), "0.0") & "Watts")
            Else
                PrintLine(1, "Power:" & Format(PT.InitPower(ExportBlockIndex), "0.0") & " Watts")
            End If

            PrintLine(1, "Impedance:" & Format(PT.NomImp(ExportBlockIndex), "0.0"))

            ' TotTestTime is divided by 60 and printed with two decimals and the literal "hrs", so
            ' 1500 prints 25.00hrs.
            PrintLine(1, "Test Duration:" & Format((PT.TotTestTime(ExportBlockIndex) / 60), "0.00hrs"))
            PrintLine(1, "Test Completed: " & isfinishedText)
            ' These lines report the PT.ReduceExportData and PT.SmoothExport settings, not the
            ' step chosen in ComboBox1.
            PrintLine(1, "Data Reduction: " & Format(PT.ReduceExportData, "0 points"))
            Dim smoothtext As String
            If PT.SmoothExport = True Then
                smoothtext = "Yes"
            Else
                smoothtext = "No"
            End If
            PrintLine(1, "Data Smoothing: " & smoothtext)
            PrintLine(1, " ")
            ' The status row and then the column header row are printed from the arrays built
            ' above.
            PrintLine(1, ChnInfoRow)
            PrintLine(1, ExportRowHeader)

            Dim tmp As Integer
            tmp = 0 ''to show we care aabout the time if take ten min a...

            ' Prints rows 0 to MaxPoints − 1. Every 100th row updates the title and calls
            ' DoEvents, so the window repaints during long exports.
            For i = 0 To MaxPoints - 1

                tmp = tmp + 1
                If tmp Mod 100 = 0 Then
                    Me.Text = "Exporting Row :" & i.ToString & " of " & MaxPoints.ToString
                    My.Application.DoEvents()
                    Me.Refresh()
                End If

                ' Each cell is followed by a comma. Row 0 prints any value except the markers
                ' −1111, −9998 and −9999. Later rows print only values above zero, so zeros,
                ' negatives and the unfilled cells of shorter columns come out blank; a 0 at row 5
                ' prints just a comma.
                For ChnCounter = 1 To Rows
                    If i > 0 Then
                        If ExportArray(ChnCounter, i) > 0 Then
                            Print(1, ExportArray(ChnCounter, i).ToString("0.000"), ",")
                        Else
                            Print(1, ",")
                        End If
                    Else
                        If (ExportArray(ChnCounter, i) <> -1111) And (ExportArray(ChnCounter, i) <> -9998) And (ExportArray(ChnCounter, i) <> -9999) Then
                            Print(1, ExportArray(ChnCounter, i).ToString("0.000"), ",")
                        Else
                            Print(1, ",")
                        End If
                    End If

                Next
                PrintLine(1)
            Next
            Text = "Export Complete"
            ''display the file in explorer
            Process.Start("explorer.exe", SaveFileDialog1.InitialDirectory)
            Me.Close()
        Catch
            MsgBox("Error Occurred export function.  Error = " & ErrorToString)
        End Try
        FileClose(1)
    End Sub
    ''' <summary>
    ''' Builds the export in a different layout. A counting pass sizes the array and lists the
    ''' checked channels, SSP planes and sensors. A row pass then fills each row from column 1,
    ''' keeping each channel's current, voltage, SSP, sensor and pilot-tone columns together.
    ''' Finally the header, status and column header lines and the data rows are printed. Data rows
    ''' start at 1 and advance by the chosen step.
    ''' </summary>
    Private Sub Button1_ClickOld(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim ColCount As Short, Ch As Short
        Dim ChList(0) As Short
        Dim ExportArray(,) As Single
        Dim SSPListDone As Boolean
        Dim Row As Integer
        Dim Sensor As Short
        Dim SensorList(0) As Short
        Dim SSPNum As Short
        Dim SSPList(0) As Short
        Dim ChCount As Short, SensorCount As Short, SSPCount As Short
        Dim BlockIndex As Short
        Dim MaxPoints As Integer
        Dim MaxCol As Integer
        Dim MaxColIndex As Short
        Dim isfinishedText As String
        Dim FirstSensorHeader As Boolean, FirstSensorCol As Boolean, FirstSSPCol As Boolean
        Dim FinishCh As Short
        Dim tmp As Integer
        Dim ExportDataItem1 As String
        Dim smoothtext As String
        Dim ExportDataPointer As Short
        Dim UnitsText As String, StatusText As String
        Dim ListIdx As Short, SSPIdx As Short
        Dim SensorListed As Boolean
        Dim RefImp As Single, VCTemp As Single
        Dim VCTDone As Boolean
        Dim kT As Object, r0 As Object, RT1 As Object, Tdut0 As Object
        Dim BlockCh As Short

        ' SensorList(0) holds 99 as a placeholder. Real entries in ChList and SensorList start at
        ' element 1.
        SensorList(0) = 99
        ColCount = 0
        SSPListDone = False
        Try
            ' Counting pass. Each checked channel counts two columns for time and current, one for
            ' voltage when logged, one per checked SSP box, and its sensor columns. The pilot-tone
            ' check further down runs for every channel index, checked or not.
            For Ch = 0 To maxchannels - 1
                If DUTBoxIsChecked(Ch) = True Then
                    ColCount = ColCount + 2
                    If PT.LogVoltage(PT.Block(Ch)) = True Then ColCount = ColCount + 1
                    ChCount = ChCount + 1
                    ReDim Preserve ChList(ChCount)
                    ChList(ChCount) = Ch
                    ' MaxPoints becomes the longest timer or SSP series among the checked channels
                    ' and sets the array's row bound.
                    If PT.TimerPointNum(Ch) > MaxPoints Then MaxPoints = PT.TimerPointNum(Ch)
                    For SSPNum = 0 To PT.MaxSSPs - 1
                        If PT.SSPPntNumber(Ch) > MaxPoints Then MaxPoints = PT.SSPPntNumber(Ch)
                        If SSPBoxIsChecked(SSPNum) = True Then
                            ColCount = ColCount + 1
                            ' SSPList is built only for the first checked channel and holds plane
                            ' numbers (box index + 1); element 0 stays 0. Example: boxes 0 and 2
                            ' checked give SSPList = {0, 1, 3}.
                            If SSPNum + 1 >= SSPCount And Not SSPListDone Then
                                SSPCount = SSPCount + 1
                                ReDim Preserve SSPList(SSPCount)
                                SSPList(SSPCount) = SSPNum + 1
                            End If
                        End If
                    Next
                    SSPListDone = True
                    If SSPCount > 0 Then ColCount = ColCount + 1
                    For Sensor = 0 To maxchannels - 1
                        If SensorBoxIsChecked(Sensor) And PT.TrackThisSensorWithThisChannel(Sensor, Ch) Then
                            ColCount = ColCount + 1
                            SensorListed = False
                            ' A sensor already in SensorList is not added again, so each tracked
                            ' sensor is listed once even when several channels track it.
                            For ListIdx = 1 To UBound(SensorList)
                                If Sensor = SensorList(ListIdx) Then
                                    SensorListed = True
                                    Exit For
                                End If
                            Next
                            If Not SensorListed Then
                                ColCount = ColCount + 1
                                SensorCount = SensorCount + 1
                                If Sensor + 1 >= SensorCount Then
                                    ReDim Preserve SensorList(SensorCount)
                                    SensorList(SensorCount) = Sensor
                                End If
                            End If
                        End If
                    Next
                    If SensorCount > 0 Then ColCount = ColCount + 1
                End If
                If chkRefImp.Checked And PT2.CheckImpWithPilotTone(PT.Block(Ch)) Then
                    ColCount = ColCount + 1
                ElseIf chkVCTemp.Checked And PT.VCTempMon(PT.Block(Ch)) Then
                    ColCount = ColCount + 1
                End If
            Next

            ExportDataItem1 = ComboBox1.Text
            ExportDataPointer = 1
            If ExportDataItem1.Contains("All") = True Then
                ExportDataPointer = 1
            ElseIf ExportDataItem1.Contains("Every Other") = True Then
                ExportDataPointer = 2
            ElseIf ExportDataItem1.Contains("Every Third") = True Then
                ExportDataPointer = 3
            ElseIf ExportDataItem1.Contains("Every Fourth") = True Then
                ExportDataPointer = 4
            ElseIf ExportDataItem1.Contains("Every Fifth") = True Then
                ExportDataPointer = 5
            ElseIf ExportDataItem1.Contains("Every Tenth") = True Then
                ExportDataPointer = 10
            ElseIf ExportDataItem1.Contains("Every Twenty Fifth") = True Then
                ExportDataPointer = 25
            ElseIf ExportDataItem1.Contains("Every Fiftieth") = True Then
                ExportDataPointer = 50
            ElseIf ExportDataItem1.Contains("Every One Hundredth") = True Then
                ExportDataPointer = 100
            ElseIf ExportDataItem1.Contains("Every Two Hundredth") = True Then
                ExportDataPointer = 200
            ElseIf ExportDataItem1.Contains("Every Three Hundredth") = True Then
                ExportDataPointer = 300
            ElseIf ExportDataItem1.Contains("Every Four Hundredth") = True Then
                ExportDataPointer = 400
            ElseIf ExportDataItem1.Contains("Every Five Hundredth") = True Then
                ExportDataPointer = 500
            End If

            ' The array covers rows 0 to MaxPoints and columns 0 to ColCount + 1. Rows that are
            ' not on the step stay 0 and are also skipped when printing.
            ReDim ExportArray(ColCount + 1, MaxPoints)
            FirstSensorCol = True
            FirstSSPCol = True
            MaxColIndex = ColCount + 2

            ' Row pass. ColCount restarts for each row, so each channel's columns follow the
            ' previous channel's in a fixed order: time, current, optional voltage, SSP time and
            ' planes, sensor time and readings, then the pilot-tone columns.
            For Row = 1 To MaxPoints Step ExportDataPointer
                ColCount = 0
                For Ch = 1 To ChCount
                    ColCount = ColCount + 1
                    If ColCount > MaxColIndex Then Exit For
                    ' DUT arrays are read at Row, while the SSP and pilot-tone arrays below are
                    ' read at Row − 1.
                    ExportArray(ColCount, Row) = GlobalsMod.XData(0, ChList(Ch), Row)
                    ColCount = ColCount + 1
                    If ColCount > MaxColIndex Then Exit For
                    ExportArray(ColCount, Row) = GlobalsMod.YData(0, ChList(Ch), Row)
                    If PT.LogVoltage(PT.Block(ChList(Ch))) = True Then
                        ColCount = ColCount + 1
                        If ColCount > MaxColIndex Then Exit For
                        ExportArray(ColCount, Row) = GlobalsMod.VData(ChList(Ch), Row)
                    End If
                    FirstSSPCol = True
                    If ColCount > MaxColIndex Then Exit For
                    SSPNum = 0
                    ' The first checked SSP box adds plane 0 as a time column. Each checked box
                    ' then takes the next SSPList entry, so the nth checked box reads plane
                    ' SSPList(n).
                    For SSPIdx = 1 To UBound(PT.SSPs, 2)
                        If SSPBoxIsChecked(SSPIdx - 1) = True Then
                            SSPNum = SSPNum + 1
                            If FirstSSPCol = True Then
                                FirstSSPCol = False
                                ColCount = ColCount + 1
                                If Row - 1 <= PT.SSPPntNumber(ChList(Ch)) Then ExportArray(ColCount, Row) = PT.SSPs(ChList(Ch), 0, Row - 1)
                            End If
                            ColCount = ColCount + 1
                            If Row - 1 <= PT.SSPPntNumber(ChList(Ch)) Then ExportArray(ColCount, Row) = PT.SSPs(ChList(Ch), SSPList(SSPNum), Row - 1)
                        End If
                    Next
                    FirstSensorCol = True
                    For Sensor = 1 To SensorCount
                        If SensorBoxIsChecked(SensorList(Sensor)) And PT.TrackThisSensorWithThisChannel(SensorList(Sensor), ChList(Ch)) Then
                            ColCount = ColCount + 1
                            If FirstSensorCol = True Then
                                ' For the first tracked sensor, GetSensorValue with index
                                ' maxchannels fills the column the header names sensor time, and
                                ' the sensor's own reading follows. Both are written only while
                                ' the row is within THSensorPntNum.
                                If PT.THSensorPntNum(ChList(Ch)) >= Row Then ExportArray(ColCount, Row) = GetSensorValue(ChList(Ch), maxchannels, Row)
                                ColCount = ColCount + 1
                                FirstSensorCol = False
                            End If
                            If PT.THSensorPntNum(ChList(Ch)) >= Row Then ExportArray(ColCount, Row) = GetSensorValue(ChList(Ch), SensorList(Sensor), Row)
                        End If
                    Next
                    ' Errors in the pilot-tone columns are caught here so the row loop continues.
                    ' Columns already advanced for that row keep their counts.
                    Try
                        VCTDone = False
                        ' VCTDone is cleared just before this, so the time column is written
                        ' whenever impedance is selected and the row is within PilotTonePtNum. A
                        ' negative time becomes −1111, which prints blank.
                        If chkRefImp.Checked And Row - 1 <= PT2.PilotTonePtNum(ChList(Ch)) Then
                            If Not VCTDone Then
                                ColCount = ColCount + 1
                                If PToneImp(ChList(Ch), 0, Row - 1) >= 0 Then
                                    ExportArray(ColCount, Row) = PToneImp(ChList(Ch), 0, Row - 1)
                                Else
                                    ExportArray(ColCount, Row) = -1111
                                End If
                            End If
                        End If
                        If chkVCTemp.Checked And Row - 1 <= PT2.PilotTonePtNum(ChList(Ch)) Then
                            ColCount = ColCount + 1
                            If PT.VCRO_FirstRefImpReading(ChList(Ch)) = 0 Then
                                r0 = PToneImp(ChList(Ch), 1, 0)
                            Else
                                r0 = PT.VCR0(PT.Block(ChList(Ch)))
                            End If
                            Tdut0 = PT.VCT0(PT.Block(ChList(Ch)))
                            kT = PT.VCWireTempCoef(PT.Block(ChList(Ch)))
                            RT1 = PToneImp(ChList(Ch), 1, Row - 1)
                            ' Same formula as the newer export: T = (R / R0 − 1) / kT + T0. A
                            ' temperature of 0 or below is stored as −1111 and printed blank.
                            VCTemp = ((RT1 / r0 - 1) / kT) + Tdut0
                            If VCTemp > 0 Then
                                ExportArray(ColCount, Row) = VCTemp
                            Else
                                ExportArray(ColCount, Row) = -1111
                            End If
                            VCTDone = True
                        End If
                        ' Resistance from plane 1 follows, again with non-positive values replaced
                        ' by −1111.
                        If chkRefImp.Checked And Row - 1 <= PT2.PilotTonePtNum(ChList(Ch)) Then
                            ColCount = ColCount + 1
                            RefImp = PToneImp(ChList(Ch), 1, Row - 1)
                            If RefImp > 0 Then
                                ExportArray(ColCount, Row) = RefImp
                            Else
                                ExportArray(ColCount, Row) = -1111
                            End If
                        End If
                    Catch
                        ColCount = ColCount
                    End Try
                Next
                ' MaxCol keeps the widest row's column count and bounds every printed line.
                If MaxCol < ColCount Then MaxCol = ColCount
            Next

            SaveFileDialog1.FileName = ""
            SaveFileDialog1.Filter = "Log File (*.csv)|*.csv"
            SaveFileDialog1.InitialDirectory = DataStoreRoot & "\PT Data"
            SaveFileDialog1.ShowDialog()
            If SaveFileDialog1.FileName = "" Then Exit Sub

            ' Uses the same block lookup by selector text, and the same completion check, as the
            ' newer export.
            For BlockCh = 0 To maxchannels - 1
                If PT.BlockName(PT.Block(BlockCh)) IsNot Nothing Then
                    If PTMainForm.cmbMainBlockSelector.Text.Contains(PT.BlockName(PT.Block(BlockCh)).Trim) = True Then
                        BlockIndex = PT.Block(BlockCh)
                    End If
                End If
            Next
            isfinishedText = "Yes"
            For FinishCh = 0 To maxchannels - 1
                If PT.Block(FinishCh) = BlockIndex Then
                    If PT.ChStatus(FinishCh) <> PTStatus.Finished Then
                        isfinishedText = "No"
                    End If
                End If
            Next
            FileOpen(1, SaveFileDialog1.FileName, OpenMode.Output)
            PrintLine(1, "Block:" & PT.BlockName(BlockIndex))
            PrintLine(1, "Engineer:" & PT.EngName(BlockIndex))
            PrintLine(1, "Customer:" & PT.CustName(BlockIndex))
            PrintLine(1, "Specification:" & PT.Spec(BlockIndex))
            PrintLine(1, "Project:" & PT.Project(BlockIndex))
            PrintLine(1, "Part #:" & PT.PartNum(BlockIndex))
            PrintLine(1, "Date Started:" & PT.StartDate(BlockIndex))
            If PT.UsePwrRamp(BlockIndex) = True Then
                PrintLine(1, "Power:" & Format(PT.InitPower(BlockIndex), "0.0") & " Ramp To " & Format(PT.FinalPwr(BlockIndex), "0.0") & "Watts")
            Else
                PrintLine(1, "Power:" & Format(PT.InitPower(BlockIndex), "0.0") & " Watts")
            End If
            PrintLine(1, "Impedance:" & Format(PT.NomImp(BlockIndex), "0.0"))
            PrintLine(1, "Test Duration:" & Format((PT.TotTestTime(0) / 60), "0.00hrs"))
            PrintLine(1, "Test Completed: " & isfinishedText)
            PrintLine(1, "Data Reduction: " & Format(PT.ReduceExportData, "0 points"))
            If PT.SmoothExport = True Then
                smoothtext = "Yes"
            Else
                smoothtext = "No"
            End If
            PrintLine(1, "Data Smoothing: " & smoothtext)
            ' Writes the completion flag again as a two-cell CSV line.
            Print(1, "Test Completed:," & isfinishedText)
            PrintLine(1)

            StatusText = ""
            ' In the status row the first channel's status is prefixed with "Ch. Status=" and
            ' followed by one comma, and later channels get two commas. Extra commas are then
            ' added for the channel's voltage, SSP and pilot-tone columns.
            For Ch = 1 To ChCount
                If PT.ChStatus(ChList(Ch)) = PTStatus.Fail_amp Then
                    StatusText = "Fail_amp"
                ElseIf PT.ChStatus(ChList(Ch)) = PTStatus.Fail_open Then
                    StatusText = "Fail_open"
                ElseIf PT.ChStatus(ChList(Ch)) = PTStatus.Fail_short Then
                    StatusText = "Fail_short"
                ElseIf PT.ChStatus(ChList(Ch)) = PTStatus.Fail_UnKnown Then
                    StatusText = "Fail_Unknown"
                ElseIf PT.ChStatus(ChList(Ch)) = PTStatus.StoppedByUser Then
                    StatusText = "SBU"
                ElseIf PT.ChStatus(ChList(Ch)) = PTStatus.Fail_VHigh Then
                    StatusText = "Fail V_High"
                ElseIf PT.ChStatus(ChList(Ch)) = PTStatus.Fail_VLow Then
                    StatusText = "Fail V_Low"
                ElseIf PT.ChStatus(ChList(Ch)) = PTStatus.Finished Then
                    StatusText = "Done"
                ElseIf PT.ChStatus(ChList(Ch)) = PTStatus.InProgress Then
                    StatusText = "In Progress"
                ElseIf PT.ChStatus(ChList(Ch)) = PTStatus.PauseAll Or PT.ChStatus(ChList(Ch)) = PTStatus.BlockPause Then
                    StatusText = "Paused"
                ElseIf PT.ChStatus(ChList(Ch)) = PTStatus.Finished Then
                    StatusText = "Done/OK"
                End If
                If Ch = 1 Then
                    Print(1, "Ch. Status=" & StatusText & ",")
                Else
                    Print(1, StatusText & ",,")
                End If
                If PT.LogVoltage(PT.Block(ChList(Ch))) = True Then
                    Print(1, ",")
                End If
                If PT.UseSSPMon(PT.Block(ChList(Ch))) = 1 Then
                    For SSPNum = 1 To UBound(SSPList)
                        Print(1, ",")
                    Next
                End If
                For Sensor = 0 To maxchannels - 1
                    If Sensor = SensorList(0) Then
                        Print(1, ",,")
                    Else

                    End If
                Next
                If PT2.CheckImpWithPilotTone(PT.Block(ChList(Ch))) = True Then
                    Print(1, ",")
                    If chkRefImp.Checked Or chkVCTemp.Checked Then
                        Print(1, ",")
                    End If
                    If chkVCTemp.Checked Then
                        Print(1, ",")
                    End If
                    If chkRefImp.Checked Then
                        Print(1, ",")
                    End If
                End If
            Next
            PrintLine(1)

            UnitsText = ""
            For Ch = 1 To ChCount
                FirstSensorHeader = True
                ' Header channel numbers are the ChList entry + 1 + BaseChannel.
                Print(1, "Time(" & (ChList(Ch) + 1 + BaseChannel).ToString & ")[mins],I(" & (ChList(Ch) + 1 + BaseChannel).ToString & ")[Amps]),")
                If PT.LogVoltage(PT.Block(ChList(Ch))) = True Then
                    Print(1, "V(" & (ChList(Ch) + 1 + BaseChannel).ToString & ")[Vrms]),")
                End If
                ' SSP headers appear only when at least one SSP box was checked. They start with
                ' SSPList(0), plane 0, prefixed with "SSP ".
                If PT.UseSSPMon(PT.Block(ChList(Ch))) = 1 And UBound(SSPList) <> 0 Then
                    For SSPNum = 0 To UBound(SSPList)
                        If SSPNum = 0 Then
                            Print(1, "SSP " & PT.SSPLabels(SSPList(SSPNum)) & "(" & (ChList(Ch) + 1 + BaseChannel).ToString & ")[" & PT.SSPLabelUnits(SSPList(SSPNum)) & "],")
                        Else
                            Print(1, PT.SSPLabels(SSPList(SSPNum)) & "(" & (ChList(Ch) + 1 + BaseChannel).ToString & ")[" & PT.SSPLabelUnits(SSPList(SSPNum)) & "],")
                        End If
                    Next
                End If
                For Sensor = 0 To maxchannels - 1
                    If SensorBoxIsChecked(Sensor) And PT.TrackThisSensorWithThisChannel(Sensor, ChList(Ch)) Then
                        If FirstSensorHeader = True Then
                            Print(1, "Sens Time(" & Sensor.ToString & ")[mins],")
                            ' Units are set only for sensor type 0. Other types reuse whatever
                            ' UnitsText already holds, which starts empty.
                            If PT.SensorType(Sensor) = 0 Then
                                If TempUnitsInFarenheight = True Then
                                    UnitsText = "[Deg F]"
                                Else
                                    UnitsText = "[Deg C]"
                                End If
                            End If
                            Print(1, PT.THSensorID(Sensor) & UnitsText & ",")
                            FirstSensorHeader = False
                        Else
                            Print(1, PT.THSensorID(Sensor) & ",")
                        End If
                    End If
                Next
                ' Pilot-tone headers also need PToneImp's first dimension to have an upper bound
                ' other than 0.
                If PT2.CheckImpWithPilotTone(PT.Block(ChList(Ch))) And UBound(PToneImp, 1) <> 0 Then
                    If chkRefImp.Checked Or chkVCTemp.Checked Then
                        Print(1, "RefImp Time(mins),")
                    End If
                    If chkVCTemp.Checked Then
                        Print(1, "VCT(degC),")
                    End If
                    If chkRefImp.Checked Then
                        Print(1, "RefImp(Ohms),")
                    End If
                End If
            Next
            PrintLine(1)

            tmp = 0
            ' Prints the same stepped rows that the row pass filled, updating the title every 100
            ' rows.
            For Row = 1 To MaxPoints Step ExportDataPointer
                tmp = tmp + 1
                If tmp Mod 100 = 0 Then
                    Me.Text = "Exporting Row :" & Row.ToString & " of " & MaxPoints.ToString
                    My.Application.DoEvents()
                    Me.Refresh()
                End If
                For ColCount = 1 To MaxCol
                    ' Unlike the newer export, zeros and negative values are printed; only the
                    ' −1111, −9998 and −9999 markers become empty cells.
                    If (ExportArray(ColCount, Row) <> -1111) And (ExportArray(ColCount, Row) <> -9998) And (ExportArray(ColCount, Row) <> -9999) Then
                        Print(1, ExportArray(ColCount, Row).ToString("0.000"), ",")
                    Else
                        Print(1, ",")
                    End If
                Next
                PrintLine(1)
            Next
            Me.Text = "Export Complete"
            Process.Start("explorer.exe", SaveFileDialog1.InitialDirectory)
        Catch
            MsgBox("Error Occurred export function.  Error = " & ErrorToString)
        End Try
        FileClose(1)
    End Sub
    ''' <summary>
    ''' Retruns true if the chk box is turned on
    ''' </summary>
    Public Function DUTBoxIsChecked(ByVal DUTChn As Short) As Boolean
        ' Adding one and then subtracting it in the Select cancels out, so the case is the
        ' original index. Indexes outside 0–23, such as −1, return False.
        Dim ub As Boolean = False
        DUTChn = DUTChn + 1
        Select Case DUTChn - 1
            Case 0
                If CBox0.Checked = True Then ub = True

            Case 1
                If CBox1.Checked = True Then ub = True

            Case 2
                If CBox2.Checked = True Then ub = True

            Case 3
                If CBox3.Checked = True Then ub = True

            Case 4
                If CBox4.Checked = True Then ub = True
            Case 5
                If CBox5.Checked = True Then ub = True
            Case 6
                If CBox6.Checked = True Then ub = True
            Case 7
                If CBox7.Checked = True Then ub = True
            Case 8
                If CBox8.Checked = True Then ub = True
            Case 9
                If CBox9.Checked = True Then ub = True
            Case 10
                If CBox10.Checked = True Then ub = True
            Case 11
                If CBox11.Checked = True Then ub = True
            Case 12
                If CBox12.Checked = True Then ub = True
            Case 13
                If CBox13.Checked = True Then ub = True
            Case 14
                If CBox14.Checked = True Then ub = True
            Case 15
                If CBox15.Checked = True Then ub = True
            Case 16
                If CBox16.Checked = True Then ub = True
            Case 17
                If CBox17.Checked = True Then ub = True
            Case 18
                If CBox18.Checked = True Then ub = True
            Case 19
                If CBox19.Checked = True Then ub = True
            Case 20
                If CBox20.Checked = True Then ub = True
            Case 21
                If CBox21.Checked = True Then ub = True
            Case 22
                If CBox22.Checked = True Then ub = True
            Case 23
                If CBox23.Checked = True Then ub = True
        End Select
        Return ub
    End Function
    Public Function SSPBoxIsChecked(ByVal DUTChn As Short) As Boolean
        ' Maps index 0–23 to CBox100–CBox123. The export passes the SSP plane minus one, so plane
        ' n is selected by box n − 1; any other index returns False.
        Dim ub As Boolean = False
        DUTChn = DUTChn + 1
        Select Case DUTChn - 1
            Case 0
                If CBox100.Checked = True Then ub = True

            Case 1
                If CBox101.Checked = True Then ub = True

            Case 2
                If CBox102.Checked = True Then ub = True

            Case 3
                If CBox103.Checked = True Then ub = True

            Case 4
                If CBox104.Checked = True Then ub = True
            Case 5
                If CBox105.Checked = True Then ub = True
            Case 6
                If CBox106.Checked = True Then ub = True
            Case 7
                If CBox107.Checked = True Then ub = True
            Case 8
                If CBox108.Checked = True Then ub = True
            Case 9
                If CBox109.Checked = True Then ub = True
            Case 10
                If CBox110.Checked = True Then ub = True
            Case 11
                If CBox111.Checked = True Then ub = True
            Case 12
                If CBox112.Checked = True Then ub = True
            Case 13
                If CBox113.Checked = True Then ub = True
            Case 14
                If CBox114.Checked = True Then ub = True
            Case 15
                If CBox115.Checked = True Then ub = True
            Case 16
                If CBox116.Checked = True Then ub = True
            Case 17
                If CBox117.Checked = True Then ub = True
            Case 18
                If CBox118.Checked = True Then ub = True
            Case 19
                If CBox119.Checked = True Then ub = True
            Case 20
                If CBox120.Checked = True Then ub = True
            Case 21
                If CBox121.Checked = True Then ub = True
            Case 22
                If CBox122.Checked = True Then ub = True
            Case 23
                If CBox123.Checked = True Then ub = True

        End Select
        Return ub
    End Function
    Public Function SensorBoxIsChecked(ByVal DUTChn As Short) As Boolean
        ' Maps sensor index 0–23 to CBox200–CBox223; any other index returns False.
        Dim ub As Boolean = False
        DUTChn = DUTChn + 1
        Select Case DUTChn - 1
            Case 0
                If CBox200.Checked = True Then ub = True

            Case 1
                If CBox201.Checked = True Then ub = True

            Case 2
                If CBox202.Checked = True Then ub = True

            Case 3
                If CBox203.Checked = True Then ub = True

            Case 4
                If CBox204.Checked = True Then ub = True
            Case 5
                If CBox205.Checked = True Then ub = True
            Case 6
                If CBox206.Checked = True Then ub = True
            Case 7
                If CBox207.Checked = True Then ub = True
            Case 8
                If CBox208.Checked = True Then ub = True
            Case 9
                If CBox209.Checked = True Then ub = True
            Case 10
                If CBox210.Checked = True Then ub = True
            Case 11
                If CBox211.Checked = True Then ub = True
            Case 12
                If CBox212.Checked = True Then ub = True
            Case 13
                If CBox213.Checked = True Then ub = True
            Case 14
                If CBox214.Checked = True Then ub = True
            Case 15
                If CBox215.Checked = True Then ub = True
            Case 16
                If CBox216.Checked = True Then ub = True
            Case 17
                If CBox217.Checked = True Then ub = True
            Case 18
                If CBox218.Checked = True Then ub = True
            Case 19
                If CBox219.Checked = True Then ub = True
            Case 20
                If CBox220.Checked = True Then ub = True
            Case 21
                If CBox221.Checked = True Then ub = True
            Case 22
                If CBox222.Checked = True Then ub = True
            Case 23
                If CBox223.Checked = True Then ub = True
        End Select
        Return ub
    End Function
End Class
