/*
 * Checks SidTool_2 against a fresh collection folder made by the Collection helpers, so each test
 * starts from its own root. The tests cover reading SID headers and MD5 playtimes, parsing STIL,
 * telling playlist layouts apart, building player command lines, saving options to sidtool.ini,
 * and Next/Prev folder navigation. Tunes such as Great_Giana_Sisters.sid, Shades.sid and Zork.sid
 * are expected to be in the collection already.
 */
using System;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using SidTool_2;
using Xunit;
using static Collection;

public class RuleTests
{
    [Fact]
    public void SidTuneReadsTheHeaderAndLooksUpPlaytimesByMd5()
    {
        var root = MakeCollection();
        // The RSID tag and flags argument given here are what the assertion below reads back as
        // RSID, NTSC and 8580.
        WriteSid(root + "/GAMES/Delta.sid", "Delta", "Rob Hubbard", 1, "RSID", 0x28);
        // Opening and closing a form with this ini text makes 99 the default playtime, which Delta
        // falls back to further down.
        StartForm(root, "cfg_DefaultPlayTime=99\n").Close();
        var giana = new SidTune(root, @"MUSICIANS\H\Huelsbeck_Chris", "Great_Giana_Sisters.sid");
        var details = giana.GetSidDetails();
        Assert.Equal(("PSID", "PAL", "6581", "$1000", 3, "Great Giana Sisters"), (details.Sidversion, details.SIDClockspeed, details.SIDChip, details.initAdress, details.Subsongs, details.Title));
        // Subsong 2 of this tune has a 45-second entry in the playtime database, found by the
        // file's MD5.
        giana.SetCurrentSubSong(2);
        Assert.Equal(45, giana.GetPlayTime());
        var delta = new SidTune(root, "GAMES", "Delta.sid").GetSidDetails();
        Assert.Equal(("RSID", "NTSC", "8580"), (delta.Sidversion, delta.SIDClockspeed, delta.SIDChip));
        Assert.Equal(99, new SidTune(root, "GAMES", "Delta.sid").GetPlayTime());
    }

    [Fact]
    public void StilEntriesJoinTheirLinesUnderTheirPath()
    {
        var root = MakeCollection();
        File.WriteAllText(root + "/DOCUMENTS/STIL.txt", "### header\n\n/MUSICIANS/H/\nCOMMENT: Folder   note\n   goes on.\n\n" +
            "/MUSICIANS/H/Huelsbeck_Chris/Shades.sid\nTITLE: Shades\n");
        // The parsed STIL is kept in a static field, so it is cleared here to make this test read
        // the file it just wrote instead of a copy left by another test.
        SidTune.dicSTILInfo = null;
        var stil = new SidTune(root).GetSTILDetails();
        // The header text before the first path is dropped. An entry's lines are joined, runs of
        // spaces are squeezed to one, and the result starts with two spaces.
        Assert.Equal("  COMMENT: Folder note goes on.", stil["/MUSICIANS/H/"]);
        Assert.Equal("  TITLE: Shades", stil["/MUSICIANS/H/Huelsbeck_Chris/Shades.sid"]);
    }

    [Fact]
    public void PlaylistLayoutsAreToldApart()
    {
        var root = MakeCollection();
        var list = Path.Combine(root, "old.stl");
        // The first block uses the old order (artist before title, path before file, no time). The
        // second has nine fields, including year, chip and a last number. Both must load into the
        // same column order.
        File.WriteAllText(list, "Chris Huelsbeck\nShades\n1 / 1\nMUSICIANS\\H\\Huelsbeck_Chris\nShades.sid\n\n" +
            "Great Giana Sisters\nChris Huelsbeck\n2 / 3\n00:45\nGreat_Giana_Sisters.sid\nMUSICIANS\\H\\Huelsbeck_Chris\n1987\n6581\n5\n\n");
        var form = StartForm(root);
        form.Call("LoadPlayList", list);
        var rows = form.Get<ListView>("PlayList").Items.Cast<ListViewItem>().Select(i => string.Join("|", i.SubItems.Cast<ListViewItem.ListViewSubItem>().Select(s => s.Text))).ToArray();
        Assert.Equal(new[] { "Shades|Chris Huelsbeck|1 / 1||Shades.sid|MUSICIANS\\H\\Huelsbeck_Chris",
            "Great Giana Sisters|Chris Huelsbeck|2 / 3|00:45|Great_Giana_Sisters.sid|MUSICIANS\\H\\Huelsbeck_Chris|1987|6581|5" }, rows);

        // Both entries use the newer order but have no year, chip or count fields. Loading shows
        // one message box per entry, and Answer closes each one. The chip column then falls back
        // to 6581.
        File.WriteAllText(list, "Shades\nChris Huelsbeck\n1 / 1\n02:05\nShades.sid\nMUSICIANS\\H\\Huelsbeck_Chris\n\n" +
            "Great Giana Sisters\nChris Huelsbeck\n1 / 3\n03:12\nGreat_Giana_Sisters.sid\nMUSICIANS\\H\\Huelsbeck_Chris\n\n");
        Assert.Equal(new[] { "MessageBoxForm", "MessageBoxForm" }, Answer(() => form.Call("LoadPlayList", list), f => f.Close()));
        Assert.Equal(new[] { "6581", "6581" }, form.Get<ListView>("PlayList").Items.Cast<ListViewItem>().Select(i => i.SubItems[7].Text));
        form.Quit();
    }

    [Fact]
    public void SidPlayerBuildsEachPlayersCommandLine()
    {
        // The path is made absolute because each player gets it quoted in its arguments.
        var tune = Path.GetFullPath(MakeCollection() + "/GAMES/Zork.sid");
        var options = new Options { ForceSidModel = true, ForceSidSpeed = true, SidModel = "8580", SidSpeed = "PAL", WindowStyle = "Normal" };
        // Starts the player on subsong 2 and kills it at once. It returns the executable path
        // after the tools folder, with separators turned to forward slashes, plus the argument
        // string.
        string Run(string player, string path)
        {
            var sidPlayer = new SidPlayer();
            sidPlayer.Play(options, player, path, 2);
            sidPlayer.Kill();
            return sidPlayer.process.StartInfo.FileName.Replace('\\', '/').Split(new[] { "/tools/" }, StringSplitOptions.None).Last() + " " + sidPlayer.process.StartInfo.Arguments;
        }
        Assert.Equal("sidplay/sidplay2w.exe  -o2 \"" + tune + "\"", Run("sidplay2", tune));
        Assert.Equal("sidplayfp/sidplayfp.exe  -mn -vp  \"" + tune + "\" -o2", Run("sidplayfp", tune));
        // The vsid and vsid_legacy lines differ only in how the confirm-on-exit flag is spelled.
        Assert.Equal("WinVice/bin/vsid.exe  -tune 2 -sidenginemodel 257  -pal  +confirmonexit  \"" + tune + "\"", Run("vsid", tune));
        Assert.Equal("WinVice-Legacy/bin/vsid.exe  -tune 2 -sidenginemodel 257  -pal  +confirmexit  \"" + tune + "\"", Run("vsid_legacy", tune));
        options.ForceSidModel = options.ForceSidSpeed = false;
        Assert.Equal("WinVice/bin/vsid.exe  -tune 2 +confirmonexit  \"" + tune + "\"", Run("vsid", tune));
        Assert.Equal("WinVice-Legacy/bin/vsid.exe  -tune 2 +confirmexit  \"" + tune + "\"", Run("vsid_legacy", tune));
        // A file name containing _3SID sends even a sidplay2 request to the legacy vsid.
        var threeSid = tune.Replace("Zork.sid", "Zork_3SID.sid");
        File.Copy(tune, threeSid);
        Assert.StartsWith("WinVice-Legacy/bin/vsid.exe ", Run("sidplay2", threeSid));
        // With a hidden window the confirm-exit flag is left out. The forced speed is still
        // passed, and no model is passed because that option stays off.
        options.WindowStyle = "Hidden";
        options.ForceSidSpeed = true;
        Assert.Equal("WinVice/bin/vsid.exe  -tune 2 -pal  \"" + tune + "\"", Run("vsid", tune));
    }

    [Fact]
    public void OptionsRoundTripThroughSidtoolIni()
    {
        // The line without an equals sign is skipped. The saved node keeps everything after the
        // first equals sign, including '#' and '='.
        StartForm(MakeCollection(), "cfg_MaxPlayTimeOverride=30\ncfg_StartAtOne=Yes\nno equals sign\ncfg_SavedNode=A#b=c\n").Close();
        var options = new OptionsForm().GetOptions();
        Assert.Equal((30, true, "A#b=c"), (options.MaxPlayTimeOverride, options.StartAtOne, options.SavedNode));
        // The setter turns "6851" into "6581".
        options.SidModel = "6851";
        Assert.Equal("6581", options.SidModel);
        options.PreferredEmu = "vsid_legacy";
        options.IgnoreMaxPlayTimeOverride = false;
        new OptionsForm().SaveConfig(options);
        var again = new OptionsForm().GetOptions();
        Assert.Equal(("vsid_legacy", false, 30), (again.PreferredEmu, again.IgnoreMaxPlayTimeOverride, again.MaxPlayTimeOverride));
        // The playlist override option is saved under a key that ends in OnPlaylist, with the
        // value No.
        Assert.Contains("cfg_IgnoreMaxPlayTimeOverrideOnPlaylist=No", File.ReadAllLines(Path.Combine(Application.StartupPath, "sidtool.ini")));
    }

    [Fact]
    public void NextSidGoesDownIntoTheFirstFolderWithTunesAndPrevSidIntoTheLast()
    {
        var root = MakeCollection();
        WriteSid(root + "/MUSICIANS/D/Daglish_Ben/Trap.sid", "Trap", "Ben Daglish", 1);
        WriteSid(root + "/MUSICIANS/D/Daglish_Ben/Zoids.sid", "Zoids", "Ben Daglish", 1);
        var form = StartForm(root);
        var tree = form.Get<TreeView>("HVSCFolderView");
        var list = form.Get<TreeView>("SidList");
        // The H folder shows "(0)" because it holds no tunes itself. Next goes down into its first
        // subfolder that has tunes.
        tree.SelectedNode = Find(Find(tree.Nodes, "MUSICIANS (0)").Nodes, "H (0)");
        form.Get<Button>("BtnNextSid").PerformClick();
        Assert.Equal("Huelsbeck_Chris (2)", tree.SelectedNode.Text);
        Assert.NotNull(list.SelectedNode);
        // The letter folders come in the order the disk lists them: Prev from the first tune of
        // the second one goes to the last tune of the first one.
        var letters = Find(tree.Nodes, "MUSICIANS (0)").Nodes;
        tree.SelectedNode = letters[1].FirstNode;
        list.SelectedNode = list.Nodes[0];
        form.Get<Button>("BtnPrevSid").PerformClick();
        Assert.Equal(letters[0].LastNode, tree.SelectedNode);
        Assert.Equal(list.Nodes[list.Nodes.Count - 1], list.SelectedNode);
        form.Quit();
    }
}
