Public Class StartTests
    <Fact>
    Public Sub ProgramStartsToItsMainWindowInDemoMode()
        Dim main = Program.Main()
        ' The title as Load left it; later windows (block setup's Save) change it.
        Assert.Equal("LifeTest - Main", Program.StartTitle)
        Ui.Run(Sub() Assert.True(main.Visible))
        ' No licence file: the check says so and the program runs in demo/view mode.
        Assert.Contains(Program.StartMessages, Function(m) m.StartsWith("A license code is required"))
        Assert.True(GlobalsMod.PTDBug)
        Assert.DoesNotContain(Program.StartMessages, Function(m) m.Contains("Load Error"))
        Assert.True(My.Computer.FileSystem.FileExists(GlobalsMod.DataStoreRoot & "\PTSetup\EULA_Accepted.bin"))
    End Sub
End Class
