''' <summary>
''' Receives DataGridView1 cell-content clicks through a handler that takes no action.
''' </summary>
Public Class SSPs

    Private Sub DataGridView1_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick

    End Sub
End Class
