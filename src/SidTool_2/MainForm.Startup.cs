/*
 * Shows a C64 music collection as a folder tree and plays the chosen tune. At load it reads the
 * options and asks for the collection folder if none is set, closing the window when that is
 * cancelled. It then builds the folder tree, reads the STIL details, the search database and the
 * default playlist, and restores the window, the column widths and the last folder and tune.
 * Selecting a folder node fills SidList, and selecting a tune builds Sid and sidDetails that the
 * labels and the play buttons share. A sidtool: link on the command line goes to a running
 * instance through clreq.txt; otherwise ProcessCommandLineRun works it here.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Text.RegularExpressions;
using System.Threading;
using System.Windows.Forms;
using System.Web;
using System.Web.Script.Serialization;

namespace SidTool_2
{
    public partial class MainForm : Form
    {
        /// <summary>
        /// The tune being shown; null until a tune is first selected, which is why the start
        /// handlers check it.
        /// </summary>
        private SidTune Sid;
        /// <summary>
        /// Filled from Sid by SidList_AfterSelect and read by UpdateSidInfo, so the two always
        /// describe the same tune.
        /// </summary>
        private SidDetails sidDetails;
        private readonly OptionsForm frmOptions = new OptionsForm();
        /// <summary>
        /// Null until Sidtool_Load reads it, so sHvscPath and sPlayer2use must not be read before
        /// then.
        /// </summary>
        private Options options;
        private string sHvscPath => options.HvscPath;
        private string sPlayer2use => options.PreferredEmu;
        // Folder relative to the collection root and file name, as the playlist stores them.
        private string sCurrentComposerNode;
        /// <summary>
        /// The tune's file name alone, e.g. "Shades.sid", taken from the SidList node text.
        /// </summary>
        private string sCurrentSidNode;
        /// <summary>
        /// Set from options or the tune's start song when a tune is selected, and from the N of a
        /// play#N link.
        /// </summary>
        private int iCurrentSong = 1;
        /// <summary>
        /// Set back to zero by both TickerStart and TickerStop.
        /// </summary>
        private int iTickercount;
        private int iSearchHits;
        /// <summary>
        /// "*.sid" means no search is active; any other value makes HVSCFolderView_AfterSelect list
        /// only the files named in searchResultFiles.
        /// </summary>
        private string sSearchPattern = "*.sid";
        /// <summary>
        /// Holds bare file names; HVSCFolderView_AfterSelect compares them with file.Name, without
        /// the folder.
        /// </summary>
        private List<string> searchResultFiles = [];
        /// <summary>
        /// Keyed "/folder/sub/file.sid" with forward slashes, as UpdateSidInfo builds the key; may
        /// be null, which UpdateSidInfo checks.
        /// </summary>
        private Dictionary<string, string> dicSTILDetails;
        // SidDB.sdb: "folder\file" to the '|'-separated fields that BuildSearchDB writes.
        private Dictionary<string, string> dicSearchDB;
        private string sPlayMode = "hvsc";
        private bool bIsPlaying;
        private bool bPlayListChanged;
        private bool bSkipAutostart;
        private readonly string sCurrentVersion = Application.ProductVersion;
        /// <summary>
        /// Keeps the sort column and order between PlayList_ColumnClick calls, which is how a
        /// second click on one column can flip the order.
        /// </summary>
        private readonly ListViewColumnSorter lvwColumnSorter = new ListViewColumnSorter();

        public MainForm()
        {
            InitializeComponent();
        }

        /// <summary>
        /// The order of steps matters: the tree must exist before Lastfolder is selected, and
        /// dicSTILDetails must be read before Lastsid is selected, because that selection runs
        /// SidList_AfterSelect and UpdateSidInfo, which read it.
        /// </summary>
        private void Sidtool_Load(object sender, EventArgs e)
        {
            options = frmOptions.GetOptions();
            // With bStartup true, SetHVSCFolder only stores and saves the path; the tree and the
            // STIL details are built below.
            if (string.IsNullOrEmpty(sHvscPath)) SetHVSCFolder(true);
            // Cancelled on first start: there is no collection to show.
            if (string.IsNullOrEmpty(sHvscPath))
            {
                // Closing from Load disposes the form, so no empty window is left open.
                Close();
                return;
            }
            BuildComposerList();
            // Read before any tune selection, since UpdateSidInfo looks up the STIL text in it.
            dicSTILDetails = new SidTune(sHvscPath).GetSTILDetails();
            ReadSidDB();
            // The default playlist is loaded only when one is named and the file is still there.
            if (options.Playlist != "" && File.Exists(options.Playlist)) LoadPlayList(options.Playlist);
            RegisterSidtoolToolProtocol();

            // Winprops is "left#top#width#height", Playlistprops the playlist's column widths.
            var win = options.Winprops.Split('#').Select(int.Parse).ToArray();
            // Winprops must hold at least four '#'-separated integers; "10#20#800#500" gives left
            // 10, top 20, width 800 and height 500.
            SetBounds(win[0], win[1], win[2], win[3]);
            // RemoveEmptyEntries drops the empty piece a trailing '#' leaves; the loop stops at
            // the shorter of the widths and the columns, so extra widths are ignored and missing
            // ones leave columns as they are.
            var widths = options.Playlistprops.Split(new[] { '#' }, StringSplitOptions.RemoveEmptyEntries);
            for (var i = 0; i < widths.Length && i < PlayList.Columns.Count; i++)
                PlayList.Columns[i].Width = int.Parse(widths[i]);
            if (options.Lastfolder != "")
            {
                // Setting SelectedNode runs HVSCFolderView_AfterSelect, which fills SidList, so
                // the last tune can be looked up on the next line; selecting it runs
                // SidList_AfterSelect and may autostart the player.
                HVSCFolderView.SelectedNode = GetNodeFromPath(HVSCFolderView.Nodes, options.Lastfolder);
                if (options.Lastsid != "") SidList.SelectedNode = GetNodeFromPath(SidList.Nodes, options.Lastsid);
            }

            SetWindowTitle();
            // The timer runs while the program runs, so a link handed over in clreq.txt is read.
            Timer.Start();
        }

        /// <summary>
        /// Acts only when the first argument starts with "sidtool:", and hands the link over to
        /// another instance before running it here.
        /// </summary>
        private void CommandLineRun(object sender, EventArgs e)
        {
            var args = Environment.GetCommandLineArgs();
            if (args.Length < 2 || !args[1].StartsWith("sidtool:")) return;
            // A running SidTool takes the link over through clreq.txt: its timer reads and deletes
            // the file within a second. (Under Mono other instances don't show this process name.)
            var sRequest = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "clreq.txt");
            File.WriteAllText(sRequest, args[1]);
            // Waits at most 25 times 100 ms, i.e. 2.5 seconds, for another instance to take the
            // file.
            for (var i = 0; i < 25 && File.Exists(sRequest); i++) Thread.Sleep(100);
            // The file is gone, so another instance has taken the link and this one is not needed.
            if (!File.Exists(sRequest))
            {
                Close();
                return;
            }
            // No other instance took the link within the wait, so this one removes the file and
            // runs the link itself.
            File.Delete(sRequest);
            try
            {
                ProcessCommandLineRun(args[1]);
            }
            catch (Exception)
            {
                // Any failure while working the link, such as a folder that is not in the tree,
                // ends in this box and leaves the program open.
                UiTools.ShowErrorBox("An error occured trying to play sidtool:// link");
            }
        }

        /// <summary>
        /// Runs a link as the Copy...Link handlers write it: sidtool://play#N@folder\file.sid,
        /// sidtool://goto@folder\ or sidtool://shuffle@folder\.
        /// </summary>
        private void ProcessCommandLineRun(string sLink)
        {
            var sRequest = sLink.Substring("sidtool://".Length).TrimEnd('/');
            // A link without '@' gives -1 here, and the Substring below throws; CommandLineRun
            // catches that.
            var iAt = sRequest.IndexOf('@');
            var sCommand = sRequest.Substring(0, iAt);
            var sPath = sRequest.Substring(iAt + 1);
            // For goto and shuffle links the path ends in '\', so "GAMES\" gives the folder
            // "GAMES" and an empty file part.
            var iSlash = sPath.LastIndexOf('\\');

            // Selecting the folder runs HVSCFolderView_AfterSelect, which fills SidList before the
            // file is looked up in it.
            HVSCFolderView.SelectedNode = GetNodeFromPath(HVSCFolderView.Nodes, sPath.Substring(0, iSlash));
            HVSCFolderView.SelectedNode.EnsureVisible();
            if (sCommand.StartsWith("play#"))
            {
                // This selection runs SidList_AfterSelect, which may already start the tune at its
                // default song; stopping it first lets the requested subsong replace it.
                SidList.SelectedNode = GetNodeFromPath(SidList.Nodes, sPath.Substring(iSlash + 1));
                StopSid();
                // Throws if the text after "play#" is not a number.
                iCurrentSong = Convert.ToInt32(sCommand.Substring("play#".Length));
                Sid.SetCurrentSubSong(iCurrentSong);
                StartSid();
            }
            else if (sCommand == "shuffle")
            {
                // The checkbox itself is changed, so shuffling stays on after the link has been
                // worked.
                cbShuffleFolder.Checked = true;
                PlayNextSid();
            }
        }

        /// <summary>
        /// A cancelled dialog returns without any change; at startup that leaves the path empty, so
        /// Sidtool_Load closes.
        /// </summary>
        private void SetHVSCFolder(bool bStartup)
        {
            using (var fbd = new FolderBrowserDialog { Description = "Please select the folder 'C64Music' that holds your HVSC" })
            {
                if (fbd.ShowDialog() != DialogResult.OK) return;
                options.HvscPath = fbd.SelectedPath;
                frmOptions.SaveConfig(options);
            }
            // At startup Sidtool_Load builds the tree and reads STIL right after, so they are not
            // built twice.
            if (bStartup) return;
            // The new collection's song lengths and STIL are read afresh.
            SidTune.dicPlaytimes = null;
            SidTune.dicSTILInfo = null;
            BuildComposerList();
            dicSTILDetails = new SidTune(sHvscPath).GetSTILDetails();
        }

        /// <summary>
        /// Lists every top-level folder except DOCUMENTS and update, with all their subfolders;
        /// BeginUpdate and EndUpdate keep the tree from redrawing for each added node.
        /// </summary>
        private void BuildComposerList()
        {
            HVSCFolderView.BeginUpdate();
            HVSCFolderView.Nodes.Clear();
            foreach (var di in new DirectoryInfo(sHvscPath).GetDirectories())
                if (di.Name != "DOCUMENTS" && di.Name != "update")
                    AddFolderNode(HVSCFolderView.Nodes, di);
            HVSCFolderView.EndUpdate();
        }

        private static void AddFolderNode(TreeNodeCollection nodes, DirectoryInfo di)
        {
            // Counts only the .sid files directly in this folder, so a folder holding just
            // subfolders shows "(0)", e.g. "MUSICIANS (0)".
            var node = nodes.Add(di.Name + " (" + di.GetFiles("*.sid").Length + ")");
            foreach (var sub in di.GetDirectories())
                AddFolderNode(node.Nodes, sub);
        }

        // Strips the " (N)" file counts from a node path, e.g. "GAMES (3)\A-F (2)" gives "GAMES\A-F".
        private static string GetPathFromNodeName(string sNodePath)
        {
            return Regex.Replace(sNodePath, @" \(\d*\)", "");
        }

        /// <summary>
        /// Each line is "folder#file#fields"; lines that do not split into exactly three parts are
        /// skipped, and a later duplicate key overwrites an earlier one. Example:
        /// "GAMES#Zork.sid#..." is stored under "GAMES\Zork.sid".
        /// </summary>
        private void ReadSidDB()
        {
            var sdb = Path.Combine(Application.StartupPath, "SidDB.sdb");
            if (!File.Exists(sdb)) return;
            dicSearchDB = new Dictionary<string, string>();
            foreach (var line in File.ReadAllLines(sdb))
            {
                var parts = line.Split('#');
                if (parts.Length == 3) dicSearchDB[parts[0] + @"\" + parts[1]] = parts[2];
            }
        }

        /// <summary>
        /// Fills the labels from sidDetails and iCurrentSong; callers pass true to leave the STIL
        /// text as it is.
        /// </summary>
        private void UpdateSidInfo(bool bSkipStilUpdate)
        {
            Sid.GetPlayTime();
            lblSidTitle.Text = sidDetails.Title;
            lblSidAuthor.Text = sidDetails.Author;
            lblSidCopyright.Text = sidDetails.Released;
            lblSidSubSongs.Text = sidDetails.Subsongs.ToString();
            lblCurrentSubSong.Text = iCurrentSong.ToString();
            lblSidSongLength.Text = sidDetails.PlaytimeDisplay;
            lblSidDetails.Text = sidDetails.Sidversion + " v" + sidDetails.Versionnumber + ", " + sidDetails.SIDClockspeed + ", " +
                                 sidDetails.SIDChip + ", load " + sidDetails.loadAdress + ", init " + sidDetails.initAdress +
                                 ", play " + sidDetails.playAdress;
            if (!bSkipStilUpdate)
            {
                // Folder "MUSICIANS\H\X" and file "Tune.sid" give "/MUSICIANS/H/X/Tune.sid", the
                // form the STIL entries use; a tune with no entry shows an empty text.
                var sKey = "/" + sCurrentComposerNode.Replace('\\', '/') + "/" + sCurrentSidNode;
                lblSTILInfo.Text = dicSTILDetails != null && dicSTILDetails.ContainsKey(sKey) ? dicSTILDetails[sKey] : "";
            }
            SetWindowTitle();
        }

        /// <summary>
        /// Restarts the count and makes sure the timer runs at one tick per second.
        /// </summary>
        private void TickerStart()
        {
            iTickercount = 0;
            Timer.Interval = 1000;
            Timer.Start();
        }

        /// <summary>
        /// Only the count is reset; the timer keeps running because it also watches for clreq.txt.
        /// </summary>
        private void TickerStop()
        {
            iTickercount = 0;
        }

        /// <summary>
        /// Lists the .sid files of the selected folder, whose path is the node path with its file
        /// counts stripped.
        /// </summary>
        private void HVSCFolderView_AfterSelect(object sender, TreeViewEventArgs e)
        {
            // Under Mono, removing the selected tune selects the next one, which would then load
            // from the new folder; with no selection Clear loads nothing.
            SidList.SelectedNode = null;
            SidList.Nodes.Clear();
            var sFolder = GetPathFromNodeName(e.Node.FullPath);
            foreach (var file in new DirectoryInfo(sHvscPath + @"\" + sFolder).GetFiles("*.sid"))
                if (sSearchPattern == "*.sid" || searchResultFiles.Contains(file.Name))
                    SidList.Nodes.Add(file.Name);
        }

        /// <summary>
        /// Relies on HVSCFolderView.SelectedNode being set, since SidList only ever holds the tunes
        /// of the selected folder.
        /// </summary>
        private void SidList_AfterSelect(object sender, TreeViewEventArgs e)
        {
            StopSid();
            sCurrentComposerNode = GetPathFromNodeName(HVSCFolderView.SelectedNode.FullPath);
            sCurrentSidNode = e.Node.Text;
            sPlayMode = "hvsc";
            Sid = new SidTune(sHvscPath, sCurrentComposerNode, sCurrentSidNode, sPlayer2use);
            sidDetails = Sid.GetSidDetails();
            // With StartAtOne off and a tune whose start song is 3, playback begins at subsong 3.
            iCurrentSong = options.StartAtOne ? 1 : sidDetails.Startsong;
            Sid.SetCurrentSubSong(iCurrentSong);
            UpdateSidInfo(false);
            if (options.AutoStartSidEmu) StartSid();
        }

        private void SidList_DoubleClick(object sender, EventArgs e)
        {
            if (Sid != null) StartSid();
        }

        private void BtnStartPlaying_Click(object sender, EventArgs e)
        {
            if (Sid != null) StartSid();
        }

        private void BtnStopPlaying_Click(object sender, EventArgs e)
        {
            StopSid();
        }

        /// <summary>
        /// Example: the first click on column 4 sorts it ascending; a second click finds the same
        /// column and flips it to descending.
        /// </summary>
        private void PlayList_ColumnClick(object sender, ColumnClickEventArgs e)
        {
            // The same column again reverses the order; another column sorts ascending.
            if (e.Column == lvwColumnSorter.SortColumn)
                lvwColumnSorter.Order = lvwColumnSorter.Order == SortOrder.Ascending ? SortOrder.Descending : SortOrder.Ascending;
            else
            {
                lvwColumnSorter.SortColumn = e.Column;
                lvwColumnSorter.Order = SortOrder.Ascending;
            }
            // The sorter is set for this sort only: while set, every added row is sorted in at once,
            // by a column it may not have yet.
            PlayList.ListViewItemSorter = lvwColumnSorter;
            PlayList.Sort();
            PlayList.ListViewItemSorter = null;
        }
    }
}
