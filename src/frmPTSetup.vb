''' <summary>
''' A settings form that copies the general test settings from the shared PT object and module
''' globals into its controls on Load, and writes them back. The text fields, SSL and
''' troubleshooting flags and base channel are committed only by Save. The record-length combo,
''' auto-reset checkbox and reset period write their globals as soon as they change, with or without
''' Save. The combo also resets the per-block sample counts and reruns SetUpAudioDevices.
''' </summary>
Friend Class frmPTSetup

    ''' <summary>
    ''' Edits to the Save-only fields are dropped on close, while the record length and auto-reset
    ''' values stay applied.
    ''' </summary>
    Public Sub mnuExit_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuExit.Click
        Me.Close()
        PTMainForm.BringToFront()
    End Sub
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' Save does nothing while TestStatus is 0.
        If PT.TestStatus = 0 Then
            MsgBox("The general settings can ony be changed when the test is stopped.", MsgBoxStyle.OkOnly)
            Exit Sub
        End If
        ' Every check exits before any assignment, so one field over 200 characters leaves all PT
        ' values unchanged.
        If txtsmtpserver.TextLength > 200 Then
            MsgBox("The smtp server address must be 200 characters or less", MsgBoxStyle.OkOnly)
            Exit Sub
        End If
        If txtSystemLoc.TextLength > 200 Then
            MsgBox("The System Location must be 200 characters or less", MsgBoxStyle.OkOnly)
            Exit Sub
        End If
        If txtSystemName.TextLength > 200 Then
            MsgBox("The System Name must be 200 characters or less", MsgBoxStyle.OkOnly)
            Exit Sub
        End If
        If txtReturnAddress.TextLength > 200 Then
            MsgBox("The return email address must be 200 characters or less", MsgBoxStyle.OkOnly)
            Exit Sub
        End If

        PT.SystemLocation = txtSystemLoc.Text
        PT.SystemName = txtSystemName.Text
        PT.smtpserver = txtsmtpserver.Text
        PT.returnemail = txtReturnAddress.Text
        PT.EmailPassWord = txtpword.Text
        If CheckBox1.Checked Then
            PT.UseSSL = True
        Else
            PT.UseSSL = False

        End If
        If CheckBox2.Checked Then
            PT.TroubleShooting = True
        Else
            PT.TroubleShooting = False
        End If
        ' Val reads only the leading number, so "12abc" gives 12 and empty or non-numeric text
        ' gives 0.
        BaseChannel = Val(txtBaseChannel.Text)
        ' Runs after every PT field and BaseChannel are assigned, so it sees the new values.
        SaveGeneralSettings()
    End Sub
    Private Sub frmPTSetup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        txtSystemLoc.Text = PT.SystemLocation
        txtSystemName.Text = PT.SystemName
        txtsmtpserver.Text = PT.smtpserver
        txtReturnAddress.Text = PT.returnemail
        txtpword.Text = PT.EmailPassWord
        If PT.UseSSL Then
            CheckBox1.Checked = True
        Else
            CheckBox1.Checked = False
        End If
        CheckBox2.Checked = PT.TroubleShooting
        txtBaseChannel.Text = BaseChannel.ToString
        ' SelectedIndex is log2 of the sample count minus 12, e.g. 4096 gives 0 and 65536 gives 4;
        ' setting it fires SelectedIndexChanged, which reapplies the count and reruns
        ' SetUpAudioDevices. With no record length set yet (0) nothing is selected.
        If GlobalRecSamps > 0 Then ComboBox1.SelectedIndex = (Math.Log(GlobalRecSamps, 2) - 12)
        txtResetPeriodInHours.Text = (AutoResetPeriod.ToString)

        chkUseAutoReset.Checked = AutoReset

    End Sub

    ''' <summary>
    ''' The password box can be edited only while SSL is ticked, but Save stores its text either
    ''' way.
    ''' </summary>
    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged
        If CheckBox1.Checked Then
            txtpword.Enabled = True
        Else
            txtpword.Enabled = False

        End If
    End Sub

    Private Sub CheckBox2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox2.CheckedChanged
        ' The warning appears only when the box is ticked; the flag itself is applied by Save.
        If CheckBox2.Checked = False Then Exit Sub

        frmMyOKBox.Label1.AutoSize = True
        frmMyOKBox.Label1.Text = "Warning! Do not open any of the trouble shooting files while running the test.  Doing so will result in error messages and new data will not be written.  You must click 'Save' before this change will take effect."
        ' Sizes the box from the autosized label plus 2%, e.g. a 500-pixel label gives a width of
        ' 510.
        frmMyOKBox.Width = CInt(frmMyOKBox.Label1.Width * 1.02)
        frmMyOKBox.Show()
        frmMyOKBox.BringToFront()
    End Sub
    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        Dim i As Short

        ' Each option is a power of two from 2^12 to 2^16. Text matching no case leaves
        ' GlobalRecSamps as it was, yet the loop and device setup still run.
        Select Case ComboBox1.Text
            Case "0.09s"
                GlobalRecSamps = 4096
            Case "0.19s"
                GlobalRecSamps = 8192
            Case "0.37s"
                GlobalRecSamps = 16384
            Case "0.74s"
                GlobalRecSamps = 32768
            Case "1.49s"
                GlobalRecSamps = 65536
        End Select

        ' RecSamples needs an entry for every index of PT.Block. At the first start this form opens
        ' before InitGlobals sizes the arrays; the blocks then take GlobalRecSamps as they are read.
        If Not PT.Block Is Nothing Then
            For i = 0 To UBound(PT.Block)
                ' Every block gets the same count, so all blocks record the same length.
                PT.RecSamples(i) = GlobalRecSamps
            Next i
        End If
        SetUpAudioDevices()


    End Sub

    Private Sub chkUseAutoReset_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkUseAutoReset.CheckedChanged
        ' Takes effect at once, without Save; the assignment in Load also passes through here.
        If chkUseAutoReset.Checked Then
            AutoReset = True
        Else
            AutoReset = False
        End If

    End Sub

    Private Sub txtResetPeriodInHours_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtResetPeriodInHours.TextChanged
        ' Runs on every keystroke, so typing "24" first sets 2 and then 24; non-numeric text sets
        ' 0.
        AutoResetPeriod = Val(txtResetPeriodInHours.Text)

    End Sub
End Class
