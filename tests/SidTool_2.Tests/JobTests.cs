/*
 * Runs the main form against a fresh collection in each test: the startup prompt, the default
 * playlist and last tune, tune details, autostart and stopping, tune and subtune steps, the timer,
 * shuffling, playlist editing, saving and loading, imports, the Top 100 from a local HTTP service
 * started with python3, search and the search database, options, folder changes, copied links,
 * sidtool links in this process and through a second one, and exit. Player runs are checked
 * through the log files in the tools folder, and dialogs are answered through Answer.
 */
using System;
using System.Diagnostics;
using System.IO;
using System.Linq;
using System.Net;
using System.Net.Sockets;
using System.Threading;
using System.Windows.Forms;
using SidTool_2;
using Xunit;
using static Collection;

public class JobTests
{
    private static string Ini => Path.Combine(Application.StartupPath, "sidtool.ini");

    /// <summary>
    /// Sorted so that the order in which the file system lists folders does not matter.
    /// </summary>
    private static string[] Texts(TreeNodeCollection nodes) => nodes.Cast<TreeNode>().Select(n => n.Text).OrderBy(t => t).ToArray();

    private static string[] Column(ListView list, int column) => list.Items.Cast<ListViewItem>().Select(i => i.SubItems[column].Text).ToArray();

    [Fact]
    public void StartAsksForTheFolderWhenNoneIsSet()
    {
        var root = MakeCollection();
        File.WriteAllText(Ini, "cfg_AutoStartSidEmu=No\n");
        var cancelled = new MainForm();
        Assert.Equal(new[] { "DialogForm" }, Answer(cancelled.Show, f => f.DialogResult = DialogResult.Cancel));
        Assert.True(cancelled.IsDisposed);
        var form = new MainForm();
        Assert.Equal(new[] { "DialogForm" }, Answer(form.Show, f => ChooseFolder(f, root)));
        Assert.Equal(new[] { "GAMES (1)", "MUSICIANS (0)" }, Texts(form.Get<TreeView>("HVSCFolderView").Nodes));
        Assert.Contains("cfg_HvscPath=" + root, File.ReadAllLines(Ini));
        form.Quit();
    }

    [Fact]
    public void StartLoadsTheDefaultPlaylistAndTheLastTune()
    {
        var root = MakeCollection();
        var playlist = Path.Combine(root, "list.stl");
        // Ten lines per entry, the last one blank: title, author, song, time, file, folder and
        // four more fields.
        File.WriteAllText(playlist, "Shades\nChris Huelsbeck\n1 / 1\n02:05\nShades.sid\nMUSICIANS\\H\\Huelsbeck_Chris\n1987\n6581\n4\n\n");
        var form = StartForm(root, "cfg_Playlist=" + playlist + "\ncfg_Lastfolder=MUSICIANS\\H\\Huelsbeck_Chris\ncfg_Lastsid=Great_Giana_Sisters.sid\ncfg_Winprops=10#20#800#500\n");
        Assert.Equal(new[] { "Shades" }, Column(form.Get<ListView>("PlayList"), 0));
        Assert.StartsWith("Great Giana Sisters", form.Get<TextBox>("lblSidTitle").Text);
        // The width 800 comes from the third number of Winprops.
        Assert.Equal(800, form.Width);
        form.Quit();
    }

    [Fact]
    public void SelectingATuneShowsItsDetailsAndStil()
    {
        var form = StartForm(MakeCollection());
        var tree = form.Get<TreeView>("HVSCFolderView");
        tree.SelectedNode = Find(Find(Find(tree.Nodes, "MUSICIANS (0)").Nodes, "H (0)").Nodes, "Huelsbeck_Chris (2)");
        var list = form.Get<TreeView>("SidList");
        Assert.Equal(new[] { "Great_Giana_Sisters.sid", "Shades.sid" }, Texts(list.Nodes));
        list.SelectedNode = Find(list.Nodes, "Great_Giana_Sisters.sid");
        Assert.StartsWith("Great Giana Sisters", form.Get<TextBox>("lblSidTitle").Text);
        Assert.StartsWith("Chris Huelsbeck", form.Get<TextBox>("lblSidAuthor").Text);
        // "03:12" is the first subsong's length in the song-length file.
        Assert.Equal("03:12", form.Get<TextBox>("lblSidSongLength").Text);
        Assert.Contains("COMMENT: Tune note.", form.Get<RichTextBox>("lblSTILInfo").Text);
        form.Quit();
    }

    [Fact]
    public void AutostartPlaysWithThePreferredPlayerAndStopEndsIt()
    {
        File.Delete(Log("sidplayfp"));
        var form = StartForm(MakeCollection(), "cfg_AutoStartSidEmu=Yes\ncfg_PreferredEmu=sidplayfp\ncfg_ForceSidModel=Yes\ncfg_SidModel=8580\n");
        form.Select("MUSICIANS", "H", "Huelsbeck_Chris", "Great_Giana_Sisters.sid");
        Assert.True(Logged("sidplayfp", "Great_Giana_Sisters.sid"));
        var line = File.ReadAllLines(Log("sidplayfp")).Single();
        // The command line ends in "-o" and the subsong number, here 1; later tests look for -o2
        // and -o3 the same way.
        Assert.StartsWith("sidplayfp.exe -mn ", line);
        Assert.EndsWith("Great_Giana_Sisters.sid -o1", line);
        Assert.NotEmpty(Process.GetProcessesByName("sidplayfp"));
        form.Get<Button>("BtnStopPlaying").PerformClick();
        // Stopping ends the player process, not just the display.
        Assert.Empty(Process.GetProcessesByName("sidplayfp"));
        form.Quit();
    }

    [Fact]
    public void NextAndPreviousTuneAndSubtune()
    {
        var form = StartForm(MakeCollection());
        form.Select("MUSICIANS", "H", "Huelsbeck_Chris", "Great_Giana_Sisters.sid");
        form.Get<Button>("BtnNextSubtune").PerformClick();
        Assert.Equal("2", form.Get<TextBox>("lblCurrentSubSong").Text);
        Assert.True(Logged("sidplay", " -o2 "));
        form.Get<Button>("BtnPrevSubtune").PerformClick();
        // Two steps back from subsong 2 end at 1, so the count does not wrap below the first
        // subsong.
        form.Get<Button>("BtnPrevSubtune").PerformClick();
        Assert.Equal("1", form.Get<TextBox>("lblCurrentSubSong").Text);
        var list = form.Get<TreeView>("SidList");
        var first = list.SelectedNode.Text;
        form.Get<Button>("BtnNextSid").PerformClick();
        Assert.NotEqual(first, list.SelectedNode.Text);
        form.Get<Button>("BtnPrevSid").PerformClick();
        Assert.Equal(first, list.SelectedNode.Text);
        form.Quit();
    }

    [Fact]
    public void TimerMovesOnAfterTheLengthTheOverrideAndTheMinimum()
    {
        var form = StartForm(MakeCollection(), "cfg_AutoStartSidEmu=Yes\ncfg_SkipBelowMinPlaytime=60\n");
        // Sets the elapsed count and calls the tick handler directly, so no real time needs to
        // pass.
        void Tick(int seconds) { form.Set("iTickercount", seconds); form.Call("Timer_Tick", form, EventArgs.Empty); }
        form.Select("MUSICIANS", "H", "Huelsbeck_Chris", "Great_Giana_Sisters.sid");
        var song = form.Get<TextBox>("lblCurrentSubSong");
        Tick(200);
        Assert.Equal("1", song.Text);
        form.Get<CheckBox>("cbKeepGoing").Checked = true;
        Tick(1000);
        Assert.Equal("1", song.Text);
        form.Get<CheckBox>("cbKeepGoing").Checked = false;
        Tick(1000);
        // Subsong 2 is 0:45, below the 60-second minimum, so the walk goes from 1 straight to 3
        // (1:30).
        Assert.Equal("3", song.Text);
        Assert.True(Logged("sidplay", " -o3 "));
        // A minimum above the collection's last tune ends the walk with one "Done playing.".
        var options = form.Get<Options>("options");
        // 200 seconds is above every length in the collection, the longest being 3:12 = 192 s, so
        // no tune qualifies.
        options.SkipBelowMinPlaytime = 200;
        form.Select("MUSICIANS", "H", "Huelsbeck_Chris", "Shades.sid");
        var boxes = 0;
        Assert.Equal(new[] { "MessageBoxForm" }, Answer(() => Tick(1000), f => { f.Close(); if (++boxes == 3) options.SkipBelowMinPlaytime = 0; }));
        form.Quit();
    }

    [Fact]
    public void ShuffleFolderCollectionAndPlaylist()
    {
        var form = StartForm(MakeCollection(), "cfg_AutoStartSidEmu=Yes\n");
        form.Select("GAMES", "Zork.sid");
        var list = form.Get<TreeView>("SidList");
        form.Get<CheckBox>("cbShuffleFolder").Checked = true;
        // The folder's one tune is drawn again, and plays again.
        form.Get<Button>("BtnNextSid").PerformClick();
        Assert.True(form.Get<bool>("bIsPlaying"));
        form.Get<CheckBox>("cbShuffleAll").Checked = true;
        form.Get<Button>("BtnNextSid").PerformClick();
        Assert.EndsWith(".sid", list.SelectedNode.Text);
        form.Get<Button>("BtnAddToPlayList").PerformClick();
        form.Get<CheckBox>("cbShufflePlayList").Checked = true;
        form.Set("sPlayMode", "playlist");
        form.Get<Button>("BtnNextSid").PerformClick();
        // The played playlist row is marked with the ActiveCaption color.
        Assert.Equal(System.Drawing.SystemColors.ActiveCaption, form.Get<ListView>("PlayList").Items[0].BackColor);
        form.Quit();
    }

    [Fact]
    public void PlaylistEditSaveOpenAndPlay()
    {
        var root = MakeCollection();
        var form = StartForm(root);
        var playlist = form.Get<ListView>("PlayList");
        form.Select("MUSICIANS", "H", "Huelsbeck_Chris", "Great_Giana_Sisters.sid");
        form.Get<Button>("BtnNextSubtune").PerformClick();
        // Two steps forward put the first tune at subsong 3, which the playlist entry keeps and
        // which -o3 later shows.
        form.Get<Button>("BtnNextSubtune").PerformClick();
        form.Get<Button>("BtnAddToPlayList").PerformClick();
        form.Select("MUSICIANS", "H", "Huelsbeck_Chris", "Shades.sid");
        form.Get<Button>("BtnAddToPlayList").PerformClick();
        playlist.Items[1].Selected = true;
        form.Get<Button>("BtnUpPlayList").PerformClick();
        Assert.Equal(new[] { "Shades.sid", "Great_Giana_Sisters.sid" }, Column(playlist, 4));
        form.Get<Button>("BtnDownPlayList").PerformClick();
        Assert.Equal(new[] { "Great_Giana_Sisters.sid", "Shades.sid" }, Column(playlist, 4));
        // Moved rows lay out (and draw) their later columns on their own line.
        Assert.All(playlist.Items.Cast<ListViewItem>(), i => Assert.Equal(i.Bounds.Y, i.SubItems[4].Bounds.Y));
        form.Call("PlayList_ColumnClick", playlist, new ColumnClickEventArgs(4));
        form.Call("PlayList_ColumnClick", playlist, new ColumnClickEventArgs(4));
        // Two clicks on the file-name column sort it descending, so the one starting with S comes
        // before the one with G.
        Assert.Equal(new[] { "Shades.sid", "Great_Giana_Sisters.sid" }, Column(playlist, 4));
        playlist.FocusedItem = playlist.Items[0];
        form.Get<ToolStripMenuItem>("RateSong4").PerformClick();
        var saved = Path.Combine(root, "mix");
        // Saved under "mix"; the file is written as "mix.stl".
        Assert.Equal(new[] { "DialogForm" }, Answer(() => form.Get<Button>("button1").PerformClick(), f => ChooseFile(f, saved)));
        Assert.Equal(new[] { "Shades", "Chris Huelsbeck", "1 / 1", "02:05", "Shades.sid", @"MUSICIANS\H\Huelsbeck_Chris", "1987", "6581", "4", "" },
            File.ReadAllLines(saved + ".stl").Take(10));
        playlist.Items[0].Focused = true;
        playlist.Items[0].Selected = true;
        form.Get<Button>("BtnDelPlayList").PerformClick();
        Assert.Equal(new[] { "Great_Giana_Sisters.sid" }, Column(playlist, 4));
        Answer(() => form.Get<Button>("BtnPlayListLoad").PerformClick(), f => ChooseFile(f, saved + ".stl"));
        Assert.Equal(new[] { "Shades.sid", "Great_Giana_Sisters.sid" }, Column(playlist, 4));
        // Loading a list makes it the default playlist in the ini file.
        Assert.Contains("cfg_Playlist=" + saved + ".stl", File.ReadAllLines(Ini));
        playlist.FocusedItem = playlist.Items[0];
        form.Call("PlayList_SelectedIndexChanged", playlist, EventArgs.Empty);
        Assert.True(Logged("sidplay", "Shades.sid"));
        form.Get<Button>("BtnNextSid").PerformClick();
        Assert.StartsWith("Great Giana Sisters", form.Get<TextBox>("lblSidTitle").Text);
        Assert.True(Logged("sidplay", " -o3 "));
        form.Get<ToolStripMenuItem>("PlayShowInHvscMenuItem").PerformClick();
        Assert.Equal("Great_Giana_Sisters.sid", form.Get<TreeView>("SidList").SelectedNode.Text);
        // A search that leaves the entry's folder out of the tree: the tune is shown all the same.
        form.Get<TextBox>("Search").Text = "Zork";
        Answer(form.Get<Button>("BtnSearch").PerformClick, f => f.Close());
        form.Get<ToolStripMenuItem>("PlayShowInHvscMenuItem").PerformClick();
        Assert.StartsWith("Great Giana Sisters", form.Get<TextBox>("lblSidTitle").Text);
        // A list in the six-field layout is saved back whole, in the current layout.
        var old = Path.Combine(root, "old.stl");
        File.WriteAllText(old, "Shades\nChris Huelsbeck\n1 / 1\n02:05\nShades.sid\nMUSICIANS\\H\\Huelsbeck_Chris\n\n");
        Answer(() => form.Get<Button>("BtnPlayListLoad").PerformClick(), f => ChooseFile(f, old));
        // No dialog opens because the list already has a file name, and it is written over in
        // place.
        Assert.Empty(Answer(() => form.Get<Button>("BtnPlayListSave").PerformClick(), f => f.Close()));
        // The four fields that the six-field layout lacks are written as empty lines.
        Assert.Equal(new[] { "Shades", "Chris Huelsbeck", "1 / 1", "02:05", "Shades.sid", @"MUSICIANS\H\Huelsbeck_Chris", "", "", "", "" }, File.ReadAllLines(old));
        form.Quit();
    }

    [Fact]
    public void ImportsASidplayPlaylist()
    {
        var root = MakeCollection();
        var spl = Path.Combine(root, "old.spl");
        File.WriteAllText(spl, "[SIDPLAY/Windows Playlist]\nVersion=2\nEntries=1\n\n" +
            @"File=\MUSICIANS\H\Huelsbeck_Chris\Shades.sid" + "\nName=Shades\nAuthor=Chris Huelsbeck\nx=1\ny=2\nSong=1 / 1\n\n");
        var form = StartForm(root);
        Answer(() => form.Get<ToolStripMenuItem>("importSidPlayPlaylistToolStripMenuItem").PerformClick(),
            f => { if (f.GetType().Name == "DialogForm") ChooseFile(f, spl); else f.Close(); });
        // Time and rating are empty, the year and the next field come from the tune header, and
        // trailing NUL characters are trimmed before comparing.
        Assert.Equal(new[] { "Shades|Chris Huelsbeck|1 / 1||Shades.sid|MUSICIANS\\H\\Huelsbeck_Chris|1987|6581|" },
            form.Get<ListView>("PlayList").Items.Cast<ListViewItem>().Select(i => string.Join("|", i.SubItems.Cast<ListViewItem.ListViewSubItem>().Select(s => s.Text.TrimEnd('\0')))));
        form.Quit();
    }

    [Fact]
    public void LoadsTheTop100FromThePlaylistService()
    {
        var root = MakeCollection();
        // Binding to port 0 gets a free port from the system; the listener is stopped so that the
        // service can take it.
        var listener = new TcpListener(IPAddress.Loopback, 0);
        listener.Start();
        var port = ((IPEndPoint)listener.LocalEndpoint).Port;
        listener.Stop();
        var service = Process.Start(new ProcessStartInfo("python3", $"../../../../../stubs/playlist-service.py --port {port} --root {root}") { UseShellExecute = false, WorkingDirectory = Application.StartupPath });
        try
        {
            // Set before the form starts, so the menu handler reads this URL.
            SidTool_2.Properties.Settings.Default["Top100Url"] = $"http://127.0.0.1:{port}/playlist.php";
            var form = StartForm(root);
            // Waits up to five seconds for the service to accept connections.
            for (var i = 0; i < 50 && !IsListening(port); i++) Thread.Sleep(100);
            Assert.Equal(new[] { "MessageBoxForm" }, Answer(() => form.Get<ToolStripMenuItem>("loadTop100FromSidtooldeToolStripMenuItem").PerformClick(), f => f.Close()));
            var playlist = form.Get<ListView>("PlayList");
            Assert.Equal(new[] { "Zork", "Great Giana Sisters", "Shades" }, Column(playlist, 0));
            Assert.Equal(new[] { "1 / 1", "1 / 3", "1 / 1" }, Column(playlist, 2));
            // The GAMES tune has no length entry and shows 0:00; 192 seconds give 3 minutes and 12
            // seconds, "3:12".
            Assert.Equal(new[] { "0:00", "3:12", "2:05" }, Column(playlist, 3));
            Assert.Equal(@"MUSICIANS\H\Huelsbeck_Chris", playlist.Items[1].SubItems[5].Text);
            form.Quit();
        }
        finally
        {
            service.Kill();
        }
    }

    private static bool IsListening(int port)
    {
        // A connection that succeeds means the service is listening; a refused one throws
        // SocketException.
        try { using (new TcpClient("127.0.0.1", port)) return true; }
        catch (SocketException) { return false; }
    }

    [Fact]
    public void SearchFiltersTheTreeByNameStilAndDatabase()
    {
        var form = StartForm(MakeCollection());
        var tree = form.Get<TreeView>("HVSCFolderView");
        var search = form.Get<TextBox>("Search");
        // Clearing with a tune selected in a folder of two tunes.
        form.Select("MUSICIANS", "H", "Huelsbeck_Chris", "Great_Giana_Sisters.sid");
        form.Get<Button>("btnClearSearch").PerformClick();
        search.Text = "Giana";
        Answer(form.Get<Button>("BtnSearch").PerformClick, f => f.Close());
        // "Giana" matches a file name, so only the folder holding it is left in the tree.
        Assert.Equal(new[] { "MUSICIANS (0)" }, Texts(tree.Nodes));
        Assert.Equal(new[] { "Great_Giana_Sisters.sid" }, Texts(form.Get<TreeView>("SidList").Nodes));
        // This text is only in the STIL entry, so the search also reads STIL.
        search.Text = "Tune note";
        Answer(form.Get<Button>("BtnSearch").PerformClick, f => f.Close());
        Assert.Equal(new[] { "MUSICIANS (0)" }, Texts(tree.Nodes));
        form.Get<Button>("btnClearSearch").PerformClick();
        Assert.Equal(new[] { "GAMES (1)", "MUSICIANS (0)" }, Texts(tree.Nodes));

        File.Delete(Path.Combine(Application.StartupPath, "SidDB.sdb"));
        Answer(() => form.Get<ToolStripMenuItem>("buildSearchDBToolStripMenuItem").PerformClick(),
            f => { if (f.Text.StartsWith("SidTool")) f.DialogResult = DialogResult.Yes; else f.Close(); });
        var db = File.ReadAllLines(Path.Combine(Application.StartupPath, "SidDB.sdb"));
        // Lines are "folder#file#fields", with the fields separated by '|'.
        Assert.Contains(db, l => l.StartsWith("GAMES#Zork.sid#") && l.Contains("|Unknown|"));
        Assert.Contains(db, l => l.StartsWith(@"MUSICIANS\H\Huelsbeck_Chris#Shades.sid#"));
        search.Text = "Unknown";
        Answer(form.Get<Button>("BtnSearch").PerformClick, f => f.Close());
        // "Unknown" is only the GAMES tune's author, found through the rebuilt database.
        Assert.Equal(new[] { "GAMES (1)" }, Texts(tree.Nodes));
        form.Quit();
    }

    [Fact]
    public void OptionsDialogIsSavedAndUsed()
    {
        File.Delete(Log("WinVice/bin"));
        var form = StartForm(MakeCollection());
        Answer(() => form.Get<ToolStripMenuItem>("SidToolOptionsToolStripMenuItem").PerformClick(), f =>
        {
            ((OptionsForm)f).cfgPreferredEmu.Text = "vsid";
            // The player name is set in the dialog and saved with its OK button, as a user would
            // do it.
            f.Controls.OfType<Button>().Single(b => b.Text == "OK").PerformClick();
        });
        Assert.Contains("cfg_PreferredEmu=vsid", File.ReadAllLines(Ini));
        form.Select("MUSICIANS", "H", "Huelsbeck_Chris", "Shades.sid");
        form.Get<Button>("BtnStartPlaying").PerformClick();
        // With the new player the start line is logged under WinVice/bin.
        Assert.True(Logged("WinVice/bin", "vsid.exe -tune 1 "));
        form.Quit();
    }

    [Fact]
    public void SetHvscFolderRebuildsTheTree()
    {
        var second = MakeCollection();
        Directory.Delete(second + "/GAMES", true);
        var md5 = File.ReadAllLines(second + "/DOCUMENTS/Songlengths.md5")[2].Split('=')[0];
        File.WriteAllText(second + "/DOCUMENTS/Songlengths.md5", "[Database]\n;\n" + md5 + "=4:44\n");
        File.WriteAllText(second + "/DOCUMENTS/STIL.txt", "/MUSICIANS/H/Huelsbeck_Chris/Great_Giana_Sisters.sid\nCOMMENT: Second note.\n\n");
        var form = StartForm(MakeCollection());
        Answer(() => form.Get<ToolStripMenuItem>("setHVSCFolderToolStripMenuItem").PerformClick(), f => ChooseFolder(f, second));
        Assert.Equal(new[] { "MUSICIANS (0)" }, Texts(form.Get<TreeView>("HVSCFolderView").Nodes));
        Assert.Contains("cfg_HvscPath=" + second, File.ReadAllLines(Ini));
        form.Select("MUSICIANS", "H", "Huelsbeck_Chris", "Great_Giana_Sisters.sid");
        // 4:44 shows only if the folder change cleared the cached song lengths of the first
        // collection.
        Assert.Contains("4:44", form.Get<TextBox>("lblSidSongLength").Text);
        Assert.Contains("Second note.", form.Get<RichTextBox>("lblSTILInfo").Text);
        form.Quit();
    }

    [Fact]
    public void ContextMenuCopiesLinksAndKeepsAPosition()
    {
        var form = StartForm(MakeCollection());
        form.Select("MUSICIANS", "H", "Huelsbeck_Chris", "Great_Giana_Sisters.sid");
        form.Get<ToolStripMenuItem>("CopySidLinkStripMenuItem1").PerformClick();
        Assert.Equal(@"sidtool://play#1@MUSICIANS\H\Huelsbeck_Chris\Great_Giana_Sisters.sid", Clipboard.GetText());
        form.Get<ToolStripMenuItem>("CopyComposerLinkMenuItem1").PerformClick();
        Assert.Equal(@"sidtool://goto@MUSICIANS\H\Huelsbeck_Chris\", Clipboard.GetText());
        form.Get<ToolStripMenuItem>("CopyShuffleLinkStripMenuItem1").PerformClick();
        Assert.Equal(@"sidtool://shuffle@MUSICIANS\H\Huelsbeck_Chris\", Clipboard.GetText());
        form.Get<ToolStripMenuItem>("CopyHvscPathLinkMenuItem").PerformClick();
        Assert.Equal(@"MUSICIANS\H\Huelsbeck_Chris\Great_Giana_Sisters.sid", Clipboard.GetText());
        form.Get<ToolStripMenuItem>("CopyFileHashMenuItem").PerformClick();
        Assert.Matches("^[0-9a-f]{32}$", Clipboard.GetText());
        form.Get<ToolStripMenuItem>("SetSavedNode").PerformClick();
        // The saved position is stored as "folder#file".
        Assert.Contains(@"cfg_SavedNode=MUSICIANS\H\Huelsbeck_Chris#Great_Giana_Sisters.sid", File.ReadAllLines(Ini));
        form.Select("GAMES", "Zork.sid");
        form.Get<ToolStripMenuItem>("GetSavedNode").PerformClick();
        Assert.Equal("Great_Giana_Sisters.sid", form.Get<TreeView>("SidList").SelectedNode.Text);
        form.Quit();
    }

    [Fact]
    public void LinksPlayGoToAndShuffle()
    {
        var form = StartForm(MakeCollection(), "cfg_AutoStartSidEmu=Yes\n");
        // The trailing '/' is trimmed before the link is split up.
        form.Call("ProcessCommandLineRun", @"sidtool://play#2@MUSICIANS\H\Huelsbeck_Chris\Great_Giana_Sisters.sid/");
        Assert.Equal("2", form.Get<TextBox>("lblCurrentSubSong").Text);
        Assert.True(Logged("sidplay", " -o2 "));
        form.Call("ProcessCommandLineRun", @"sidtool://goto@GAMES\");
        Assert.Equal("GAMES (1)", form.Get<TreeView>("HVSCFolderView").SelectedNode.Text);
        form.Call("ProcessCommandLineRun", @"sidtool://shuffle@MUSICIANS\H\Huelsbeck_Chris\");
        Assert.True(form.Get<CheckBox>("cbShuffleFolder").Checked);
        Assert.True(Logged("sidplay", "Huelsbeck_Chris"));
        form.Quit();
    }

    [Fact]
    public void ALinkOnTheCommandLinePlaysAndASecondStartHandsItOver()
    {
        var root = MakeCollection();
        File.WriteAllText(Ini, "cfg_HvscPath=" + root + "\ncfg_AutoStartSidEmu=No\n");
        File.Delete(Log("sidplay"));
        // Starts the program as its own process under mono with the link as its argument.
        Process Start(string link) => Process.Start(new ProcessStartInfo("mono", "SidTool_2.exe \"" + link + "\"") { UseShellExecute = false, WorkingDirectory = Application.StartupPath });
        // A link to no folder of the collection gives an error box, and the program stays open.
        var bad = Start(@"sidtool://play#1@NOWHERE\X.sid");
        // A link to an unknown folder leaves the program open with an error box, so it does not
        // exit within six seconds.
        Assert.False(bad.WaitForExit(6000));
        bad.Kill();
        var first = Start(@"sidtool://play#3@MUSICIANS\H\Huelsbeck_Chris\Great_Giana_Sisters.sid");
        try
        {
            Assert.True(Logged("sidplay", "sidplay2w.exe -o3 "));
            // The second start finds the first running, hands the link over through clreq.txt and
            // exits.
            Assert.True(Start(@"sidtool://play#1@MUSICIANS\H\Huelsbeck_Chris\Shades.sid").WaitForExit(20000));
            Assert.True(Logged("sidplay", "Shades.sid"));
            Assert.False(first.HasExited);
        }
        finally
        {
            first.Kill();
            // Players outlive the killed program, so they are ended here.
            foreach (var player in Process.GetProcessesByName("sidplay2w")) player.Kill();
        }
    }

    [Fact]
    public void ExitClosesTheWindow()
    {
        var form = StartForm(MakeCollection());
        // The Exit menu item closes the form, which disposes it.
        form.Get<ToolStripMenuItem>("exitToolStripMenuItem").PerformClick();
        Assert.True(form.IsDisposed);
    }
}
