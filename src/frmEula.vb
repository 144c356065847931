''' <summary>
''' Shown at start while PTSetup\EULA_Accepted.bin is missing. Accept sets PT.EULA_Accepted and
''' writes that file so the agreement is not asked for again; Decline leaves both unset.
''' </summary>
Public Class frmEula

    Private Sub btnAccept_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAccept.Click
        PT.EULA_Accepted = True
        My.Computer.FileSystem.CreateDirectory(DataStoreRoot & "\PTSetup")
        My.Computer.FileSystem.WriteAllText(DataStoreRoot & "\PTSetup\EULA_Accepted.bin", Date.Now.ToString, False)
        Me.Close()
    End Sub

    Private Sub btnDecline_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDecline.Click
        PT.EULA_Accepted = False
        Me.Close()
    End Sub

End Class
