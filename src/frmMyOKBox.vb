''' <summary>
''' The program's message box: Label1 holds the message, txtcode a code to copy, and TextBox1 a
''' name typed by the operator (a new block's name), handed on through NewBlockName.
''' </summary>
Public Class frmMyOKBox

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If TextBox1.Visible Then NewBlockName = TextBox1.Text.Trim()
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' An empty name creates no block.
        NewBlockName = ""
        Me.Close()
    End Sub

End Class
