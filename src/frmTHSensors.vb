' Closes the sensor setup form through its Exit menu item, after saving the setup and storing the
' reading interval in PT.TempPeriod, or warning the user when no interval is set.
Partial Public Class frmTHSensors
    Inherits System.Windows.Forms.Form

    Public WithEvents txtTHSensor_5 As System.Windows.Forms.TextBox
    Public WithEvents txtTHSensor_6 As System.Windows.Forms.TextBox
    Public WithEvents txtTHSensor_7 As System.Windows.Forms.TextBox
    Public WithEvents chkTHSensor_7 As System.Windows.Forms.CheckBox
    Public WithEvents chkTHSensor_6 As System.Windows.Forms.CheckBox
    Public WithEvents chkTHSensor_5 As System.Windows.Forms.CheckBox
    Public WithEvents chkTHSensor_4 As System.Windows.Forms.CheckBox
    Public WithEvents chkTHSensor_3 As System.Windows.Forms.CheckBox
    Public WithEvents chkTHSensor_2 As System.Windows.Forms.CheckBox
    Public WithEvents chkTHSensor_1 As System.Windows.Forms.CheckBox
    Public WithEvents chkTHSensor_0 As System.Windows.Forms.CheckBox

    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        Dim btn As Short
        SaveSensorSetup()
        ' Val yields 0 for blank or non-numeric text, so "abc" warns just as "0" does, while "15"
        ' stores 15.
        If Val(cmbTempMonPeriod.Text) = 0 Then
            btn = MsgBox("The Sensor Reading Interval is not set.  Sensor will not be activated.  Do you still want to exit?", MsgBoxStyle.YesNo, "Warning.  Sensors not activated.")
            ' Answering No keeps the form open, though the setup was already saved above.
            If btn = MsgBoxResult.No Then Exit Sub
        Else
            PT.TempPeriod = Val(cmbTempMonPeriod.Text)
        End If

        ' This second save comes after the period is assigned, and also runs when the user accepts
        ' exiting with no interval.
        SaveSensorSetup()
        Me.Close()
        My.Forms.PTMainForm.BringToFront()
    End Sub
End Class
