/*
 * Sequences playback for the main window of a SID tune player. A timer handler counts elapsed
 * seconds and picks up a link request left in clreq.txt. When the current tune's time is up, it
 * chooses what plays next, trying in order: shuffle over everything, shuffle within the folder,
 * the playlist, the next subtune, then tree order. NextSid, PrevSid and the random pickers mostly
 * move the selection in the folder tree HVSCFolderView or the file tree SidList, and the code
 * checks SidList straight after changing the folder selection, so it relies on that change having
 * refilled SidList. The fields Sid, sidDetails, iCurrentSong, sPlayMode and bIsPlaying are shared
 * by all these paths, and StartSid and StopSid keep the ticker, the buttons and bIsPlaying in
 * step. Playlists are stored as plain text with nine lines per entry plus a blank separator line,
 * and the loader also accepts two shorter record layouts.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.IO;
using System.Linq;
using System.Text;
using System.Text.RegularExpressions;
using System.Windows.Forms;

namespace SidTool_2
{
    public partial class MainForm : Form
    {
        /// <summary>
        /// The display reads iTickercount as whole seconds, so this handler is treated as firing
        /// once a second; it does link pickup, time display and the automatic move to the next
        /// tune, in that order.
        /// </summary>
        private void Timer_Tick(object sender, EventArgs e)
        {
            // Set only when the count reaches the allowed play time; the whole advance block below
            // depends on it.
            var bNextSong = false;

            // The count goes up even while nothing plays; the ticker helpers called on start and
            // stop are what govern it between tunes.
            iTickercount += 1;

            // The request file sits next to the executable and its first line is a path handed to
            // ProcessCommandLineRun; deleting it right after reading means each request is acted
            // on once.
            var txtfile = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "clreq.txt");
            if (File.Exists(txtfile))
                try
                {
                    // First() throws on an empty file, which lands in the catch below, so an empty
                    // request file is still deleted and reported as an error.
                    var sPath = File.ReadLines(txtfile).First();
                    File.Delete(txtfile);

                    SetStatusText("Playing song from sidtool:// link");
                    // The current tune is stopped before the link is processed, even when the line
                    // turns out to be empty.
                    StopSid();

                    // An empty first line is consumed and deleted but starts nothing.
                    if (sPath != "") ProcessCommandLineRun(sPath);
                }
                catch (Exception)
                {
                    File.Delete(txtfile);
                    UiTools.ShowErrorBox("An error occured trying to play sidtool:// link");
                }
            // Nothing plays: the ticks only wait for a link in clreq.txt.
            if (!bIsPlaying) return;
            // Example: iTickercount 125 gives "2" and "5"; the padding below turns that into
            // "2:05".
            var sPlayMins = Convert.ToString(iTickercount / 60);
            var sPlaySecs = Convert.ToString(iTickercount % 60);
            if (sPlaySecs.Length == 1) sPlaySecs = "0" + sPlaySecs;

            lblSidPlayTime.Text = sPlayMins + ":" + sPlaySecs;

            // With Keep going checked the limit is never tested, so the tune runs on past its
            // length until the user acts.
            if (cbKeepGoing.Checked) return;

            // The default limit is the tune's own length in seconds, taken from sidDetails.
            var sidPlaytime = sidDetails.PlaytimeinSecs;
            // A positive override replaces that length, except in playlist mode when
            // IgnoreMaxPlayTimeOverride is set; the leading asterisk marks an overridden limit.
            // Example: override 120 on a 300-second tune advances at tick 120 and shows "*2:00".
            if (options.MaxPlayTimeOverride > 0)
                if (sPlayMode != "playlist" || !options.IgnoreMaxPlayTimeOverride)
                {
                    sidPlaytime = options.MaxPlayTimeOverride;
                    lblSidPlayTime.Text = "*" + lblSidPlayTime.Text;
                }

            // The test is >=, so a limit of 0 advances on the first tick after playing starts.
            if (iTickercount >= sidPlaytime)
                bNextSong = true;

            // Any exception while advancing is swallowed so the tick handler never throws; because
            // StopSid has already run, playback can be left stopped.
            try
            {
                if (bNextSong)
                {
                    // StopSid runs first so the finished tune is reported and stopped before
                    // anything else is selected.
                    StopSid();
                    // The checks run in precedence order: shuffle all, shuffle folder, playlist,
                    // further subtune, and finally the next file in the tree.
                    if (cbShuffleAll.Checked)
                    {
                        NextRandomSidAll();
                    }
                    else if (cbShuffleFolder.Checked)
                    {
                        NextRandomSidFolder();
                    }
                    else if (sPlayMode == "playlist")
                    {
                        // 1 steps one row forward in the playlist; 0 tells NextPlayListSong to
                        // pick a random row instead.
                        var iCurrentItem = 1;
                        if (cbShufflePlayList.Checked) iCurrentItem = 0;
                        NextPlayListSong(iCurrentItem);
                    }
                    else if (sidDetails.Subsongs > iCurrentSong)
                    {
                        // Example: a file with 3 subsongs playing subtune 1 moves to 2; the loop
                        // then skips subtunes whose GetPlayTime is below SkipBelowMinPlaytime,
                        // stopping at the last subtune at the latest.
                        iCurrentSong += 1;
                        Sid.SetCurrentSubSong(iCurrentSong);
                        while ((sidDetails.Subsongs > iCurrentSong) && (Sid.GetPlayTime() < options.SkipBelowMinPlaytime))
                        {
                            iCurrentSong += 1;
                            Sid.SetCurrentSubSong(iCurrentSong);
                        }

                        // If even the last subtune reached is too short, this file is left: with a
                        // selected folder playback steps on in tree order, otherwise a random tune
                        // anywhere is picked.
                        if (Sid.GetPlayTime() >= options.SkipBelowMinPlaytime)
                        {
                            // The chosen subtune is played from the same file, and its details are
                            // shown again.
                            Sid.SetCurrentSubSong(iCurrentSong);
                            StartSid();
                            UpdateSidInfo(false);
                        }
                        else
                        {
                            if (HVSCFolderView.SelectedNode != null)
                            {
                                NextSid(HVSCFolderView.SelectedNode);
                            }
                            else
                            {
                                NextRandomSidAll();

                            }

                        }

                    }
                    else
                    {
                        // Holds the tune before advancing, so the loop below can tell whether a
                        // move replaced Sid.
                        var previous = Sid;
                        try
                        {
                            //Jump to first subtune
                            NextSid(HVSCFolderView.SelectedNode);
                        }
                        catch (Exception)
                        {
                            // A failed first move is retried once with the same move when a folder
                            // is selected; without a selection a random tune is picked instead.
                            if (HVSCFolderView.SelectedNode != null)
                            {
                                NextSid(HVSCFolderView.SelectedNode);
                            }
                            else
                            {
                                NextRandomSidAll();
                            }
                        }

                        // Keeps moving to further files until one meets the minimum play time, and
                        // stops when a move leaves the tune as it was (the end of the collection).
                        while (Sid != previous && Sid.GetPlayTime() < options.SkipBelowMinPlaytime)
                        {
                            // Each pass remembers the current tune before moving, so a move that
                            // leaves Sid unchanged ends the loop.
                            previous = Sid;
                            if (HVSCFolderView.SelectedNode != null)
                            {
                                NextSid(HVSCFolderView.SelectedNode);
                            }
                            else
                            {
                                NextRandomSidAll();
                            }

                        }
                    }

                    // StopSid above called TickerStop; the ticker is restarted once the next tune
                    // has been chosen.
                    TickerStart();
                }
            }
            catch
            {
            }
        }

        /// <summary>
        /// Picks a random node anywhere in the folder tree and selects it. If that folder shows no
        /// files in SidList it tries again recursively; otherwise it hands over to
        /// NextRandomSidFolder to pick a file there.
        /// </summary>
        private void NextRandomSidAll()
        {
         
            // The tree is flattened with each level's nodes before their descendants, so every
            // folder at any depth has the same chance.
            var nodesList = EnumerateAllTreeNodes<TreeNode>(HVSCFolderView);
            var rand = new Random();
            // BeginUpdate and EndUpdate are called once per recursion level, so the pairs stay
            // balanced as the calls unwind.
            HVSCFolderView.BeginUpdate();
            var index = rand.Next(0, nodesList.Count());
            HVSCFolderView.SelectedNode = nodesList[index];

            // Right after the selection, SidList is expected to show the files of the chosen
            // folder; a folder without files, such as a folder that only holds subfolders,
            // triggers another draw.
            if (SidList.GetNodeCount(false) == 0)
            {
                NextRandomSidAll();
                HVSCFolderView.EndUpdate();
            }
            else
            {
                NextRandomSidFolder();
                HVSCFolderView.EndUpdate();

                // Called after EndUpdate so the tree scrolls to the picked folder once drawing
                // resumes.
                HVSCFolderView.SelectedNode.EnsureVisible();
            }

            

        }

        /// <summary>
        /// Picks a random file among the top-level nodes of SidList and selects it.
        /// </summary>
        private void NextRandomSidFolder()
        {
            try
            {
                var count = SidList.GetNodeCount(false);
                var rand = new Random();
                // Without a selection, drawing the tune already selected still raises AfterSelect.
                SidList.SelectedNode = null;
                // Random.Next(count) gives 0 to count-1; with count 0 it gives 0 and Nodes[0]
                // throws, which the catch turns into the "No Sids" message.
                SidList.SelectedNode = SidList.Nodes[rand.Next(count)];
                SidList.SelectedNode.EnsureVisible();
            }
            catch
            {
                UiTools.ShowErrorBox(this, "No Sids in current folder");
            }
        }

        /// <summary>
        /// Recursively collects every node under parentNode, or under the whole tree when none is
        /// given. Each level's children come first, then the descendants of each child in turn.
        /// Example: roots A (with child A1) and B give A, B, A1.
        /// </summary>
        private List<T> EnumerateAllTreeNodes<T>(TreeView tree, T parentNode = null) where T : TreeNode
        {
            // A node without children ends the recursion with an empty list.
            if (parentNode != null && parentNode.Nodes.Count == 0)
                return new List<T>();

            // Cast<T> throws if any node is not a T.
            var children = (parentNode != null ? parentNode.Nodes : tree.Nodes).Cast<T>().ToList();
            var nodes = new List<T>(1024);
            nodes.AddRange(children);
            children.ForEach(n => { nodes.AddRange(EnumerateAllTreeNodes(tree, n)); });

            return nodes;
        }

        /// <summary>
        /// GetNodeCount(true) counts all descendants, so this is true whenever the node has at
        /// least one child; null gives false.
        /// </summary>
        private bool HasSubnodes(TreeNode tn)
        {
            if (tn == null) return false;
            if (tn.GetNodeCount(true) >= 1) return true;
            return false;
        }

        /// <summary>
        /// Regex.Escape turns ? and * into \? and \*, which are then replaced by . and .*; example
        /// "a*b?" becomes "a.*b.". There are no anchors, so IsMatch finds the pattern anywhere in
        /// the text.
        /// </summary>
        private static string WildCardToRegular(string value)
        {
            return Regex.Escape(value).Replace("\\?", ".").Replace("\\*", ".*");
        }

        /// <summary>
        /// Searches one composer folder for a term in three ways: file names, STIL text and the
        /// search database. Every hit adds to iSearchHits and appends the file name to
        /// searchResultFiles, so one file can be counted and listed more than once. Returns true if
        /// any hit was found; an exception shows its message and returns what was found before it.
        /// </summary>
        private bool HasFilesSearchedfor(string sSearchPattern, TreeNode tn)
        {
            var bReturn = false;

            try
            {
                // Removes a " (" plus digits plus ")" suffix from node text; example "Composer
                // (42)" becomes "Composer", so the node path maps to a folder under sHvscPath.
                var regex = new Regex(@" \(\d*\)*");
                var composerPath = sHvscPath + @"\" + regex.Replace(tn.FullPath, "") + @"\";

                SetStatusText("Searching filenames...");
                // The term goes straight into the file-system wildcard "*term*.sid", so ? and *
                // typed by the user act as wildcards here.
                var lstSidFiles = new DirectoryInfo(composerPath + @"\").GetFiles("*" + sSearchPattern + "*.sid");
                if (lstSidFiles.GetLength(0) > 0)
                {
                    iSearchHits = iSearchHits + lstSidFiles.GetLength(0);
                    bReturn = true;

                    foreach (var sidFile in lstSidFiles)
                        searchResultFiles.Add(sidFile.Name);
                }

                SetStatusText("Searching STIL...");
                // All .sid files in the folder are listed again, for the STIL and database checks.
                lstSidFiles = new DirectoryInfo(composerPath).GetFiles("*.sid");
                foreach (var sidFile in lstSidFiles)
                {
                    // Search STIL for matching string
                    if (dicSTILDetails != null)
                    {
                        // STIL keys use forward slashes and a leading slash: "/" + folder path +
                        // "/" + file name.
                        var sComposerNode = tn.FullPath.Replace('\\', '/');
                        var sKeyName = "/" + GetPathFromNodeName(sComposerNode) + "/" + sidFile.Name;
                        if (dicSTILDetails.ContainsKey(sKeyName))
                        {
                            // string.Contains is an exact, case-sensitive substring test with no
                            // wildcards, unlike the database check below.
                            if (dicSTILDetails[sKeyName].Contains(sSearchPattern))
                            {
                                bReturn = true;
                                iSearchHits = iSearchHits + 1;
                                searchResultFiles.Add(sidFile.Name);
                            }
                        }
                    }

                    // Status text is set once per file, so it flickers during a large folder.
                    SetStatusText("Searching database...");

                    // Database keys use backslashes and no leading slash, and matching there is a
                    // case-insensitive wildcard match anywhere in the stored value.
                    if (dicSearchDB != null)
                        if (dicSearchDB.ContainsKey(GetPathFromNodeName(tn.FullPath) + @"\" + sidFile.Name))
                        {
                            var reg = new Regex(WildCardToRegular(sSearchPattern), RegexOptions.IgnoreCase);
                            var sValue = dicSearchDB[GetPathFromNodeName(tn.FullPath) + @"\" + sidFile.Name];
                            if (reg.IsMatch(sValue))
                            {
                                bReturn = true;
                                iSearchHits = iSearchHits + 1;
                                searchResultFiles.Add(sidFile.Name);
                            }
                        }
                }
            }
            catch (Exception ex)
            {
                UiTools.ShowErrorBox(this, ex.Message);
            }

            return bReturn;
        }

        /// <summary>
        /// Moves the selection one step forward through the collection. For a folder without
        /// subfolders it selects the next file in SidList, or else moves to the next sibling
        /// folder, the parent's next sibling, or the grandparent's next sibling, and selects its
        /// first file. For a folder with subfolders it selects the next file or descends into the
        /// first subfolder. Folders with no files are passed by recursing from the newly selected
        /// folder.
        /// </summary>
        private void NextSid(TreeNode tnComposerNode)
        {
            // Select next song or folder and play
            if (tnComposerNode == null) HVSCFolderView.SelectedNode = HVSCFolderView.Nodes[0];

            // FirstNode null means the folder has no subfolders, so its files are the only tunes
            // at this level.
            if (tnComposerNode.FirstNode == null)
                //Its a sid, Jump to next sid
                if ((SidList.SelectedNode != null) && (SidList.SelectedNode.NextNode != null))
                {
                    //Just advances one node here, no subtunes; works here.
                    SidList.SelectedNode = SidList.SelectedNode.NextNode;
                }
                else
                    try
                    {
                        // After the sibling is selected, SidList holds its files; if it has none,
                        // the search continues from that folder.
                        if (tnComposerNode.NextNode != null)
                        {
                            HVSCFolderView.SelectedNode = tnComposerNode.NextNode;
                            if (SidList.Nodes.Count > 0)
                                SidList.SelectedNode = SidList.Nodes[0];
                            else
                                NextSid(HVSCFolderView.SelectedNode);
                        }
                        else
                        {
                            // Only two levels are climbed; if neither the parent nor the
                            // grandparent has a next sibling, this is treated as the end of the
                            // collection.
                            if (HVSCFolderView.SelectedNode.Parent.NextNode == null &&
                                HVSCFolderView.SelectedNode.Parent.Parent.NextNode == null)
                            {
                                StopSid();
                                UiTools.ShowInfoBox(this, "Done playing.");
                                return;
                            }

                            // The parent's next sibling is preferred, and the grandparent's is
                            // used only when the parent has none.
                            HVSCFolderView.SelectedNode = HVSCFolderView.SelectedNode.Parent.NextNode ??
                                                          HVSCFolderView.SelectedNode.Parent.Parent.NextNode;
                            if (SidList.GetNodeCount(false) != 0)
                            {
                                SidList.SelectedNode = SidList.Nodes[0];
                            }
                            else
                            {
                                // If the recursion still leaves SidList empty, one more step is
                                // taken from wherever it landed.
                                NextSid(HVSCFolderView.SelectedNode);
                                if (SidList.GetNodeCount(false) == 0)
                                    NextSid(HVSCFolderView.SelectedNode);
                                else
                                    SidList.SelectedNode = SidList.Nodes[0];
                            }
                        }
                    }
                    catch (NullReferenceException)
                    {
                        // A null reference while climbing, for example a top-level node without a
                        // parent, is taken as the end; unlike the branch above, it also stops the
                        // timer.
                        StopSid();
                        Timer.Stop();
                        UiTools.ShowInfoBox(this, "Done playing.");
                        return;
                    }
                    catch (Exception ex)
                    {
                        UiTools.ShowErrorBox(this, ex.ToString());
                    }
            else
                try
                {
                    // We are inside a folder with the next songs
                    if ((SidList.GetNodeCount(false) > 0) && (SidList.SelectedNode != null) && (SidList.SelectedNode.Index < SidList.GetNodeCount(false) - 1))
                    {
                        // The Index check makes sure a next file exists before stepping to it.
                        SidList.SelectedNode = SidList.SelectedNode.NextNode;
                    }
                    else
                    {

                        
                        // Selecting the first subfolder refills SidList with that subfolder's
                        // files.
                        if (tnComposerNode.FirstNode != null)
                            HVSCFolderView.SelectedNode = tnComposerNode.FirstNode;

                        

                        // A subfolder without files is handled by recursing into it.
                        if (SidList.GetNodeCount(false) == 0)
                        {
                            NextSid(HVSCFolderView.SelectedNode);
                        }
                        else
                        {
                            SidList.SelectedNode = SidList.Nodes[0];
                        }
                    }
                }
                catch
                {
                    /* ignored */
                }
        }

        /// <summary>
        /// Mirrors NextSid backwards: it steps to the previous file, or moves to a previous or
        /// parent folder and selects the last file there. Folders without files are passed by
        /// recursing.
        /// </summary>
        private void PrevSid(TreeNode node)
        {
            // Select previous song or folder and play

            if (node.FirstNode == null)
            {
                // We are inside a folder with a list of songs (files)

                if ((SidList.SelectedNode != null) && (SidList.SelectedNode.PrevNode != null))
                {
                    // Previous song in current folder
                    SidList.SelectedNode = SidList.SelectedNode.PrevNode;
                }
                else
                {
                    // Select previous folder

                    try
                    {
                        if (node.PrevNode != null)
                        {
                            //Move to last file of Previous folder
                            HVSCFolderView.SelectedNode = node.PrevNode.LastNode ?? node.PrevNode;

                            // The last file is selected, so moving backwards continues from the
                            // end of that folder.
                            if (SidList.Nodes.Count > 0)
                                SidList.SelectedNode = SidList.Nodes[SidList.GetNodeCount(false) - 1];
                            else
                                PrevSid(HVSCFolderView.SelectedNode);
                        }
                        else
                        {
                            // With no previous sibling the parent folder is selected next.
                            HVSCFolderView.SelectedNode = HVSCFolderView.SelectedNode.Parent;

                            if (SidList.GetNodeCount(false) != 0)
                            {
                                if (SidList.Nodes.Count > 0)
                                    SidList.SelectedNode = SidList.Nodes[SidList.GetNodeCount(false) - 1];
                                else
                                    PrevSid(HVSCFolderView.SelectedNode);
                            }
                            else
                            {
                                // After recursing, one more step back is taken if SidList is still
                                // empty.
                                PrevSid(HVSCFolderView.SelectedNode);
                                if (SidList.GetNodeCount(false) == 0)
                                    PrevSid(HVSCFolderView.SelectedNode);
                                else
                                    SidList.SelectedNode = SidList.Nodes[SidList.GetNodeCount(false) - 1];
                            }
                        }
                    }
                    catch (NullReferenceException)
                    {
                        // A null reference, for example climbing past the top, is taken as
                        // reaching the start of the collection.
                        StopSid();
                        UiTools.ShowInfoBox(this, "Done playing");
                    }
                    catch (Exception ex)
                    {
                        UiTools.ShowErrorBox(this, ex.ToString());
                    }
                }
            }
            else
            {
                
                //Selected node has sublist items, this is the subnode handler

                if ((SidList.GetNodeCount(false) > 0) && (SidList.SelectedNode.Index >= 1))
                {
                    // The previous file in the current list is selected when the selected file is
                    // not the first.
                    SidList.SelectedNode = SidList.SelectedNode.PrevNode;
                }
                else
                {
                    if (node.PrevNode != null)
                    {
                        // Selecting the previous sibling folder refills SidList; its last file is
                        // then selected if it has any.
                        HVSCFolderView.SelectedNode = node.PrevNode;

                        if (SidList.GetNodeCount(false) > 0)
                        {
                            SidList.SelectedNode = SidList.Nodes[SidList.GetNodeCount(false) - 1];
                        }

                        // A folder reached that holds no tunes: go down to its last subfolder.
                        if (SidList.GetNodeCount(false) == 0)
                            HVSCFolderView.SelectedNode =
                                HVSCFolderView.SelectedNode.LastNode.LastNode ?? HVSCFolderView.SelectedNode.LastNode;
                    }

                    // At the first sibling, the parent is selected and stepping back continues
                    // from there.
                    if (node.PrevNode == null)
                    {
                        HVSCFolderView.SelectedNode = HVSCFolderView.SelectedNode.Parent;
                        PrevSid(HVSCFolderView.SelectedNode);
                    }

                    // This check runs after the branches above have changed the selection; it
                    // recurses only when a previous sibling existed, otherwise it picks the last
                    // file shown.
                    if (SidList.GetNodeCount(false) == 0)
                    {
                        if (node.PrevNode != null)
                        {
                            PrevSid(HVSCFolderView.SelectedNode);
                        }
                    }
                    else
                    {
                        SidList.SelectedNode = SidList.Nodes[SidList.GetNodeCount(false) - 1];
                    }
                }
            }
        }

        /// <summary>
        /// iCurrentItem is a step: 1 moves forward, -1 moves back and 0 picks a random row. The
        /// step is added to the focused row's index when any row is selected, otherwise the step
        /// itself is used as the index. The chosen row's tune is built, set to the stored subtune
        /// and started.
        /// </summary>
        private void NextPlayListSong(int iCurrentItem = 0)
        {
            //Invert the prev song logic
            var iNextItem = iCurrentItem;

            if (PlayList.SelectedItems.Count > 0)
            {
                // Uses FocusedItem while only checking SelectedItems, so both are expected to
                // refer to the same row.
                PlayList.FocusedItem.BackColor = Color.White;
                iNextItem = PlayList.FocusedItem.Index + iCurrentItem;
            }

            // Clamped to 0..Count. Index Count fails the check below, so at the end of the list
            // nothing new starts. Example: 5 rows, focused index 4, step 1 gives 5, and playback
            // stays stopped. A step of -1 from row 0 gives -1, clamped to 0, which replays the
            // first row.
            if (iNextItem > PlayList.Items.Count) iNextItem = PlayList.Items.Count;
            if (iNextItem < 0) iNextItem = 0;

            // Every row's highlight is cleared before the new row is highlighted.
            for (var i = 0; i <= PlayList.Items.Count - 1; i++)
                PlayList.Items[i].BackColor = Color.White;


            
            // In random mode the computed index is discarded and a row is drawn from 0 to Count-1.
            if (iCurrentItem == 0)
            { 
                Random rnd = new Random();
                iNextItem = rnd.Next(0, PlayList.Items.Count);
            }

            if (iNextItem <= PlayList.Items.Count - 1)
            {
                //Jump to next song in playlist
                PlayList.FocusedItem = PlayList.Items[iNextItem];

                StopSid();

                // Columns 5 and 4 hold the composer folder and the tune file, in the same order
                // BtnAddToPlayList_Click writes them.
                sCurrentComposerNode = PlayList.FocusedItem.SubItems[5].Text;
                sCurrentSidNode = PlayList.FocusedItem.SubItems[4].Text;

                Sid = new SidTune(sHvscPath, sCurrentComposerNode, sCurrentSidNode,
                    sPlayer2use);

                // The details are read before the subtune is set; StartSid reads them again
                // afterwards.
                sidDetails = Sid.GetSidDetails();
                // Column 2's first token is the row's subtune, as PlayList_SelectedIndexChanged reads it.
                Sid.iCurrentSong = Convert.ToInt32(PlayList.FocusedItem.SubItems[2].Text.Split(' ')[0]);
                iCurrentSong = Sid.iCurrentSong;

                StartSid();

                // The playing row is marked with the caption colour; the loop above resets all
                // others to white.
                PlayList.FocusedItem.BackColor = SystemColors.ActiveCaption;
                PlayList.FocusedItem.Focused = true;
                PlayList.FocusedItem.EnsureVisible();
            }
        }
        
        private void BtnNextSid_Click(object sender, EventArgs e)
        {
            PlayNextSid();
        }
        
        /// <summary>
        /// Chooses and starts the next tune on request, using the same precedence as the timer. Any
        /// current tune is stopped and the subtune reset to 1, so the next file starts from its
        /// first subtune.
        /// </summary>
        private void PlayNextSid()
        {
            if (Sid != null)
            {
                StopSid();
                iCurrentSong = 1;
            }

            if (cbShuffleAll.Checked)
            {
                NextRandomSidAll();
                return;
            }

            if (cbShuffleFolder.Checked)
            {
                NextRandomSidFolder();
                return;
            }

            if (sPlayMode == "playlist")
            {
                var iCurrentItem = 1;

                if (cbShufflePlayList.Checked) iCurrentItem = 0;
                NextPlayListSong(iCurrentItem);
                return;
            }


            try
            {
                // With no folder selected, stepping starts from the first root node; any exception
                // from the tree walk is swallowed.
                if (HVSCFolderView.SelectedNode == null) HVSCFolderView.SelectedNode = HVSCFolderView.Nodes[0];

                if (HVSCFolderView.SelectedNode != null) NextSid(HVSCFolderView.SelectedNode);

     
            }
            catch
            {
            }
        }

        private void BtnPrevSid_Click(object sender, EventArgs e)
        {
            PlayPrevSid();
        }
        
        /// <summary>
        /// Backward counterpart of PlayNextSid. The shuffle modes still pick randomly, and the
        /// playlist steps by -1. Shuffle folder is tested before shuffle all, but their checkbox
        /// handlers keep at most one of them checked.
        /// </summary>
        private void PlayPrevSid()
        {
            if (Sid != null)
            {
                StopSid();
                iCurrentSong = 1;
            }

            if (cbShuffleFolder.Checked)
            {
                NextRandomSidFolder();
                return;
            }

            if (cbShuffleAll.Checked)
            {
                NextRandomSidAll();
                return;
            }

            if (sPlayMode == "playlist")
            {
                // -1 steps one row back; shuffle mode overrides it with 0 for a random row.
                var iCurrentItem = -1;

                if (cbShufflePlayList.Checked) iCurrentItem = 0;
                NextPlayListSong(iCurrentItem);
                return;
            }

            try
            {
                if (HVSCFolderView.SelectedNode == null) HVSCFolderView.SelectedNode = HVSCFolderView.Nodes[0];

                if (HVSCFolderView.SelectedNode != null) PrevSid(HVSCFolderView.SelectedNode);

            }
            catch
            {
            }
        }
        
        /// <summary>
        /// Moves to the next subtune of the same file, only when one remains.
        /// </summary>
        private void BtnNextSubtune_Click(object sender, EventArgs e)
        {
            if (sidDetails.Subsongs > iCurrentSong)
            {
                if (Sid != null) StopSid();

                iCurrentSong += 1;
                Sid.SetCurrentSubSong(iCurrentSong);


                // true skips the STIL refresh, as the file has not changed.
                StartSid(true);
            }
        }

        private void BtnPrevSubtune_Click(object sender, EventArgs e)
        {
            // Subtune numbers start at 1, so the first subtune cannot go further back.
            if (iCurrentSong > 1)
            {
                if (Sid != null) StopSid();

                iCurrentSong -= 1;
                Sid.SetCurrentSubSong(iCurrentSong);

                StartSid(true);
            }
        }
        
        /// <summary>
        /// Plays the current Sid. It stops the tune and restarts the ticker, reloads details for
        /// the current subtune, updates the info panel, then starts playback and sets the buttons
        /// and title. Callers must have set Sid, and the subtune when needed, before calling.
        /// </summary>
        private void StartSid(bool bSkipStilUpdate = false)
        {
            Sid.StopPlaying();
            TickerStart();

            sidDetails = Sid.GetSidDetails();
            UpdateSidInfo(bSkipStilUpdate);
            Sid.StartPlaying();


            // The subtune buttons are enabled only when the file has more than one subsong.
            BtnPrevSubtune.Enabled = sidDetails.Subsongs > 1;
            BtnNextSubtune.Enabled = sidDetails.Subsongs > 1;

            BtnStartPlaying.Enabled = false;
            BtnStopPlaying.Enabled = true;
            bIsPlaying = true;
            SetWindowTitle();
        }

        /// <summary>
        /// Example title: "SidTool - Sid: Some Title - Playlist: mylist", using the playlist's file
        /// name without extension; before any tune is loaded the Sid part reads "(none)".
        /// </summary>
        private void SetWindowTitle()
        {
            var sSidTitle = " - Sid: (none)";
            var sListTitle = " - Playlist: " + Path.GetFileNameWithoutExtension(options.Playlist);

            if (sidDetails != null) sSidTitle = " - Sid: " + sidDetails.Title;
            Text = "SidTool" + sSidTitle + sListTitle;
        }

        /// <summary>
        /// Stops playback and resets the ticker, buttons and bIsPlaying. With no tune loaded, only
        /// the ticker and the controls are reset.
        /// </summary>
        private void StopSid()
        {
            if (Sid != null)
            {

                // Called with false before stopping; adding to the playlist calls it with true.
                SendUserData(Sid, false);
                Sid.StopPlaying();
            }

            TickerStop();
            BtnStartPlaying.Enabled = true;
            BtnStopPlaying.Enabled = false;
            bIsPlaying = false;
        }
        
        /// <summary>
        /// The shuffle modes exclude each other: checking one unchecks the other two, whose own
        /// handlers reset their colour, and the checked box is highlighted.
        /// </summary>
        private void CbShuffleFolder_CheckedChanged(object sender, EventArgs e)
        {
            cbShuffleFolder.BackColor = SystemColors.Control;
            if (cbShuffleFolder.Checked)
            {
                cbShuffleAll.Checked = false;
                cbShufflePlayList.Checked = false;

                cbShuffleFolder.BackColor = SystemColors.ActiveCaption;
            }
        }
        
        private void CbShuffleAll_CheckedChanged(object sender, EventArgs e)
        {
            cbShuffleAll.BackColor = SystemColors.Control;
            if (cbShuffleAll.Checked)
            {
                cbShuffleFolder.Checked = false;
                cbShufflePlayList.Checked = false;

                cbShuffleAll.BackColor = SystemColors.ActiveCaption;
            }
        }

        private void CbShufflePlayList_CheckedChanged(object sender, EventArgs e)
        {
            cbShufflePlayList.BackColor = SystemColors.Control;
            if (cbShufflePlayList.Checked)
            {
                cbShuffleAll.Checked = false;
                cbShuffleFolder.Checked = false;

                cbShufflePlayList.BackColor = SystemColors.ActiveCaption;
            }
        }
        
        /// <summary>
        /// Appends the playing tune as a row with nine columns: title, author, "subtune / count",
        /// play time, tune file, composer folder, release, chip and an empty last column. With no
        /// tune loaded, the NullReferenceException only sets a status message.
        /// </summary>
        private void BtnAddToPlayList_Click(object sender, EventArgs e)
        {
            try
            {
                var sComposer = sidDetails.Author;
                var sSong = sidDetails.Title;
                var sComposerNode = sCurrentComposerNode.ToString();
                var sSidNode = sCurrentSidNode.ToString();
                var sSubtune = iCurrentSong.ToString();
                var sSongLength = sidDetails.PlaytimeDisplay;
                var sRelease = sidDetails.Released;
                var sChip = sidDetails.SIDChip;

                PlayList.View = View.Details;
                var liData = PlayList.Items.Add(sSong);
                liData.SubItems.Add(sComposer);
                // Example: subtune 2 of 5 gives "2 / 5"; the playlist readers take the first
                // space-separated token, 2, as the subtune.
                liData.SubItems.Add(sSubtune + " / " + sidDetails.Subsongs);
                liData.SubItems.Add(sSongLength);
                liData.SubItems.Add(sSidNode);
                liData.SubItems.Add(sComposerNode);

                try
                {
                    liData.SubItems.Add(sRelease);
                    liData.SubItems.Add(sChip);
                    liData.SubItems.Add("");
                }
                catch
                {
                    /* ignored */
                }

                // Marks the list as changed so the change can be noticed later; SavePlayList
                // clears this flag.
                bPlayListChanged = true;

                SendUserData(Sid, true);
            }
            catch (NullReferenceException)
            {
                SetStatusText("Nothing selected?");
            }
        }

        /// <summary>
        /// Writes the playlist to a file. Without a name, a non-empty list prompts with a save
        /// dialog, while an empty list returns at the null check. Each row with a tune file is
        /// written as nine trimmed lines with NUL characters removed, then a blank line. Afterwards
        /// the file becomes the default playlist and templist.stl in the startup folder is deleted.
        /// </summary>
        private void SavePlayList(string filename = null)
        {
            // Save PlayList 
            if ((PlayList.Items.Count > 0) && (filename == null))
            {
                var saveFileDialog1 = new SaveFileDialog
                {
                    Filter = @"SidPlayList (*.stl)|*.stl"
                };
                if (saveFileDialog1.ShowDialog() == DialogResult.OK)
                {
                    // ".stl" is appended when the chosen name lacks that extension.
                    if (saveFileDialog1.FileName.Substring(saveFileDialog1.FileName.Length - 4) != ".stl")
                        saveFileDialog1.FileName += ".stl";

                    filename = saveFileDialog1.FileName;
                }
                else
                {
                    return;
                }
            }

            if (filename == null) return;

            using (var output = new StreamWriter(filename, false, Encoding.UTF8))
            {
                try
                {
                    foreach (ListViewItem item in PlayList.Items)
                    {
                        // Rows without a tune file in column 4 are not written.
                        if (item.SubItems[4].Text == "")
                            continue;
                        // Rows read from an older layout have six columns; the missing ones are saved empty.
                        while (item.SubItems.Count < 9) item.SubItems.Add("");
                        output.WriteLine(item.SubItems[0].Text.Trim().Replace("\0", string.Empty));
                        output.WriteLine(item.SubItems[1].Text.Trim().Replace("\0", string.Empty));
                        output.WriteLine(item.SubItems[2].Text.Trim().Replace("\0", string.Empty));
                        output.WriteLine(item.SubItems[3].Text.Trim().Replace("\0", string.Empty));
                        output.WriteLine(item.SubItems[4].Text.Trim().Replace("\0", string.Empty));
                        output.WriteLine(item.SubItems[5].Text.Trim().Replace("\0", string.Empty));
                        output.WriteLine(item.SubItems[6].Text.Trim().Replace("\0", string.Empty));
                        output.WriteLine(item.SubItems[7].Text.Trim().Replace("\0", string.Empty));
                        output.WriteLine(item.SubItems[8].Text.Trim().Replace("\0", string.Empty));
                        output.WriteLine();
                    }
                }
                catch
                {
                    UiTools.ShowErrorBox("An error occured while saving");
                }

                output.Close();
            }

            // Runs even when writing failed inside the catch above.
            options.Playlist = filename;

            var Templist = new FileInfo(Path.Combine(Application.StartupPath, "templist.stl"));
            // FileInfo.Delete does nothing if the file does not exist.
            Templist.Delete();

            SetWindowTitle();
            SetStatusText("Playlist saved!");
            bPlayListChanged = false;
        }

        private void LoadPlayList(string filename = "")
        {
            ListViewItem liData;
            // Load PlayList 

            var openFileDialog1 = new OpenFileDialog
            {
                DefaultExt = ".spl",
                Filter = @"SidPlayList (*.stl)|*.stl|All files|*.*"
            };
            // Short-circuit: the dialog is shown only when no file name was passed.
            if ((!string.IsNullOrEmpty(filename)) || (openFileDialog1.ShowDialog() == DialogResult.OK))
            {
                PlayList.Items.Clear();

                // When a name was passed, the dialog never ran, its FileName is empty, and the
                // passed name is kept.
                filename = !string.IsNullOrEmpty(openFileDialog1.FileName) ? openFileDialog1.FileName : filename;

                // Save as default list in config
                options.Playlist = filename;
                // The file is saved as the default playlist in the config before it has been read.
                frmOptions.SaveConfig(options);
                var bPLNotUpdated = false;
                using (var file = new StreamReader(filename, true))
                {
                    var item = new string[9];
                    var iRecords = 0;
                    while (!file.EndOfStream)
                    {
                        item[1] = file.ReadLine();
                        item[2] = file.ReadLine();
                        item[3] = file.ReadLine();
                        item[4] = file.ReadLine();
                        item[5] = file.ReadLine();
                        item[6] = file.ReadLine();

                        // A blank sixth line is the separator after a five-line record.
                        if (item[6] == "")
                        {
                            liData = PlayList.Items.Add(item[2]);
                            liData.SubItems.Add(item[1]);
                            liData.SubItems.Add(item[3]);
                            liData.SubItems.Add("");
                            liData.SubItems.Add(item[5]);
                            liData.SubItems.Add(item[4]);
                        }
                        else
                        {
                            liData = PlayList.Items.Add(item[1]);
                            liData.SubItems.Add(item[2]);
                            liData.SubItems.Add(item[3]);
                            liData.SubItems.Add(item[4]);
                            liData.SubItems.Add(item[5]);
                            liData.SubItems.Add(item[6]);
                            // The seventh line decides between layouts: non-empty means release,
                            // chip and one more column follow, then the blank separator line.
                            item[0] = file.ReadLine();
                            iRecords += 1;

                            if (item[0] != "")
                            {
                                liData.SubItems.Add(item[0]);
                                liData.SubItems.Add(file.ReadLine());
                                liData.SubItems.Add(file.ReadLine());

                                // Read empty line: 
                                item[0] = file.ReadLine();
                            }
                            else
                            {
                                // A six-column record raises the flag only when it is not the
                                // first record read in the else branch.
                                if (iRecords > 1) bPLNotUpdated = true;
                            }
                        }
                    }
                }

                var iCount = PlayList.Items.Count;
                SetStatusText(@"Loaded " + iCount + @" songs from Playlist.");
                SetWindowTitle();

                if (bPLNotUpdated)
                {
                    UiTools.ShowInfoBox(this,
                        "Sidtool will now update your Playlist to match the new format. This may take a few seconds.\r\n" +
                        " Please create a backup of your playlist before clicking ok.");
                    // Converts rows loaded in the older layout after the user has been told.
                    UpdateV22Playlist();
                }
            }
        }

        private void BtnPlayListSave_Click(object sender, EventArgs e)
        {
            // Saves over the current default playlist without a dialog, in the same layout as
            // Save as.
            if (options.Playlist == "") return;
            // Passing a name skips the dialog branch in SavePlayList, so an empty list still
            // writes an empty file.
            SavePlayList(options.Playlist);
        }

        private void BtnPlayListSaveAs_Click(object sender, EventArgs e)
        {
            SavePlayList();
            SetWindowTitle();
        }

        private void BtnPlayListLoad_Click(object sender, EventArgs e)
        {
            LoadPlayList("");
            SetWindowTitle();
        }

        /// <summary>
        /// Loads and starts the focused playlist row when the selection changes. It also sets
        /// sPlayMode to "playlist", so the timer and the next and previous buttons follow the list
        /// afterwards. Any failure, such as a missing focused row or an unreadable subtune column,
        /// returns silently with playback stopped.
        /// </summary>
        private void PlayList_SelectedIndexChanged(object sender, EventArgs e)
        {
            // While bSkipAutostart is set, a selection change neither stops nor starts anything.
            if (bSkipAutostart) return;
            //To prevent stuck playlist items on newsong
            if (Sid != null) StopSid();

            for (var i = 0; i < PlayList.Items.Count; i++)
                PlayList.Items[i].BackColor = Color.White;
            BtnStopPlaying.Enabled = false;
            BtnStartPlaying.Enabled = true;

            try
            {
                // Columns 4 and 5 give the tune file and the composer folder, as written by
                // BtnAddToPlayList_Click.
                sCurrentSidNode = PlayList.FocusedItem.SubItems[4].Text;
                sCurrentComposerNode = PlayList.FocusedItem.SubItems[5].Text;

                lblSidPlayTime.Text = "0:00";

                TickerStop();

                Sid = new SidTune(sHvscPath, sCurrentComposerNode, sCurrentSidNode,
                    sPlayer2use);
                sidDetails = Sid.GetSidDetails();

                // Example: "3 / 7" splits into "3", "/", "7", and the first part becomes the
                // subtune; a value that is not a number throws and lands in the catch.
                var PlayingSub = PlayList.FocusedItem.SubItems[2].Text.Split(' ');

                Sid.iCurrentSong = Convert.ToInt32(PlayingSub[0]);
                iCurrentSong = Sid.iCurrentSong;

                if (sidDetails.Subsongs <= 1)
                {
                    BtnPrevSubtune.Enabled = false;
                    BtnNextSubtune.Enabled = false;
                }
                else
                {
                    BtnPrevSubtune.Enabled = true;
                    BtnNextSubtune.Enabled = true;
                }

                // The info panel is filled from the newly loaded tune; StartSid below also updates
                // it as part of starting playback.
                UpdateSidInfo(false);

                if (!bSkipAutostart) StartSid();

                // Set only after a successful start, so a failing row leaves the previous mode
                // unchanged.
                sPlayMode = "playlist";
            }
            catch
            {
                return;
            }
        }
    }
}
