''' <summary>
''' Lists every channel whose PT.ChStatus is not NotUsed as a grid row holding its one-based channel
''' number, PT.SpkrID and PT.Comment. Each key release in the grid copies all rows back into PT and
''' then calls WriteTestSetupInfo. The LoadingForm flag blocks that write-back while the rows are
''' being filled. Closing the form empties the grid.
''' </summary>
Public Class frmcomments
    ''' <summary>
    ''' Starts True so a key release cannot trigger a write-back before Form1_Load has finished
    ''' filling the grid.
    ''' </summary>
    Private LoadingForm As Boolean = True

    Private Sub grdComments_CellValueChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)

    End Sub

    Private Sub frmcomments_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        grdComments.SelectAll()
        grdComments.Rows.Clear()


    End Sub

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim DR As DataGridViewRow
        DR = New DataGridViewRow
        Dim Chn As Short
        Dim Offset As Short
        LoadingForm = True

        For Chn = 0 To maxchannels - 1
            If PT.ChStatus(Chn) <> PTStatus.NotUsed Then


                Offset = -1
                ' A missing comment becomes an empty string, so the grid cell and the later
                ' write-back hold text rather than Nothing.
                If IsNothing(PT.Comment(Chn)) Then PT.Comment(Chn) = ""
                Offset = Offset + 1
                ' Chn + "1" adds numerically under VB's rules, so channel index 0 shows as 1.
                ' KeyUp subtracts 1 to get the index back.
                grdComments.Rows.Add(Chn + (1).ToString, PT.SpkrID(Chn), PT.Comment(Chn))


            End If
        Next

        grdComments.AutoResizeColumn(2)
        grdComments.AutoResizeColumn(1)
        LoadingForm = False
    End Sub

    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        Me.Close()

    End Sub

    Private Sub grdComments_CellValueChanged1(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdComments.CellValueChanged


    End Sub

    Private Sub grdComments_CurrentCellChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grdComments.CurrentCellChanged

    End Sub

    Private Sub grdComments_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles grdComments.KeyPress
        'maybe not needed

    End Sub


    Private Sub grdComments_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles grdComments.KeyUp
        Dim r As Short
        Dim Chn As Short

        If LoadingForm Then Exit Sub
        ' Every row is copied back, not just the edited one, so each listed channel takes the
        ' grid's current values.
        For r = 0 To grdComments.RowCount - 1
            Chn = grdComments(0, r).Value - 1
            PT.SpkrID(Chn) = Me.grdComments(1, r).Value
            PT.Comment(Chn) = Me.grdComments(2, r).Value
            Debug.Print(Chn.ToString) 'for debuging
            Debug.Print(PT.SpkrID(Chn).ToString) 'for debuging
            Debug.Print(PT.Comment(Chn).ToString) 'for debuging


        Next

        grdComments.AutoResizeColumn(2)
        grdComments.AutoResizeColumn(1)
        ' Runs after the copy so the saved setup holds the new speaker IDs and comments.
        Call WriteTestSetupInfo()


    End Sub

    Private Sub grdComments_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdComments.CellContentClick

    End Sub
End Class
