''' <summary>
''' Drives the main form end to end against stub player programs, checking the command lines the
''' stubs log and which player processes are alive after each click or option change. Each test
''' deletes its logs first, so the last lines it reads were written during that test.
''' </summary>
Public Class PlayerTests
    Private Shared ReadOnly Log As String = StartupFile("tools/stub-player.log")

    <Fact>
    Public Sub AutoplayStopAndStartReachSidplay2AtTheChosenPriority()
        File.Delete(Log)
        Dim form = StartForm(MakeCollection(), "<AutoPlayCL>True</AutoPlayCL>")
        ' Index 2 is expected to show up twice: as the "-o2" argument in the logged command line
        ' and as High priority on the running sidplay2 process.
        form.sbPriority.SelectedIndex = 2
        SelectFolder(form, "MUSICIANS", "H", "Hubbard_Rob")
        SelectTune(form, "Commando.sid")
        Assert.Contains("sidplay2.exe -o2 ", File.ReadAllText(Log))
        Assert.Equal(ProcessPriorityClass.High, Process.GetProcessesByName("sidplay2").Single().PriorityClass)
        form.btnStopPlaying.PerformClick()
        Assert.Empty(Process.GetProcessesByName("sidplay2"))
        form.btnStartPlaying.PerformClick()
        Assert.NotEmpty(Process.GetProcessesByName("sidplay2"))
        form.Close()
        ' Closing the form must end playback too, not only the stop button.
        Assert.Empty(Process.GetProcessesByName("sidplay2"))
    End Sub

    <Fact>
    Public Sub RestartBoxRestartsWithEachPlayer()
        Dim hoxs = StartupFile("hoxs64"), vice = StartupFile("tools/winvice/stub-player.log")
        File.Delete(Log) : File.Delete(vice) : File.Delete(hoxs & "/stub-player.log")
        Dim form = StartForm(MakeCollection(), "<AutoPlayCL>False</AutoPlayCL><HoxsPath>" & hoxs & "</HoxsPath>")
        SelectFolder(form, "MUSICIANS", "H", "Hubbard_Rob")
        SelectTune(form, "Commando.sid")
        ' The restart box is checked before switching players, so each radio change below is
        ' expected to end the previous player's process.
        form.cbSidPlayerRestart.Checked = True
        form.rbUseTinysid.Checked = True
        Assert.NotEmpty(Process.GetProcessesByName("tinysid"))
        form.rbUseVice.Checked = True
        Assert.Empty(Process.GetProcessesByName("tinysid"))
        form.rbUseHoxs64.Checked = True
        Assert.Empty(Process.GetProcessesByName("x64"))
        form.Close()
        Assert.Empty(Process.GetProcessesByName("hoxs64"))
        Assert.EndsWith("Commando.sid 2", File.ReadAllLines(Log).Last())
        Assert.StartsWith("x64 -keepenv -sidengine 1 -residsamp 1 -vsid -tune 2 ", File.ReadAllLines(vice).Last())
        Assert.StartsWith("hoxs64.exe -autoload ", File.ReadAllLines(hoxs & "/stub-player.log").Last())
        Assert.EndsWith("Commando.sid 1", File.ReadAllLines(hoxs & "/stub-player.log").Last())
    End Sub
End Class
