Public Class JobTests
    <Fact>
    Public Sub SelectingATuneShowsItsHeader()
        Dim form = StartForm(MakeCollection(), "<AutoPlayCL>False</AutoPlayCL>")
        SelectFolder(form, "MUSICIANS", "H", "Hubbard_Rob")
        SelectTune(form, "Commando.sid")
        Assert.StartsWith("Commando", form.SidTitle.Text)
        Assert.StartsWith("Rob Hubbard", form.SidAuthor.Text)
        Assert.Equal("3", form.SIDSubsongs.Text)
        form.Close()
    End Sub
End Class
