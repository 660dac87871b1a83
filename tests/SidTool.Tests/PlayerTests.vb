Public Class PlayerTests
    Private Shared ReadOnly Log As String = StartupFile("tools/stub-player.log")

    <Fact>
    Public Sub AutoplayStartsSidplay2()
        File.Delete(Log)
        Dim form = StartForm(MakeCollection(), "<AutoPlayCL>True</AutoPlayCL>")
        SelectFolder(form, "MUSICIANS", "H", "Hubbard_Rob")
        SelectTune(form, "Commando.sid")
        Assert.Contains("sidplay2.exe -o2 ", File.ReadAllText(Log))
        Assert.NotEmpty(Process.GetProcessesByName("sidplay2"))
        form.Close()
        Assert.Empty(Process.GetProcessesByName("sidplay2"))
    End Sub
End Class
