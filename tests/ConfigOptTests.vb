Public Class ConfigOptTests
    <Fact>
    Public Sub OptionsStoredComeBackAfterInitializeReadsTheFile()
        Dim file As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".cfg")
        Try
            ConfigOpt.Initialize(file)
            ConfigOpt.SetOption("DirPath", "/tmp/backup")
            ConfigOpt.SetOption("ToolbarButtons", "1,0,1,1,1,1,1")
            ConfigOpt.SetOption("DirPath", "/tmp/other")
            ConfigOpt.Store()

            ConfigOpt.Initialize(file)
            Assert.Equal("/tmp/other", ConfigOpt.GetOption("DirPath"))
            Assert.Equal("1,0,1,1,1,1,1", ConfigOpt.GetOption("ToolbarButtons"))
            Assert.Equal("none", ConfigOpt.GetOption("Missing", "none"))
        Finally
            IO.File.Delete(file)
        End Try
    End Sub
End Class
