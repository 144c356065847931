''' <summary>
''' An MDI child form that lists the SSP readings stored in PT.SSPs for one test channel at a time,
''' with one grid row per point and one column per SSP value, and lets the user choose which columns
''' are shown. On load it fills the channel list and column headers from PT, restores the 17 column
''' check boxes from Settings\Chst.bin through ReadCheckStates, and then sizes the form. Picking a
''' channel rebuilds every row, and AddNewMeasurement appends the channel's latest point; Button2
''' runs LoadMTFreqResponse and GetParamsFromMultiTone for the channel before it appends. Each user
''' change to a box rewrites all 17 states to Chst.bin and calls RefreshVisibleGridColumns, which
''' shows only the checked columns and resizes the form; AutoChangeTxtBox turns that save off while
''' boxes are set from code. Grid columns 0 to 14 show SSP indices 0 to 14, and columns 15 and 16
''' show indices 17 and 18.
''' </summary>
Public Class SSPTable

    ''' <summary>
    ''' While True, the check-state handler returns at once, so boxes set from code are not saved to
    ''' Chst.bin and do not each trigger a grid refresh; ReadCheckStates and Button3_Click raise it
    ''' around their bulk changes.
    ''' </summary>
    Dim AutoChangeTxtBox As Boolean
    ''' <summary>
    ''' True only during the AddNewMeasurement call that Button2_Click makes after a manual
    ''' measurement.
    ''' </summary>
    Dim ManualSSPMeas As Boolean = False

    ''' <summary>
    ''' The form and each control that takes focus (GroupBox1, GroupBox2, grdSSPs) bring this MDI
    ''' child in front of its siblings.
    ''' </summary>
    Private Sub SSPTable_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.GotFocus
        Me.BringToFront()

    End Sub

    Private Sub SSPTable_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim i As Short
        Dim k As Short
        Dim n As Short
        Dim qq As Short
        CheckBox16.Visible = False
        CheckBox17.Visible = False
        MdiParent = SSPData_MDI

        Text = HeaderLabel & " SSP Monitor"

        ' A channel is listed only when its block has SSP monitoring set to 1 and the channel is
        ' in use. The entry is the 1-based channel number offset by BaseChannel, so i = 2 with
        ' BaseChannel 0 gives "3", and every handler recovers the index as Val(text) - 1 -
        ' BaseChannel.
        For i = 0 To maxchannels - 1
            If PT.UseSSPMon(PT.Block(i)) = 1 And PT.ChStatus(i) <> PTStatus.NotUsed Then ComboBox2.Items.Add((i + 1 + BaseChannel).ToString)
        Next


        ' The grid stays hidden while its columns are built and sized, and is shown again at the
        ' end of Load.
        grdSSPs.Visible = False
        'create columns
        For k = 1 To PT.MaxSSPs - 1
            ' Column k - 1 gets label k - 1, so for columns 0 to 14 the grid column index equals
            ' the SSP index; the column name is k.
            grdSSPs.Columns.Add(k, PT.SSPLabels(k - 1).ToString)
        Next
        ' Columns 15 and 16 are relabelled with SSP labels 17 and 18, which are the values the
        ' channel handler and AddNewMeasurement put in them.
        grdSSPs.Columns(15).HeaderText = (PT.SSPLabels(17))
        grdSSPs.Columns(16).HeaderText = (PT.SSPLabels(18))
        ' With no test status the measure button stays disabled, and Button2_Click also returns
        ' early on TestStatus 0.
        If PT.TestStatus = 0 Then Button2.Enabled = False


        ' CheckBox n matches grid column n - 1, the numbering BoxIsChecked uses, so boxes 16 and
        ' 17 take labels 17 and 18 like their columns.
        For n = 1 To 17
            Select Case n
                Case 1 : CheckBox1.Text = PT.SSPLabels(n - 1).ToString
                Case 2 : CheckBox2.Text = PT.SSPLabels(n - 1).ToString
                Case 3 : CheckBox3.Text = PT.SSPLabels(n - 1).ToString
                Case 4 : CheckBox4.Text = PT.SSPLabels(n - 1).ToString
                Case 5 : CheckBox5.Text = PT.SSPLabels(n - 1).ToString
                Case 6 : CheckBox6.Text = PT.SSPLabels(n - 1).ToString
                Case 7 : CheckBox7.Text = PT.SSPLabels(n - 1).ToString
                Case 8 : CheckBox8.Text = PT.SSPLabels(n - 1).ToString
                Case 9 : CheckBox9.Text = PT.SSPLabels(n - 1).ToString
                Case 10 : CheckBox10.Text = PT.SSPLabels(n - 1).ToString
                Case 11 : CheckBox11.Text = PT.SSPLabels(n - 1).ToString
                Case 12 : CheckBox12.Text = PT.SSPLabels(n - 1).ToString
                Case 13 : CheckBox13.Text = PT.SSPLabels(n - 1).ToString
                Case 14 : CheckBox14.Text = PT.SSPLabels(n - 1).ToString
                Case 15 : CheckBox15.Text = PT.SSPLabels(n - 1).ToString
                Case 16 : CheckBox16.Text = PT.SSPLabels(17).ToString
                Case 17 : CheckBox17.Text = PT.SSPLabels(18).ToString
            End Select
        Next
        ReadCheckStates()
        RefreshVisibleGridColumns()

        ' Forces the first column (SSP 0) to be visible. ReadCheckStates has already cleared
        ' AutoChangeTxtBox, so if this changes CheckBox1, the check-state handler rewrites
        ' Chst.bin and refreshes the columns.
        SetChkBoxState(1, True)
        ' Example: a 400-pixel grid beside a 200-pixel GroupBox1 gives a 660-pixel form.
        Width = (grdSSPs.Width + GroupBox1.Width) * 1.1
        grdSSPs.Visible = True
    End Sub
    ''' <summary>
    ''' Rebuilds the rows by calling AddNewMeasurement once per stored point. Here Chn is the
    ''' position in ComboBox2, not the channel number derived from its text, and rows are removed
    ''' from last to first so that each RemoveAt index stays valid.
    ''' </summary>
    Private Sub ComboBox2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim Chn As Short, Col As Short
        Dim j As Short
        Dim k As Short

        For k = grdSSPs.RowCount - 1 To 0 Step -1
            grdSSPs.Rows.RemoveAt(k)
        Next
        Chn = (ComboBox2.SelectedIndex)

        For j = 1 To PT.SSPPntNumber(Chn)
            AddNewMeasurement()
        Next
    End Sub
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim chnnl As Short
        Dim prevstatus As Short, prevDCstat As Boolean
        ' With no test status nothing happens. While the life test runs (its button reads Stop),
        ' only the message text is set and no measurement is made.
        If PT.TestStatus = 0 Then
        ElseIf PTMainForm.Run_PowerTest.Text.Contains("Stop") Then
            frmMyMsgBox.Label1.Text = "Cannot measure SSPs while LifeTest is running"
        Else
            ' Example: text "5" with BaseChannel 0 gives channel 4. An empty entry gives Val 0 and
            ' a negative channel, which ends the click.
            chnnl = Val(ComboBox2.Text) - 1 - BaseChannel
            If chnnl < 0 Then Exit Sub
            ' The status and duty-cycle flag are saved so that the channel is in progress with
            ' duty cycle on only during the two calls below, and is then put back as it was.
            prevstatus = PT.ChStatus(chnnl)
            prevDCstat = PT.DutyCycleOn(chnnl)

            PT.DutyCycleOn(chnnl) = True
            PT.ChStatus(chnnl) = PTStatus.InProgress
            LoadMTFreqResponse(PT.Block(chnnl))
            PTMainForm.GetParamsFromMultiTone(chnnl, True, False)

            PT.ChStatus(chnnl) = prevstatus
            PT.DutyCycleOn(chnnl) = prevDCstat
            ' When NoUSB is set, the channel state has already been restored but no row is
            ' appended.
            If NoUSB Then Exit Sub

            ManualSSPMeas = True
            AddNewMeasurement()
            ManualSSPMeas = False
        End If
    End Sub
    Private Sub RefreshGrid(ByVal FirstLoad As Boolean, ByVal Chn As Short)
        Dim CheckBtnStat As Short, p1 As Short
        grdSSPs.Dispose()
        grdSSPs = New DataGridView
        grdSSPs.Refresh()
    End Sub


    ''' <summary>
    ''' Runs whenever the selection changes, including when AddNewMeasurement, Button1_Click or
    ''' RefreshVisibleGridColumns set SelectedIndex from code.
    ''' </summary>
    Private Sub ComboBox2_SelectedIndexChanged_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox2.SelectedIndexChanged
        Dim CurrentChannel As Short, Rw As Short, Col As Short
        Try
            grdSSPs.Visible = False
            CurrentChannel = Val(ComboBox2.Text) - 1 - BaseChannel

            ' Columns 15 and 16 (SSP 17 and 18) are offered only when PT2.Mms for the channel's
            ' block is positive. Otherwise both boxes are unchecked and hidden; if they were
            ' checked and AutoChangeTxtBox is clear, the check-state handler rewrites Chst.bin.
            If PT2.Mms(PT.Block(CurrentChannel)) <= 0 Then
                CheckBox16.Checked = False
                CheckBox17.Checked = False
                CheckBox16.Visible = False
                CheckBox17.Visible = False
            Else
                CheckBox16.Visible = True
                CheckBox17.Visible = True
            End If
            ' Rows run from point 0 to SSPPntNumber inclusive, hence the + 1; for example, a count
            ' of 3 gives 4 rows.
            grdSSPs.RowCount = PT.SSPPntNumber(CurrentChannel) + 1

            ' The count is capped at the last index of the point dimension of PT.SSPs, so the loop
            ' below reads only within the array.
            If PT.SSPPntNumber(CurrentChannel) > UBound(PT.SSPs, 3) Then
                PT.SSPPntNumber(CurrentChannel) = UBound(PT.SSPs, 3)
            End If
            For Rw = 0 To PT.SSPPntNumber(CurrentChannel)
                For Col = 0 To grdSSPs.Columns.Count - 1
                    ' In column 0, the stored value -1000 is shown as NA instead of a number.
                    If Col = 0 And PT.SSPs(CurrentChannel, Col, Rw) = -1000 Then
                        grdSSPs(Col, Rw).Value = "NA"
                    ElseIf Col >= 15 Then
                        ' Columns 15 and 16 show SSP indices 17 and 18, as their headers say and
                        ' as AddNewMeasurement fills them.
                        grdSSPs(Col, Rw).Value = Format(PT.SSPs(CurrentChannel, Col + 2, Rw), FormatString(PT.SSPs(CurrentChannel, Col + 2, Rw)))
                    Else
                        grdSSPs(Col, Rw).Value = Format(PT.SSPs(CurrentChannel, Col, Rw), FormatString(PT.SSPs(CurrentChannel, Col, Rw)))
                    End If
                Next
            Next
            ' Keeps the graph form on the same channel, but only once that form has a window
            ' handle.
            If frmSSPGraph.IsHandleCreated Then
                frmSSPGraph.ComboBox2.SelectedIndex = ComboBox2.SelectedIndex
            End If
            grdSSPs.Visible = True
        Catch
            ' Any failure, such as a channel index outside the arrays, ends the update with
            ' grdSSPs still hidden.
            Exit Sub
        End Try
    End Sub
    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    ''' <summary>
    ''' Appends one row holding point SSPPntNumber(Chan), the latest stored point, for the channel
    ''' in ComboBox2, then reapplies column visibility.
    ''' </summary>
    Sub AddNewMeasurement()

        Dim Chan As Short, Col As Short, i As Short, j As Short
        Chan = Val(ComboBox2.Text) - 1 - BaseChannel
        ' An empty or unparsable selection falls back to channel 0.
        If Chan < 0 Then Chan = 0
        ' When that channel's block equals maxchannels, the first channel that is in progress with
        ' SSP monitoring is used instead. If selecting it changes the list,
        ' ComboBox2_SelectedIndexChanged_1 rebuilds the rows before this one is appended; a number
        ' not in the list makes IndexOf give -1 and clears the selection.
        If PT.Block(Chan) = maxchannels Then
            For j = 0 To maxchannels - 1
                If PT.ChStatus(j) = PTStatus.InProgress And PT.UseSSPMon(PT.Block(j)) Then
                    Chan = j
                    ComboBox2.SelectedIndex = ComboBox2.Items.IndexOf((Chan + 1 + BaseChannel).ToString)
                    Exit For
                End If
            Next
        End If

        ' At point 0 any old rows are dropped, so the new row is the only one.
        If PT.SSPPntNumber(Chan) = 0 Then grdSSPs.RowCount = 0
        grdSSPs.Rows.Add()
        For Col = 0 To grdSSPs.Columns.Count - 1
            ' Column 0 shows NA whenever TestStatus is 1, whatever value is stored.
            If Col = 0 And PT.TestStatus = 1 Then
                grdSSPs(Col, grdSSPs.RowCount - 1).Value = "NA"
            Else
                grdSSPs(Col, grdSSPs.RowCount - 1).Value = Format(PT.SSPs(Chan, Col, PT.SSPPntNumber(Chan)), FormatString(PT.SSPs(Chan, Col, PT.SSPPntNumber(Chan))))
            End If
            ' Columns 15 and 16 are written twice: the value from the same index is replaced by
            ' SSP 17 or 18, matching their headers.
            If Col = 15 Then
                grdSSPs(Col, grdSSPs.RowCount - 1).Value = Format(PT.SSPs(Chan, 17, PT.SSPPntNumber(Chan)), FormatString(PT.SSPs(Chan, 17, PT.SSPPntNumber(Chan))))
            ElseIf Col = 16 Then
                grdSSPs(Col, grdSSPs.RowCount - 1).Value = Format(PT.SSPs(Chan, 18, PT.SSPPntNumber(Chan)), FormatString(PT.SSPs(Chan, 18, PT.SSPPntNumber(Chan))))
            End If
        Next

        RefreshVisibleGridColumns()
        grdSSPs.Refresh()
    End Sub
    ''' <summary>
    ''' Shows exactly the columns whose box is checked, gives each one 50 pixels, and sizes the form
    ''' from their total.
    ''' </summary>
    Sub RefreshVisibleGridColumns()

        Dim p1 As Short, j As Short, Chan As Short
        Dim xwidth As Short, col As Short
        Chan = Val(ComboBox2.Text) - 1 - BaseChannel
        xwidth = grdSSPs.RowHeadersWidth
        Try
            If Chan < 0 Then Chan = 0
            ' All channels are scanned only when the selected channel's block is not maxchannels.
            ' The scan does not stop at the first match, so Chan ends as the last channel that is
            ' in progress with SSP monitoring.
            If PT.Block(Chan) = maxchannels Then
            Else
                For col = 0 To maxchannels - 1
                    If PT.ChStatus(col) = PTStatus.InProgress And PT.UseSSPMon(PT.Block(col)) Then
                        Chan = col
                        For j = 0 To ComboBox2.Items.Count - 1
                            If ComboBox2.Text = (Chan + 1).ToString Then
                                ComboBox2.SelectedIndex = j
                                Exit For
                            End If
                        Next
                    End If
                Next col
            End If
            ' BoxIsChecked knows only columns 0 to 16, so any column beyond 16 is hidden.
            For j = 0 To grdSSPs.ColumnCount - 1
                If BoxIsChecked(j) Then
                    grdSSPs.Columns(j).Visible = True
                    grdSSPs.Columns(j).Width = 50
                    ' Example: RowHeadersWidth 41 and three checked columns give xwidth 191 and a
                    ' form 251 pixels wider than GroupBox1.
                    xwidth = xwidth + grdSSPs.Columns(j).Width
                Else
                    grdSSPs.Columns(j).Visible = False

                End If
            Next
            ' This happens only with zero-width row headers and no column checked; the grid area
            ' then still gets 100 pixels.
            If xwidth = 0 Then xwidth = 100
            Width = xwidth + 10 + GroupBox1.Width + 50
            grdSSPs.Width = grdSSPs.PreferredSize.Width
            grdSSPs.Top = GroupBox1.Top

            ' For the channel chosen above, boxes 16 and 17 are unchecked and hidden again when
            ' PT2.Mms of its block is not positive, as in the channel handler.
            If PT.Block(Chan) <> maxchannels Then
                If PT2.Mms(PT.Block(Chan)) <= 0 Then
                    CheckBox16.Checked = False
                    CheckBox17.Checked = False
                    CheckBox16.Visible = False
                    CheckBox17.Visible = False
                End If
            End If
        Catch
            ' Any failure, including a Short overflow of xwidth, is logged with Chan rather than
            ' thrown to the caller.
            LogError("Error in RefreshVisibleGridColumns SSP Table." & ErrorToString, True, Chan, 0)
            Exit Sub
        End Try
    End Sub
    ''' <summary>
    ''' Box numbers are 1-based here (1 to 17), while BoxIsChecked is 0-based. Values outside 1 to
    ''' 17 do nothing, and because the Boolean result is never assigned, callers always get False.
    ''' </summary>
    Function SetChkBoxState(ByVal chn As Short, ByVal ChkState As Boolean) As Boolean
        Select Case chn - 1
            Case 0 : CheckBox1.Checked = ChkState
            Case 1 : CheckBox2.Checked = ChkState
            Case 2 : CheckBox3.Checked = ChkState
            Case 3 : CheckBox4.Checked = ChkState
            Case 4 : CheckBox5.Checked = ChkState
            Case 5 : CheckBox6.Checked = ChkState
            Case 6 : CheckBox7.Checked = ChkState
            Case 7 : CheckBox8.Checked = ChkState
            Case 8 : CheckBox9.Checked = ChkState
            Case 9 : CheckBox10.Checked = ChkState
            Case 10 : CheckBox11.Checked = ChkState
            Case 11 : CheckBox12.Checked = ChkState
            Case 12 : CheckBox13.Checked = ChkState
            Case 13 : CheckBox14.Checked = ChkState
            Case 14 : CheckBox15.Checked = ChkState
            Case 15 : CheckBox16.Checked = ChkState
            Case 16 : CheckBox17.Checked = ChkState
        End Select
    End Function
    ''' <summary>
    ''' The index equals the grid column index (0 to 16); any other index returns False.
    ''' </summary>
    Function BoxIsChecked(ByVal chn As Short) As Boolean
        Select Case chn
            Case 0 : If CheckBox1.Checked Then BoxIsChecked = True
            Case 1 : If CheckBox2.Checked Then BoxIsChecked = True
            Case 2 : If CheckBox3.Checked Then BoxIsChecked = True
            Case 3 : If CheckBox4.Checked Then BoxIsChecked = True
            Case 4 : If CheckBox5.Checked Then BoxIsChecked = True
            Case 5 : If CheckBox6.Checked Then BoxIsChecked = True
            Case 6 : If CheckBox7.Checked Then BoxIsChecked = True
            Case 7 : If CheckBox8.Checked Then BoxIsChecked = True
            Case 8 : If CheckBox9.Checked Then BoxIsChecked = True
            Case 9 : If CheckBox10.Checked Then BoxIsChecked = True
            Case 10 : If CheckBox11.Checked Then BoxIsChecked = True
            Case 11 : If CheckBox12.Checked Then BoxIsChecked = True
            Case 12 : If CheckBox13.Checked Then BoxIsChecked = True
            Case 13 : If CheckBox14.Checked Then BoxIsChecked = True
            Case 14 : If CheckBox15.Checked Then BoxIsChecked = True
            Case 15 : If CheckBox16.Checked Then BoxIsChecked = True
            Case 16 : If CheckBox17.Checked Then BoxIsChecked = True

        End Select
    End Function

    Private Sub SSPTable_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize

    End Sub

    ''' <summary>
    ''' Shared by all 17 boxes. Every change made while AutoChangeTxtBox is clear rewrites the whole
    ''' Chst.bin as 17 Booleans in column order 0 to 16, then refreshes the columns and has the MDI
    ''' parent rearrange its forms.
    ''' </summary>
    Private Sub CheckBox1_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckStateChanged, CheckBox2.CheckStateChanged, CheckBox3.CheckStateChanged, CheckBox4.CheckStateChanged, CheckBox5.CheckStateChanged, CheckBox6.CheckStateChanged, CheckBox7.CheckStateChanged, CheckBox8.CheckStateChanged, CheckBox9.CheckStateChanged, CheckBox10.CheckStateChanged, CheckBox11.CheckStateChanged, CheckBox12.CheckStateChanged, CheckBox13.CheckStateChanged, CheckBox14.CheckStateChanged, CheckBox15.CheckStateChanged, CheckBox16.CheckStateChanged, CheckBox17.CheckStateChanged
        Dim Chan As Short
        If AutoChangeTxtBox Then Exit Sub

        Chan = 0
        Try
            SettingsFile = DataStoreRoot & "\Settings\Chst.bin"
            ' File number 1 is fixed and is also used by ReadCheckStates, so the two must never
            ' have it open at the same time.
            FileOpen(1, SettingsFile, OpenMode.Binary)
            For Chan = 0 To 16
                FilePut(1, BoxIsChecked(Chan))
            Next

            FileClose(1)
            RefreshVisibleGridColumns()
            SSPData_MDI.ArrangeForms()
        Catch
            ' After the message, file 1 is closed so that a later open with number 1 can succeed.
            MsgBox("Error in chkbox1" & ErrorToString)
            FileClose(1)

        End Try
    End Sub
    Sub ReadCheckStates()
        ' Raised before reading, so that each SetChkBoxState below neither saves while file 1 is
        ' open for reading nor refreshes once per box.
        AutoChangeTxtBox = True
        Dim chan As Short, i As Boolean

        chan = 0
        Try
            SettingsFile = DataStoreRoot & "\Settings\Chst.bin"
            FileOpen(1, SettingsFile, OpenMode.Binary)
            ' The 17 stored states are in column order, as BoxIsChecked numbers them, while
            ' SetChkBoxState is 1-based: the first 16 go to CheckBox1 to CheckBox16.
            For chan = 1 To 16
                FileGet(1, i)
                SetChkBoxState(chan, i)
            Next
            ' The 17th value is applied with chan at 17. The flag is cleared only after file 1 is
            ' closed, as the check-state handler opens it again.
            FileGet(1, i)
            SetChkBoxState(chan, i)
            FileClose(1)
            AutoChangeTxtBox = False
            ' A single refresh and rearrange follow all 17 states, instead of one per box.
            RefreshVisibleGridColumns()
            SSPData_MDI.ArrangeForms()
        Catch
            FileClose(1)
            ' With no states stored yet (a new Chst.bin is empty) the boxes keep their states,
            ' and the handler must still save the next change.
            AutoChangeTxtBox = False
        End Try
    End Sub


    ''' <summary>
    ''' Empties the grid and resets the selected channel's point count to 0, so AddNewMeasurement
    ''' sees point 0 until the count grows again.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim Chan As Short
        Try
            grdSSPs.RowCount = 0
            ' With no selection the first channel is selected, which runs
            ' ComboBox2_SelectedIndexChanged_1 and fills the rows again before the count below is
            ' reset. An empty list makes this throw, and the click ends in the Catch.
            If ComboBox2.SelectedIndex = -1 Then ComboBox2.SelectedIndex = 0
            Chan = Val(ComboBox2.Text) - 1 - BaseChannel
            PT.SSPPntNumber(Chan) = 0
            RefreshVisibleGridColumns()
            grdSSPs.Refresh()
            Exit Sub
        Catch
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Also bound to Button2.Click and returns at once; the measurement work is done in
    ''' Button2_Click.
    ''' </summary>
    Private Sub Button2_Click1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Exit Sub
    End Sub

    Private Sub GroupBox1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupBox1.GotFocus

        Me.BringToFront()
    End Sub

    Private Sub GroupBox2_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles GroupBox2.GotFocus
        Me.BringToFront()
    End Sub
    Private Sub grdSSPs_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdSSPs.GotFocus
        Me.BringToFront()
    End Sub
    Private Sub CheckBox1_CheckedChanged_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged

    End Sub

    ''' <summary>
    ''' Button3 and Button4 share this handler: a caption containing None unchecks boxes 1 to 16,
    ''' and any other caption checks them.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click, Button4.Click
        Dim BxState As Boolean
        Dim chn As Short
        ' While the flag is set, no box change is saved or refreshed on its own.
        AutoChangeTxtBox = True
        If sender.text.contains("None") Then BxState = False Else BxState = True
        For chn = 1 To 16
            SetChkBoxState(chn, BxState)
        Next
        AutoChangeTxtBox = False
        ' The flag is cleared first, so if this changes CheckBox17 the handler saves all 17
        ' states. If CheckBox17 was already checked, nothing is written to Chst.bin and only the
        ' refresh below runs.
        SetChkBoxState(17, True)


        RefreshVisibleGridColumns()
    End Sub

    Private Sub GroupBox2_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupBox2.Enter

    End Sub

    Private Sub GroupBox1_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupBox1.Enter


    End Sub

    Private Sub CheckBox2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox2.CheckedChanged

    End Sub

    Private Sub CheckBox3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox3.CheckedChanged

    End Sub

    Private Sub CheckBox4_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox4.CheckedChanged

    End Sub

    Private Sub CheckBox5_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox5.CheckedChanged

    End Sub

    Private Sub CheckBox6_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox6.CheckedChanged

    End Sub

    Private Sub CheckBox7_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox7.CheckedChanged

    End Sub

    Private Sub CheckBox8_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox8.CheckedChanged

    End Sub

    Private Sub CheckBox9_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox9.CheckedChanged

    End Sub

    Private Sub CheckBox10_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox10.CheckedChanged

    End Sub

    Private Sub CheckBox11_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox11.CheckedChanged

    End Sub

    Private Sub CheckBox12_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox12.CheckedChanged

    End Sub

    Private Sub CheckBox13_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox13.CheckedChanged

    End Sub

    Private Sub CheckBox14_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox14.CheckedChanged

    End Sub

    Private Sub CheckBox15_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox15.CheckedChanged

    End Sub

    Private Sub Label1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label1.Click

    End Sub
End Class
