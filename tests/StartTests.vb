Public Class StartTests
    <Fact>
    Public Sub ProgramStartsToItsMainWindowInDemoMode()
        Dim main = Program.Main()
        Ui.Run(Sub()
                   Assert.Equal("LifeTest - Main", main.Text)
                   Assert.True(main.Visible)
               End Sub)
        ' No licence file: the check says so and the program runs in demo/view mode.
        Assert.Contains(Program.StartMessages, Function(m) m.StartsWith("A license code is required"))
        Assert.True(GlobalsMod.PTDBug)
        Assert.DoesNotContain(Program.StartMessages, Function(m) m.Contains("Load Error"))
        Assert.True(My.Computer.FileSystem.FileExists(GlobalsMod.DataStoreRoot & "\PTSetup\EULA_Accepted.bin"))
    End Sub
End Class
