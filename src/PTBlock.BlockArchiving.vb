' Gives the PTBlock form a private method that only forwards to ArchiveSelectedBlockR25.
Partial Friend Class PTBlock
    Inherits System.Windows.Forms.Form

    Private Sub ArchiveSelectedBlock()
        ArchiveSelectedBlockR25()
    End Sub
End Class
