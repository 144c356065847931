''' <summary>
''' Shows the program's name and version; the main window closes it when loading ends.
''' </summary>
Public Class frmabout

    Private Sub frmabout_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Label1.Text = "LifeTest" & vbCrLf & "Loudspeaker power (life) test system" & vbCrLf & "Version " & My.Application.Info.Version.ToString
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.Close()
    End Sub

End Class
