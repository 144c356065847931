''' <summary>
''' Asks the operator to confirm a step (Label1 holds the question); Cancel sets CancelSweep so
''' the caller drops the step.
''' </summary>
Public Class frmMyMsgBox

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        CancelSweep = False
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        CancelSweep = True
        Me.Close()
    End Sub

End Class
