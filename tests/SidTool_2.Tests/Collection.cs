/*
 * Gives the tests a fresh collection of three tunes with song lengths and a STIL entry, writes
 * sidtool.ini beside the test program and starts the main form, which reads that file in its Load.
 * Extension methods reach the form's private fields and methods by reflection, pick tree nodes by
 * the start of their text, click menu items and answer modal windows from a timer while a click
 * blocks. Logged polls the player log files. Test parallelism is switched off because all tests
 * share the ini file, SidDB.sdb and the log files in the program folder.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Security.Cryptography;
using System.Text;
using System.Windows.Forms;
using SidTool_2;

[assembly: Xunit.CollectionBehavior(DisableTestParallelization = true)]

/// <summary>
/// Writes a small HVSC-like collection and the sidtool.ini beside the test program, and makes the
/// main form as Program.Main makes it.
/// </summary>
static class Collection
{
    /// <summary>
    /// Writes a header-only file of 0x80 bytes: the magic at 0, the title at 0x16, the author at
    /// 0x36, "1987" at 0x56 and the flags at 0x77; the unused bytes stay zero.
    /// </summary>
    public static string WriteSid(string path, string title, string author, int subsongs, string magic = "PSID", byte flags = 0x14)
    {
        Directory.CreateDirectory(Path.GetDirectoryName(path));
        var header = new byte[0x7C + 4];
        Encoding.ASCII.GetBytes(magic).CopyTo(header, 0);
        header[5] = 2; header[7] = 0x7C; header[10] = 0x10; header[12] = 0x10; header[13] = 3;
        header[15] = (byte)subsongs; header[17] = 1;
        Encoding.ASCII.GetBytes(title).CopyTo(header, 0x16);
        Encoding.ASCII.GetBytes(author).CopyTo(header, 0x36);
        Encoding.ASCII.GetBytes("1987").CopyTo(header, 0x56);
        header[0x77] = flags;
        File.WriteAllBytes(path, header);
        // The MD5 of exactly the bytes written, as 32 lowercase hex digits, so it matches a hash
        // of the file; MakeCollection uses it as the song-length key.
        return string.Concat(MD5.Create().ComputeHash(header).Select(b => b.ToString("x2")));
    }

    public static string MakeCollection()
    {
        // A new GUID folder for each call, so tests never share a collection.
        var root = Path.Combine(Path.GetTempPath(), "hvsc" + Guid.NewGuid().ToString("N"));
        var md5 = WriteSid(root + "/MUSICIANS/H/Huelsbeck_Chris/Great_Giana_Sisters.sid", "Great Giana Sisters", "Chris Huelsbeck", 3);
        var shades = WriteSid(root + "/MUSICIANS/H/Huelsbeck_Chris/Shades.sid", "Shades", "Chris Huelsbeck", 1);
        WriteSid(root + "/GAMES/Zork.sid", "Zork", "Unknown", 1);
        Directory.CreateDirectory(root + "/DOCUMENTS");
        // Each line after a comment is "hash=lengths", one length per subsong: three for the first
        // tune, one for the second, and none for the GAMES tune.
        File.WriteAllText(root + "/DOCUMENTS/Songlengths.md5",
            "[Database]\n; /MUSICIANS/H/Huelsbeck_Chris/Great_Giana_Sisters.sid\n" + md5 + "=3:12 0:45 1:30\n" +
            "; /MUSICIANS/H/Huelsbeck_Chris/Shades.sid\n" + shades + "=2:05\n");
        // Only the first tune gets a STIL entry, which the STIL-search and folder-change tests
        // look for.
        File.WriteAllText(root + "/DOCUMENTS/STIL.txt",
            "/MUSICIANS/H/Huelsbeck_Chris/Great_Giana_Sisters.sid\nCOMMENT: Tune note.\n\n");
        return root;
    }

    /// <summary>
    /// Rewrites sidtool.ini on each call with autostart off unless extra overrides it; the static
    /// song-length and STIL caches are cleared so that a previous collection's data is not shown.
    /// </summary>
    public static MainForm StartForm(string root, string extra = "")
    {
        File.WriteAllText(Path.Combine(Application.StartupPath, "sidtool.ini"),
            "cfg_HvscPath=" + root + "\ncfg_AutoStartSidEmu=No\n" + extra);
        SidTune.dicPlaytimes = null;
        SidTune.dicSTILInfo = null;
        var form = new MainForm();
        form.Show();
        return form;
    }

    private const BindingFlags Hidden = BindingFlags.NonPublic | BindingFlags.Instance;

    /// <summary>
    /// Finds only non-public instance methods; an exception in the called method comes out wrapped
    /// by Invoke.
    /// </summary>
    public static object Call(this MainForm form, string name, params object[] args) =>
        typeof(MainForm).GetMethod(name, Hidden).Invoke(form, args);

    public static void Set(this MainForm form, string name, object value) =>
        typeof(MainForm).GetField(name, Hidden).SetValue(form, value);

    /// <summary>
    /// Every name but the last is a folder matched by name + " (", so "H" picks "H (0)" and not a
    /// longer name starting with H; each selection refills the child nodes and SidList, and the
    /// last name is looked up in SidList.
    /// </summary>
    public static TreeNode Select(this MainForm form, params string[] path)
    {
        var tree = form.Get<TreeView>("HVSCFolderView");
        var nodes = tree.Nodes;
        foreach (var name in path.Take(path.Length - 1))
        {
            tree.SelectedNode = Find(nodes, name + " (");
            nodes = tree.SelectedNode.Nodes;
        }
        var list = form.Get<TreeView>("SidList");
        list.SelectedNode = Find(list.Nodes, path.Last());
        return list.SelectedNode;
    }

    public static string Log(string player) => Path.Combine(Application.StartupPath, "tools", player, "stub-player.log");

    /// <summary>Waits up to ten seconds for the player stand-in's last log line to hold the text.</summary>
    public static bool Logged(string player, string text)
    {
        // 100 tries 100 ms apart, i.e. ten seconds; only the last line is checked, and "== true"
        // turns the null from an empty file into false.
        for (var i = 0; i < 100; i++, System.Threading.Thread.Sleep(100))
            if (File.Exists(Log(player)) && File.ReadAllLines(Log(player)).LastOrDefault()?.Contains(text) == true) return true;
        return false;
    }

    /// <summary>Opens the folder dialog's tree from My Computer down to the folder, selects it and presses OK.</summary>
    public static void ChooseFolder(Form dialog, string folder)
    {
        var tree = dialog.Controls.OfType<TreeView>().Single();
        string RealPath(TreeNode n) => (string)n.GetType().GetProperty("RealPath", Hidden | BindingFlags.Public).GetValue(n);
        var node = tree.Nodes[0].Nodes.Cast<TreeNode>().First(n => RealPath(n) == "MyComputer://");
        while (RealPath(node) != folder)
        {
            node.Expand();
            node = node.Nodes.Cast<TreeNode>().Single(n => folder == RealPath(n) || folder.StartsWith(RealPath(n).TrimEnd('/') + "/"));
        }
        tree.SelectedNode = node;
        dialog.Controls.OfType<Button>().Single(b => b.Text == "OK").PerformClick();
    }

    /// <summary>Types the file name into a file dialog and presses its Save or Open button.</summary>
    public static void ChooseFile(Form dialog, string fileName)
    {
        var controls = new List<Control>();
        // Collects all nested controls, since the name box and the buttons may sit inside
        // containers.
        void Walk(Control c) { controls.Add(c); foreach (Control child in c.Controls) Walk(child); }
        Walk(dialog);
        controls.OfType<ComboBox>().First(c => c.Visible && c.DropDownStyle == ComboBoxStyle.DropDown).Text = fileName;
        // '&' is removed because it marks the mnemonic letter in the button text.
        controls.OfType<Button>().First(b => b.Text.Replace("&", "") is "Save" or "Open").PerformClick();
    }

    /// <summary>Stops the player, which outlives a closed window, and closes the window.</summary>
    public static void Quit(this MainForm form)
    {
        form.Get<Button>("BtnStopPlaying").PerformClick();
        form.Close();
    }

    public static T Get<T>(this MainForm form, string name) =>
        (T)typeof(MainForm).GetField(name, BindingFlags.NonPublic | BindingFlags.Instance).GetValue(form);

    /// <summary>
    /// First throws when no node's text starts with the given text.
    /// </summary>
    public static TreeNode Find(TreeNodeCollection nodes, string text) =>
        nodes.Cast<TreeNode>().First(n => n.Text.StartsWith(text));

    public static T Click<T>(this MainForm form, string item) where T : ToolStripItem
    {
        var menuItem = form.Get<T>(item);
        menuItem.PerformClick();
        return menuItem;
    }

    /// <summary>Runs the click; each modal window that opens meanwhile is named and handed to answer, which closes it.</summary>
    public static List<string> Answer(Action click, Action<Form> answer)
    {
        var seen = new List<string>();
        var timer = new Timer { Interval = 200 };
        timer.Tick += (s, e) =>
        {
            var top = Application.OpenForms.Cast<Form>().LastOrDefault(f => f.Modal);
            if (top == null) return;
            seen.Add(top.GetType().Name);
            answer(top);
        };
        timer.Start();
        // The finally stops the timer even when the click throws, so it cannot answer windows in
        // later tests.
        try { click(); }
        finally { timer.Stop(); }
        return seen;
    }
}
