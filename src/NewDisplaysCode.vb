' Two forms are defined here. The text-changed handler on frmTHSensors keeps PT.THSensorID in step
' with 24 text boxes, writing each box's text to the array slot that matches its numeric suffix.
' On load, frmUsersManual picks one of two PDF manuals under DataStoreRoot from the value of
' UserManualToLoad and opens it in wbDocument. If the file is missing or loading throws, it
' reports through frmMyOKBox.
Imports System
Imports System.Windows.Forms
Imports Microsoft.Win32.Registry
Partial Public Class frmTHSensors
    Inherits System.Windows.Forms.Form

     ''' <summary>
     ''' One handler serves all 24 boxes and uses sender to find which box raised the event. It runs
     ''' on every edit, whether typed or set by code, so each slot always holds that box's latest
     ''' text. For example, typing "A7" into txtTHSensor_5 sets PT.THSensorID(5) to "A7".
     ''' PT.THSensorID must accept indices 0 through 23. A sender that matches no box changes
     ''' nothing.
     ''' </summary>
     Private Sub txtTHSensor_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles _
            txtTHSensor_0.TextChanged, txtTHSensor_1.TextChanged, txtTHSensor_2.TextChanged, txtTHSensor_3.TextChanged, _
              txtTHSensor_4.TextChanged, txtTHSensor_5.TextChanged, txtTHSensor_6.TextChanged, txtTHSensor_7.TextChanged, _
              txtTHSensor_8.TextChanged, txtTHSensor_9.TextChanged, txtTHSensor_10.TextChanged, txtTHSensor_11.TextChanged, _
              txtTHSensor_12.TextChanged, txtTHSensor_13.TextChanged, txtTHSensor_14.TextChanged, txtTHSensor_15.TextChanged, _
              txtTHSensor_16.TextChanged, txtTHSensor_17.TextChanged, txtTHSensor_18.TextChanged, txtTHSensor_19.TextChanged, _
              txtTHSensor_20.TextChanged, txtTHSensor_21.TextChanged, txtTHSensor_22.TextChanged, txtTHSensor_23.TextChanged

        If sender.Equals(txtTHSensor_1) Then
            PT.THSensorID(1) = txtTHSensor_1.Text
        ElseIf sender.Equals(txtTHSensor_2) Then
            PT.THSensorID(2) = txtTHSensor_2.Text
        ElseIf sender.Equals(txtTHSensor_3) Then
            PT.THSensorID(3) = txtTHSensor_3.Text
        ElseIf sender.Equals(txtTHSensor_4) Then
            PT.THSensorID(4) = txtTHSensor_4.Text
        ElseIf sender.Equals(txtTHSensor_5) Then
            PT.THSensorID(5) = txtTHSensor_5.Text
        ElseIf sender.Equals(txtTHSensor_6) Then
            PT.THSensorID(6) = txtTHSensor_6.Text
        ElseIf sender.Equals(txtTHSensor_7) Then
            PT.THSensorID(7) = txtTHSensor_7.Text
        ElseIf sender.Equals(txtTHSensor_8) Then
            PT.THSensorID(8) = txtTHSensor_8.Text
        ElseIf sender.Equals(txtTHSensor_9) Then
            PT.THSensorID(9) = txtTHSensor_9.Text
        ElseIf sender.Equals(txtTHSensor_10) Then
            PT.THSensorID(10) = txtTHSensor_10.Text
        ElseIf sender.Equals(txtTHSensor_11) Then
            PT.THSensorID(11) = txtTHSensor_11.Text


        ElseIf sender.Equals(txtTHSensor_12) Then
            PT.THSensorID(12) = txtTHSensor_12.Text
        ElseIf sender.Equals(txtTHSensor_13) Then
            PT.THSensorID(13) = txtTHSensor_13.Text


        ElseIf sender.Equals(txtTHSensor_14) Then
            PT.THSensorID(14) = txtTHSensor_14.Text
        ElseIf sender.Equals(txtTHSensor_15) Then
            PT.THSensorID(15) = txtTHSensor_15.Text

        ElseIf sender.Equals(txtTHSensor_16) Then
            PT.THSensorID(16) = txtTHSensor_16.Text
        ElseIf sender.Equals(txtTHSensor_17) Then
            PT.THSensorID(17) = txtTHSensor_17.Text
        ElseIf sender.Equals(txtTHSensor_18) Then
            PT.THSensorID(18) = txtTHSensor_18.Text
        ElseIf sender.Equals(txtTHSensor_19) Then
            PT.THSensorID(19) = txtTHSensor_19.Text
        ElseIf sender.Equals(txtTHSensor_20) Then
            PT.THSensorID(20) = txtTHSensor_20.Text
        ElseIf sender.Equals(txtTHSensor_21) Then
            PT.THSensorID(21) = txtTHSensor_21.Text
        ElseIf sender.Equals(txtTHSensor_22) Then
            PT.THSensorID(22) = txtTHSensor_22.Text
        ElseIf sender.Equals(txtTHSensor_23) Then
            PT.THSensorID(23) = txtTHSensor_23.Text

        ElseIf sender.Equals(txtTHSensor_0) Then
            PT.THSensorID(0) = txtTHSensor_0.Text

        End If

    End Sub
End Class


Public Class frmUsersManual


    ''' <summary>
    ''' Only the exact string "Signal Maker" selects the Signal Maker manual. Any other value,
    ''' including an empty one, opens the LifeTest manual.
    ''' </summary>
    Public Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            If UserManualToLoad = "Signal Maker" Then
                ' The existence check comes before Navigate, so a missing file gives a plain
                ' message instead of an exception. Here & and + both join the path strings.
                If My.Computer.FileSystem.FileExists(DataStoreRoot & "\Users Manual\Signal Maker User Manual R1.pdf") Then
                    Dim pdfname As String = DataStoreRoot + "\Users Manual\Signal Maker User Manual R1.pdf"
                    wbDocument.Navigate(pdfname)
                Else
                    ' The form still finishes loading. The message box is only shown and brought
                    ' to the front so that it appears above this form.
                    frmMyOKBox.Label1.Text = ("User Manual Not Found.")
                    frmMyOKBox.Show()
                    frmMyOKBox.BringToFront()
                End If
            Else
                If My.Computer.FileSystem.FileExists(DataStoreRoot & "\Users Manual\LifeTest Operating Manual.pdf") Then
                    Dim pdfname As String = DataStoreRoot + "\Users Manual\LifeTest Operating Manual.pdf"
                    wbDocument.Navigate(pdfname)
                Else
                    frmMyOKBox.Label1.Text = ("User Manual Not Found.")
                    frmMyOKBox.Show()
                    frmMyOKBox.BringToFront()
                End If
            End If
        Catch
            ' ErrorToString gives the message of the error that was just caught. The form's title
            ' is changed and the form is hidden, so only the message box is left visible instead
            ' of an empty viewer.
            frmMyOKBox.Label1.Text = ("Unable to open User Manual.  Error = " + ErrorToString.ToString)
            frmMyOKBox.Show()
            frmMyOKBox.BringToFront()
            Me.Text = "Unable to open User Manual"
            Me.Visible = False
        End Try
    End Sub


    Private Sub pdfreader_OnError(ByVal sender As Object, ByVal e As EventArgs)
    End Sub

End Class
