/*
 * The About menu opens AboutForm and starts a tune, as the player log shows, and the Options menu
 * opens OptionsForm.
 */
using System.IO;
using System.Windows.Forms;
using Xunit;
using static Collection;

public class DialogTests
{
    [Fact]
    public void AboutPlaysTheDemoTuneAndOptionsOpen()
    {
        var log = Path.Combine(Application.StartupPath, "tools/sidplay/stub-player.log");
        File.Delete(log);
        var form = StartForm(MakeCollection());
        Assert.Equal(new[] { "AboutForm" }, Answer(() => form.Click<ToolStripMenuItem>("aboutSidToolToolStripMenuItem"), f => f.Close()));
        Assert.Contains("sidplay2w.exe", File.ReadAllText(log));
        Assert.Contains("Great_Giana_Sisters.sid", File.ReadAllText(log));
        // Stops the tune that About started before the next window is opened.
        form.Get<SidTool_2.SidTune>("Sid").StopPlaying();
        Assert.Equal(new[] { "OptionsForm" }, Answer(() => form.Click<ToolStripMenuItem>("SidToolOptionsToolStripMenuItem"), f => f.Close()));
        form.Close();
    }
}
