''' <summary>
''' Shows ActCodeString in a text box and reports the user's choice through the shared ActivateNow
''' flag: loading sets it False, Button2 sets it True before closing, and Button1 or any other close
''' leaves it False.
''' </summary>
Public Class frmNeedActivation

    Private Sub frmNeedActivation_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        TextBox1.Text = ActCodeString
        ActivateNow = False

    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ActivateNow = True
        Me.Close()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ActivateNow = False
        Me.Close()
    End Sub

End Class
