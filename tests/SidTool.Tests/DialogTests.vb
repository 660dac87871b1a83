''' <summary>
''' Checks that menu commands open their modal windows and then hand control back to the main form,
''' and that Sid2Midi runs the converter with the options chosen in its dialog. Each test starts a
''' fresh main form on a new collection through StartForm. Clicks go through Answer, so every modal
''' window is named and closed. The second test reads the converter's command line from the stub
''' player log.
''' </summary>
Public Class DialogTests
    <Fact>
    Public Sub AboutAndViceOptionsOpen()
        Dim form = StartForm(MakeCollection(), "<AutoPlayCL>False</AutoPlayCL>")
        Dim close As Action(Of Form) = Sub(f) f.Close()
        ' The about window is closed by its own button; Enabled being True afterwards shows that
        ' the main form was handed back.
        Assert.Equal({"aboutsidtool"}, Answer(Sub() form.AboutSidtoolToolStripMenuItem1.PerformClick(), Sub(f) CType(f, SidTool.aboutsidtool).btnAbout.PerformClick()))
        Assert.True(form.Enabled)
        Assert.Equal({"aboutsidtool"}, Answer(Sub() form.GetType().GetMethod("Logo_Click", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(form, {form, EventArgs.Empty}), close))
        Assert.Equal({"frmViceOptions"}, Answer(Sub() form.ViceOptionsToolStripMenuItem.PerformClick(), close))
        form.Close()
    End Sub

    <Fact>
    Public Sub Sid2MidiRunsTheConverterWithTheDialogsOptions()
        Dim log = StartupFile("tools/stub-player.log")
        ' Deleted first, so the Single read below sees only this conversion's line.
        File.Delete(log)
        Dim form = StartForm(MakeCollection(), "<AutoPlayCL>False</AutoPlayCL>")
        ' A folder without tunes lists only the end marker: picking it loads no tune to convert.
        SelectFolder(form, "MUSICIANS")
        form.SidList.SelectedNode = form.SidList.Nodes(0)
        Assert.Empty(Answer(Sub() form.Sid2Midi.PerformClick(), Sub(f) f.Close()))
        SelectFolder(form, "MUSICIANS", "H", "Hubbard_Rob")
        SelectTune(form, "Commando.sid")
        Dim seen = Answer(Sub() form.Sid2Midi.PerformClick(),
                          Sub(f)
                              Dim options = TryCast(f, SidTool.frmSid2Midi)
                              If options Is Nothing Then f.Close() : Return
                              options.ptnCustom.Checked = True
                              options.ptnCustomValue.Text = "9"
                              ' The comma in 120,5 reaches the command line as -bpm120.5.
                              options.Tempo.Text = "120,5"
                              options.CheckEnvelope.Checked = True
                              options.MuteVoice1.Checked = True
                              options.MuteDigis.Checked = True
                              options.MakeMidi.PerformClick()
                          End Sub)
        ' The message box that follows MakeMidi takes the TryCast branch and is closed.
        Assert.Equal({"frmSid2Midi", "MessageBoxForm"}, seen)
        Assert.True(form.Enabled)
        Dim line = File.ReadAllLines(log).Single()
        Assert.StartsWith("sid2midi -o2 -noise", line)
        Assert.Contains(" -p2n4 ", line)
        Assert.Contains(" -bpm120.5 ", line)
        Assert.Contains(" -env -m14 -cwd -t", line)
        Assert.EndsWith("Commando.sid", line)
        form.Close()
    End Sub
End Class
