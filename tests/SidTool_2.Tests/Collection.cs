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
    public static string WriteSid(string path, string title, string author, int subsongs)
    {
        Directory.CreateDirectory(Path.GetDirectoryName(path));
        var header = new byte[0x7C + 4];
        Encoding.ASCII.GetBytes("PSID").CopyTo(header, 0);
        header[5] = 2; header[7] = 0x7C; header[10] = 0x10; header[12] = 0x10; header[13] = 3;
        header[15] = (byte)subsongs; header[17] = 1;
        Encoding.ASCII.GetBytes(title).CopyTo(header, 0x16);
        Encoding.ASCII.GetBytes(author).CopyTo(header, 0x36);
        header[0x77] = 0x14;
        File.WriteAllBytes(path, header);
        return string.Concat(MD5.Create().ComputeHash(header).Select(b => b.ToString("x2")));
    }

    public static string MakeCollection()
    {
        var root = Path.Combine(Path.GetTempPath(), "hvsc" + Guid.NewGuid().ToString("N"));
        var md5 = WriteSid(root + "/MUSICIANS/H/Huelsbeck_Chris/Great_Giana_Sisters.sid", "Great Giana Sisters", "Chris Huelsbeck", 3);
        WriteSid(root + "/GAMES/Zork.sid", "Zork", "Unknown", 1);
        Directory.CreateDirectory(root + "/DOCUMENTS");
        File.WriteAllText(root + "/DOCUMENTS/Songlengths.md5",
            "[Database]\n; /MUSICIANS/H/Huelsbeck_Chris/Great_Giana_Sisters.sid\n" + md5 + "=3:12 0:45 1:30\n");
        File.WriteAllText(root + "/DOCUMENTS/STIL.txt",
            "/MUSICIANS/H/Huelsbeck_Chris/Great_Giana_Sisters.sid\nCOMMENT: Tune note.\n\n");
        return root;
    }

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

    public static T Get<T>(this MainForm form, string name) =>
        (T)typeof(MainForm).GetField(name, BindingFlags.NonPublic | BindingFlags.Instance).GetValue(form);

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
        click();
        timer.Stop();
        return seen;
    }
}
