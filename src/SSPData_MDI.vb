''' <summary>
''' MDI parent window that hosts two child windows, frmSSPGraph and SSPTable, attaching and showing
''' them on load and placing them side by side through ArrangeForms, which its menu can also call.
''' Other menu handlers re-show or bring forward either child, cascade or tile the children, close
''' every child, or open untitled blank child windows numbered by a shared counter.
''' </summary>
Public Class SSPData_MDI
    ''' <summary>
    ''' Only ever increases, even when windows close, so after opening three and closing them all
    ''' the next title is "Window 4".
    ''' </summary>
    Private m_ChildFormNumber As Integer

    Private Sub ShowNewForm(ByVal sender As Object, ByVal e As System.EventArgs)

        ' Create a new instance of the form to be created as a child form
        Dim ChildForm As New System.Windows.Forms.Form
        ' Make it a child of this MDI form before showing it
        ChildForm.MdiParent = Me

        ' Incremented before the title is built, so the first window is "Window 1".
        m_ChildFormNumber += 1
        ChildForm.Text = "Window " & m_ChildFormNumber

        ChildForm.Show()

    End Sub

    Private Sub OpenFile(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim OpenFileDialog As New OpenFileDialog
        ' The dialog opens in the user's Documents folder, and text files are listed first so they
        ' are the filter selected by default.
        OpenFileDialog.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
        OpenFileDialog.Filter = "Text Files (*.txt)|*.txt|All Files (*.*)|*.*"

        If (OpenFileDialog.ShowDialog(Me) = Windows.Forms.DialogResult.OK) Then
            Dim FileName As String = OpenFileDialog.FileName
        End If
    End Sub

    Private Sub SaveAsToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim SaveFileDialog As New SaveFileDialog
        SaveFileDialog.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
        SaveFileDialog.Filter = "Text Files (*.txt)|*.txt|All Files (*.*)|*.*"

        If (SaveFileDialog.ShowDialog(Me) = Windows.Forms.DialogResult.OK) Then
            Dim FileName As String = SaveFileDialog.FileName
        End If
    End Sub

    Private Sub ExitToolsStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub

    Private Sub CutToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub CopyToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub PasteToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub CascadeToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.LayoutMdi(MdiLayout.Cascade)
    End Sub

    Private Sub TileVerticalToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.LayoutMdi(MdiLayout.TileVertical)
    End Sub

    Private Sub TileHorizontalToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.LayoutMdi(MdiLayout.TileHorizontal)
    End Sub

    Private Sub ArrangeIconsToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.LayoutMdi(MdiLayout.ArrangeIcons)
    End Sub

    Private Sub CloseAllToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Close all child forms of the parent.
        For Each ChildForm As Form In Me.MdiChildren
            ChildForm.Close()
        Next
    End Sub

    Private Sub SSPData_MDI_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The children are made children before they are shown, as in ShowNewForm; a runtime that
        ' rebuilds the window when its Load changes the parent would otherwise load it twice.
        frmSSPGraph.MdiParent = Me
        SSPTable.MdiParent = Me
        ' Both children must be shown before ArrangeForms runs, because it only moves forms whose
        ' window handle already exists.
        frmSSPGraph.Show()
        SSPTable.Show()
        ArrangeForms()
        ' Arranging may resize the table, so its horizontal scroll is set back to the leftmost
        ' position afterwards.
        SSPTable.HorizontalScroll.Value = SSPTable.HorizontalScroll.Minimum
    End Sub

    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        Me.Close()

    End Sub

    Private Sub ShowTableToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShowTableToolStripMenuItem.Click
        ' A table without a handle has not been shown yet, so Show creates it; otherwise it
        ' already exists and is only raised above the graph.
        If SSPTable.IsHandleCreated = False Then SSPTable.Show() Else SSPTable.BringToFront()
    End Sub

    Private Sub ShowGraphToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShowGraphToolStripMenuItem.Click
        If frmSSPGraph.IsHandleCreated = False Then frmSSPGraph.Show() Else frmSSPGraph.BringToFront()
    End Sub

    Private Sub ArrangeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ArrangeToolStripMenuItem.Click
        ArrangeForms()
    End Sub

    Public Sub ArrangeForms()
        ' The table is pinned to the top-left corner and the graph is placed to its right,
        ' matching its top and height.
        If SSPTable.IsHandleCreated = True Then
            SSPTable.Top = 0
            SSPTable.Left = 0
            If frmSSPGraph.IsHandleCreated = True Then
                frmSSPGraph.Left = SSPTable.Width
                frmSSPGraph.Top = SSPTable.Top
                frmSSPGraph.Height = SSPTable.Height
                ' The parent gets a little spare room: a 400-wide table and 300-wide graph give a
                ' width of 714, and a 500-high table gives a height of 575.
                Me.Width = CInt((SSPTable.Width + frmSSPGraph.Width) * 1.02)
                Me.Height = CInt(SSPTable.Height * 1.15)
            End If
        ElseIf frmSSPGraph.IsHandleCreated = True Then
            ' With only the graph showing, it may be maximized to fill the parent.
            frmSSPGraph.MaximizeBox = True
        End If
    End Sub
End Class
