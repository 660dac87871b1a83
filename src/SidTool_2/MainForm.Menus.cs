/*
 * Menu, context-menu and mouse handlers of the main window, working on the HVSC folder tree
 * (HVSCFolderView), the tune tree (SidList) and the playlist (PlayList). Most handlers read the
 * selected nodes, turn the folder node's FullPath into a collection path with GetPathFromNodeName,
 * and then build a link, start a tune or save a position from it. They share the form's state:
 * sHvscPath, the current SidTune in Sid, iCurrentSong, sidDetails and the
 * sCurrentComposerNode/sCurrentSidNode pair. The database build disables the views and runs to the
 * end inside its click handler before reloading the database.
 */
using System;
using System.Drawing;
using System.IO;
using System.Windows.Forms;
using Microsoft.Win32;

namespace SidTool_2
{
    public partial class MainForm : Form
    {
        // open about window
        private void AboutSidToolToolStripMenuItem_Click(object sender, EventArgs e)
        {            
            // The dialog is modal. When nothing is playing, a fixed tune at subsong 7 is loaded
            // from sHvscPath and started first, and nothing here stops it when the dialog closes.
            using (var aboutWindow = new AboutForm(sCurrentVersion))
            {
                if (!this.bIsPlaying)
                {
                    Sid = new SidTune(
                                      this.sHvscPath,
                                      "MUSICIANS\\H\\Huelsbeck_Chris",
                                      "Great_Giana_Sisters.sid",
                                      "sidplay2"
                                     );
                    Sid.iCurrentSong = 7;  // set to subsong #7
                    Sid.StartPlaying();
                }

                aboutWindow.ShowDialog(this);
            }
        }

        // select HVSC root
        private void SetHVSCFolderToolStripMenuItem_Click(object sender, EventArgs e)
        {
            SetHVSCFolder(false);
        }

        // save playlist
        private void SavePlaylistToolStripMenuItem_Click(object sender, EventArgs e)
        {
            SavePlayList(null);
        }

        // open playlist
        private void OpenPlaylistToolStripMenuItem_Click(object sender, EventArgs e)
        {
            LoadPlayList("");
        }


        /// <summary>
        /// The three views are switched together so that no folder, tune or playlist entry can be
        /// chosen while the search database is built.
        /// </summary>
        void SetViewsEnabled(bool enabled)
        {
            this.HVSCFolderView.Enabled = enabled;
            this.SidList.Enabled = enabled;
            this.PlayList.Enabled = enabled;
        }

        // build search db
        private void BuildSearchDBToolStripMenuItem_Click(object sender, EventArgs e)
        {
            // Answering No here returns before any file is touched.
            if(DialogResult.No == UiTools.ShowYesNoQuestionBox(this,
                "Creating the database will take some minutes. SidTool can't be used in the meantime and the process can't be aborted. Continue?")) return;

            // The database sits next to the executable. An existing file is deleted only after a
            // second Yes, and answering No keeps it and ends the handler.
            String Sdb = Path.Combine(Application.StartupPath, "SidDB.sdb");
            if (File.Exists(Sdb))
            {
                if (DialogResult.Yes == UiTools.ShowYesNoQuestionBox(this, "Database already exists. Rebuild database?")) File.Delete(Sdb);
                else return;
            }

            // The build runs synchronously inside this click handler, so the window handles no
            // input until the loop below finishes. Playback is stopped and the controls are
            // disabled first.
            StopSid();
            this.buildSearchDBToolStripMenuItem.Enabled = false;
            SetViewsEnabled(false);


            // Only the top-level folders of the HVSC root are scanned. Hidden and system folders
            // and the ones named DOCUMENTS or update are skipped, and each remaining folder is
            // passed by name to BuildSearchDB.
            var rootFolderInfo = new DirectoryInfo(this.sHvscPath);
            DirectoryInfo[] dirs = rootFolderInfo.GetDirectories();
            foreach (DirectoryInfo di in dirs)
            {
                if ((di.Attributes & FileAttributes.Hidden) == 0 && (di.Attributes & FileAttributes.System) == 0 &&
                    di.Name!="DOCUMENTS" && di.Name!="update")
                    BuildSearchDB(this.sHvscPath, di.Name);
            }
                
            MessageBox.Show("Search database created.");

            SetViewsEnabled(true);
            this.buildSearchDBToolStripMenuItem.Enabled = true;

            // The views are enabled again and the freshly written file is read back with
            // ReadSidDB.
            ReadSidDB();
        }

        // clear search
        private void BtnClearSearch_Click(object sender, EventArgs e)
        {
          // Resetting the pattern to every .sid file before BuildComposerList makes the rebuilt
          // folder list unfiltered again.
          this.sSearchPattern = "*.sid";
          StopSid();
          BuildComposerList();
          this.Search.Text = "";
          // Without a selection, Clear selects no next tune of a folder that the rebuild removed.
          this.SidList.SelectedNode = null;
          this.SidList.Nodes.Clear();
        }

        // search a given treenode for its path
        public TreeNode GetNodeFromPath(TreeNodeCollection nodes, string path)
        {
            // Depth-first search that returns the first node in pre-order whose converted path or
            // raw FullPath equals path, so callers may pass either form. For nodes A with child B
            // and path A\B, A fails, the search recurses into A's children and returns B. An empty
            // collection or no match gives null.
            TreeNode node = null;

            foreach (TreeNode n in nodes)
            {
                if (GetPathFromNodeName(n.FullPath) == path || n.FullPath == path)
                {
                    return n;
                }
                if (n.Nodes.Count > 0)
                {
                    node = GetNodeFromPath(n.Nodes, path);
                }
                if (node != null) return node;
            }
            return null;
        }

        // set sidtool: url protocol
        private void RegisterSidtoolToolProtocol()
        {
            using (RegistryKey key = Registry.CurrentUser.CreateSubKey(@"SOFTWARE\Classes\" + "sidtool"))
            {
                string path=Application.ExecutablePath;
                key.SetValue(null, "URL:SidTool Protocol");
                key.SetValue("URL Protocol", "");

                using (RegistryKey key2 = key.CreateSubKey(@"DefaultIcon"))
                {
                    key2.SetValue(null, path+",1");
                }

                using (RegistryKey key2 = key.CreateSubKey(@"shell\open\command"))
                {
                    key2.SetValue(null, "\""+path+"\""+" \"%1\"");
                }
            }
        }

        // copy link
        private void CopyLinkStripMenuItem_Click(object sender, EventArgs e)
        {
            UiTools.TrySetClipboardText("sidtool://play#"+this.iCurrentSong+"@"+GetPathFromNodeName(this.HVSCFolderView.SelectedNode.FullPath)+
                    "\\"+this.SidList.SelectedNode.FullPath);
        }

        // copy composer link
        private void CopyComposerLinkMenuItem_Click(object sender, EventArgs e)
        {
            // A goto link holds only the converted folder path with a trailing backslash. The
            // shuffle link below has the same shape.
            UiTools.TrySetClipboardText("sidtool://goto@"+
                GetPathFromNodeName(this.HVSCFolderView.SelectedNode.FullPath) + "\\");
        }

        // copy shuffle link
        private void CopyShuffleLinkStripMenuItem_Click(object sender, EventArgs e)
        {
            UiTools.TrySetClipboardText("sidtool://shuffle@"+
                    GetPathFromNodeName(this.HVSCFolderView.SelectedNode.FullPath) + "\\");
        }

        // link to sid details view
        private void ViewSidDeatilsStripMenuItem_Click(object sender, EventArgs e)
        {
            // The details page is looked up by the Md5 of the tune that sidDetails last described.
            UiTools.TryStartProcess("https://tunes.example/siddetails.php?h="+this.sidDetails.Md5);
        }

        // toggle background color according to checkbox status
        private void CbKeepGoing_CheckedChanged(object sender, EventArgs e)
        {
            this.cbKeepGoing.BackColor = this.cbKeepGoing.Checked ? SystemColors.ActiveCaption : SystemColors.Control;
        }        

        // STIL info link pressed
        private void LblSTILInfo_LinkClicked(object sender, LinkClickedEventArgs e)
        {
            // The link text of the STIL label is handed to TryStartProcess as it is.
            UiTools.TryStartProcess(e.LinkText);
        }

        // copy hvsc path for current song to clipboard
        private void CopyHvscPathLinkMenuItem_Click(object sender, EventArgs e)
        {
            // Unlike the play link, the joined folder-and-tune path is converted as a whole.
            UiTools.TrySetClipboardText(
                GetPathFromNodeName(this.HVSCFolderView.SelectedNode.FullPath+"\\"+this.SidList.SelectedNode.FullPath)
            );
        }

        private void CopyFileHashMenuItem_Click(object sender, EventArgs e)
        {
            UiTools.TrySetClipboardText(this.sidDetails.Md5);
        }

        private void ExitToolStripMenuItem_Click(object sender, EventArgs e)
        {
            this.Close();
        }

        private void SetSavedNode_Click(object sender, EventArgs e)
        {
            // The position is stored as "folder#tune", for example "F#T", and written to the
            // config at once.
            sCurrentComposerNode = GetPathFromNodeName(this.HVSCFolderView.SelectedNode.FullPath);
            sCurrentSidNode = this.SidList.SelectedNode.FullPath;
            this.options.SavedNode = sCurrentComposerNode + "#" + sCurrentSidNode;
            frmOptions.SaveConfig(this.options);
        }

        private void GetSavedNode_Click(object sender, EventArgs e)
        {
            // The split yields the folder before '#' and the tune after it. The tune is searched
            // among whatever nodes SidList holds right after the folder is selected, and a missing
            // match leaves that view with no selection.
            if (this.options.SavedNode != "")
            {
                var tmpnodes = this.options.SavedNode.Split('#');
                this.HVSCFolderView.SelectedNode = GetNodeFromPath(this.HVSCFolderView.Nodes, tmpnodes[0]);
                this.SidList.SelectedNode = GetNodeFromPath(this.SidList.Nodes, tmpnodes[1]);
            }
        }


        // playlist show in hvsc
        private void PlayShowInHvscMenuItem_Click(object sender, EventArgs e)
        {
            // Column 5 of the focused playlist item holds the folder and column 4 the tune file.
            // The SidTune is only created here, not started, so its details can be shown.
            StopSid();
            this.sCurrentComposerNode = this.PlayList.FocusedItem.SubItems[5].Text;
            this.sCurrentSidNode = this.PlayList.FocusedItem.SubItems[4].Text;
            this.PlayList.FocusedItem.BackColor = SystemColors.ActiveCaption;
            this.Sid = new SidTune(this.sHvscPath, this.sCurrentComposerNode, this.sCurrentSidNode, this.sPlayer2use);            

            this.sidDetails = this.Sid.GetSidDetails();            
            // BeginUpdate and EndUpdate bracket the selection changes so that the folder tree
            // redraws once.
            this.HVSCFolderView.BeginUpdate();

            this.HVSCFolderView.SelectedNode = GetNodeFromPath(this.HVSCFolderView.Nodes, this.sCurrentComposerNode);
            // A folder or tune that the tree does not show (a search filters it, or the collection
            // lacks it) leaves nothing selected to scroll to.
            this.HVSCFolderView.SelectedNode?.EnsureVisible();
            this.SidList.SelectedNode = GetNodeFromPath(this.SidList.Nodes, this.sCurrentSidNode);
            this.SidList.SelectedNode?.EnsureVisible();

            // The subsong is the first space-separated word of column 2, so text such as "3 x"
            // gives 3.
            var playListText=this.PlayList.FocusedItem.SubItems[2].Text.Split(' ');
            this.Sid.iCurrentSong = Convert.ToInt32(playListText[0]);
            this.iCurrentSong = this.Sid.iCurrentSong;

            UpdateSidInfo(false);
            this.HVSCFolderView.EndUpdate();
            this.Refresh();
        }

        // playlist rating
        private void RateSong1_Click(object sender, EventArgs e)
        {
            // Ratings are stored as the text "1" to "5" in column 8 of the playlist item.
            this.PlayList.SelectedItems[0].SubItems[8].Text = "1";
        }

        private void RateSong2_Click(object sender, EventArgs e)
        {
            this.PlayList.FocusedItem.SubItems[8].Text="2";
        }

        private void RateSong3_Click(object sender, EventArgs e)
        {
            this.PlayList.FocusedItem.SubItems[8].Text="3";
        }

        private void RateSong4_Click(object sender, EventArgs e)
        {
            this.PlayList.FocusedItem.SubItems[8].Text="4";
        }

        private void RateSong5_Click(object sender, EventArgs e)
        {
            this.PlayList.FocusedItem.SubItems[8].Text="5";
        }

        /// <summary>
        /// The cursor's screen position is converted to client coordinates before the hit test,
        /// which gives null over empty space.
        /// </summary>
        private ListViewItem GetItemFromPoint(ListView listView, Point mousePosition)
        {
            Point lvLocation = listView.PointToClient(mousePosition);
            return listView.GetItemAt(lvLocation.X, lvLocation.Y);
        }

        private void PlayList_MouseDown(object sender, MouseEventArgs e)
        {
            // A right click only opens the playlist context menu at the cursor.
            if (e.Button == MouseButtons.Right)
            {
                this.playlistMenuStrip.Show(this.PlayList, this.PlayList.PointToClient(Cursor.Position));
            }
            else
            {
                var item=GetItemFromPoint(this.PlayList, Cursor.Position);
                // When no item has focus, FocusedItem is null, and the exception this causes is
                // swallowed.
                try
                {
                    this.PlayList.FocusedItem.Focused = false;
                }
                catch
                {
                }
                // The item under the cursor takes the focus, and the selection handler is called
                // directly so that the display follows it.
                if (item != null)
                {
                    this.PlayList.Items[item.Index].Focused = true;
                    PlayList_SelectedIndexChanged(sender, e);
                }
            }
        }

        /// <summary>
        /// The designer's component container is disposed only on an explicit Dispose, never from a
        /// finalizer.
        /// </summary>
        protected override void Dispose(bool disposing)
        {
            if (disposing && components != null)
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

    }
}
