using System;
using System.IO;
using System.Windows.Forms;
using System.Drawing;
using System.Security.Permissions;
using System.Linq;
using System.Collections.Generic;

// ReSharper disable once CheckNamespace
namespace SidTool_2;

public partial class MainForm
{
	#region Methods used to import Sidplay 2.x Playlists

	private void ImportSidPlayPlaylistToolStripMenuItem_Click(object sender, EventArgs e)
	{
		var ofd = new OpenFileDialog
		{
			DefaultExt = ".spl",
			Filter = "SidPlayList (*.spl)|*.spl|All files|*.*"
		};

		if (ofd.ShowDialog() == DialogResult.OK)
		{
			// The playlist is only cleared once a file is chosen. Cancelling keeps it.
			PlayList.Items.Clear();


			using var sr = new StreamReader(ofd.FileName, true);
			sr.ReadLine();
			sr.ReadLine(); // Second line was unknown...
			sr.ReadLine(); // Third line tells us how many songs are in this playlist...
			sr.ReadLine(); // Fourth line is just empty...

			while (!sr.EndOfStream)
			{
				string[] matches =
				{
					sr.ReadLine(), sr.ReadLine(), sr.ReadLine(), sr.ReadLine(), sr.ReadLine(), sr.ReadLine()
				};
				// Only the text between the first and second '=' is kept, and a line without '='
				// throws.
				var newItem = PlayList.Items.Add(matches[1].Split('=')[1]);
				newItem.SubItems.Add(matches[2].Split('=')[1]);
				newItem.SubItems.Add(matches[5].Split('=')[1]);
				newItem.SubItems.Add("");

				var fullpath = matches[0].Split('=')[1];
				// For "\A\B.sid" the last backslash is at 2, so index is 3, SID is "B.sid" and
				// COMM is "A": the leading and trailing backslashes are both dropped.
				var index = fullpath.LastIndexOf(@"\") + 1;
				var SID = fullpath.Substring(index, fullpath.Length - index);
				var COMM = fullpath.Substring(1, index - 2);

				// SID must land at SubItems[4] and COMM at SubItems[5], because UpdateV22Playlist
				// reads them from those positions, so the three subitems added above must stay in
				// this order.
				newItem.SubItems.Add(SID);
				newItem.SubItems.Add(COMM);
				// Each record takes seven lines: the six above plus this one, which is overwritten
				// when matches is filled again.
				matches[0] = sr.ReadLine(); //Incasethe format has been edited
			}

			UpdateV22Playlist();
		}

		var rows = PlayList.Items.Count;
		// This runs even after a cancel and reports the current count.
		SetStatusText($"Loaded {rows} songs from Playlist. Please saved if satisfied.");
	}

	/// <summary>
	/// In case a SPL is loaded, we need to update details for year and SIDChip for now....
	/// </summary>
	private void UpdateV22Playlist()
	{
		TickerStop();
		StopSid();

		for (var i = 0; i < PlayList.Items.Count; i++)
		{
			try
			{
				sCurrentComposerNode = PlayList.Items[i].SubItems[5].Text;
				sCurrentSidNode = PlayList.Items[i].SubItems[4].Text;

				// Sid is replaced for every row, so after the loop it holds the last playlist
				// entry's tune.
				Sid = new SidTune(sHvscPath, sCurrentComposerNode, sCurrentSidNode, sPlayer2use);
				sidDetails = Sid.GetSidDetails();
				// Released, SIDChip and an empty column go after COMM, at positions 6 to 8.
				PlayList.Items[i].SubItems.Add(sidDetails.Released);
				PlayList.Items[i].SubItems.Add(sidDetails.SIDChip);
				PlayList.Items[i].SubItems.Add("");
			}
			catch (Exception)
			{
				// One message box is shown for each row that fails, and the loop goes on.
				MessageBox.Show(@"An error occured updating the playlist.");
			}
		}

		bPlayListChanged = true;
		MessageBox.Show(@"Done updating playlist.");
	}

	#endregion

	#region Managing treeview filters

	/// <summary>
	/// A filter for handling treeview displaying (filtered) composer/SID data
	/// </summary>
	/// <param name="pattern">Search pattern</param>
	/// <param name="tn">TreeNode to search</param>
	/// <param name="bSubDirs">Whether to search the subnodes as well</param>
	/// <returns>True if the node or one of its subnodes holds a hit</returns>
	private bool SearchDirectories(string pattern, TreeNode tn, bool bSubDirs = true)
	{
		var bSubhits = false;

		if (HasSubnodes(tn) & bSubDirs)
		{
			foreach (TreeNode subnode in tn.Nodes)
			{
				// (Recursion) Going into subnodes first, then coming back up
				if (SearchDirectories(pattern, subnode))
				{
					// This counts subnodes that hit at every level, so one deep hit is counted
					// once per ancestor.
					iSearchHits++;
					bSubhits = true; // Something found in subs..
				}
			}
		}

		// The non-short-circuit | calls HasFilesSearchedfor even when a subnode already hit.
		if (HasFilesSearchedfor(pattern, tn) | bSubhits)
			return true;
		// A white node has no hit. HideDirectories uses this colour to decide what to remove.
		tn.ForeColor = Color.White;
		return false;
	}


	/// <summary>
	/// Hide non sid directories and COMPOSERS (treenodes) that don't have a result for 
	/// the active filterpattern. usually called by search methods.
	/// </summary>
	/// <param name="tn">TreeNode to filter</param>
	private bool HideDirectories(TreeNode tn)
	{
		var subWasHidden = false;
		if (HasSubnodes(tn))
			try
			{
				// Recursive function to scan all treenodes that HAVE subnodes FIRST
				for (int iMax = tn.GetNodeCount(false), i = 0;
				     i < iMax;
				     i++) // BUG FOUND: Not using a separate var for iMax will decement this loop!!
				{
					if (HideDirectories(tn.Nodes[i]))
					{
						subWasHidden = true;
						// refreshing the counters, since hiding nodes interferes with the loop
						iMax = tn.GetNodeCount(false);
						// Removing a node shifts the next one into index i, so the same index is
						// checked again.
						i--;

						// Bugfix, if last subnode got hidden we cannot do for next iteration no more
						// i - will throw an exception/crash
						if (iMax == 0) break;
					}
				}

				// A node that still has subnodes is kept
				if (HasSubnodes(tn)) return false;
			}
			catch (Exception e)
			{
				UiTools.ShowErrorBox(this, "HF: " + e.Message);
			}

		// Second check: It doesn't have a Forecolor white, means no search term found either in SID nor COMPOSER info
		if ((tn.ForeColor != Color.White) & (!subWasHidden))
			return false;

		// With bSubDirs false, only this node's own files are checked again.
		if (SearchDirectories(sSearchPattern,
			    tn, false))
			return false;

		// If we get here the node has to be hidden since no results found (3rd level)
		tn.Remove();
		return true;
	}


	/// <summary>
	/// Event handler when a search button press was done
	/// </summary>
	/// <param name="sender">n/a</param>
	/// <param name="e">n/a</param>
	private void BtnSearch_Click(object sender, EventArgs e)
	{
		SetStatusText("Searching... Hang on a sec");
		Refresh();
		searchResultFiles = []; // List of results is initialized here to avoid nullpointers

		// In case of an empty search just reset the search pattern.
		if (Search.Text == "")
		{
			// An empty search leaves the tree as it was last filtered.
			sSearchPattern = "*.sid"; // reset search pattern or results will be limited
			return;
		}

		// Make sure a SID is loaded, otherwise stop the one that is playing
		if (Sid == null)
		{
			// A fixed tune is loaded so Sid and its details are set before the tree is rebuilt.
			Sid = new SidTune(sHvscPath, "MUSICIANS\\H\\Huelsbeck_Chris", "Great_Giana_Sisters.sid", "sidplay2");
			sidDetails = Sid.GetSidDetails();
			dicSTILDetails = Sid.GetSTILDetails();
		}
		else
			StopSid();

		// Add all HVSC composer/folder structures to the tree view
		try
		{
			BuildComposerList();
			HVSCFolderView.BeginUpdate();
			sPlayMode = "hvsc"; // When we modified or refreshed the playlist, we need to reset this or it may not play
		}
		catch (Exception ex)
		{
			MessageBox.Show(ex.Message);
		}

		// Reset search flags and prepare treeview to be filtered for our current search string
		iSearchHits = 0;
		sSearchPattern = Search.Text; // Current searchpattern can now be sent to recursive search method

		// Iterate all SID's and compare them against searchstring...
		var nCur = HVSCFolderView.Nodes[0]; // First child node is always Composers :)

		// Some borked results could lead to errors in HIDEDIR function
		while (nCur != null)
		{
			SearchDirectories(Search.Text, nCur);
			try
			{
				nCur = nCur.NextNode; // RootComposersnode Child 1 - Child n
			}
			catch (Exception) // Go to next treenode
			{
			}
		}

		// ic is taken before filtering and is lowered along with i whenever a root node is
		// removed.
		var ic = HVSCFolderView.GetNodeCount(false);
		SetStatusText("Filtering Results...");
		Refresh();
		for (var i = 0; i < ic; i++)
			try
			{
				HVSCFolderView.Nodes[i].ExpandAll();
				Refresh();
				if (HideDirectories(HVSCFolderView.Nodes[i]))
				{
					i--; // 2nd iteration decement counter & count as well
					ic--;
				}
			}
			catch (Exception)
			{
			}

		Refresh();
		SetStatusText("Displaying results found for " + Search.Text);

		// check on an empty tree
		if (HVSCFolderView.GetNodeCount(false) == 0)
		{
			// Rebuild the complete composer tree
			BuildComposerList();

			UiTools.ShowInfoBox(this, "Sorry, nothing found.");
			sSearchPattern = "*.sid"; // reset search pattern or results will be limited
		}


		HVSCFolderView.EndUpdate();
		HVSCFolderView.SelectedNode = HVSCFolderView.Nodes[0];
		
		// Autoplay first SID
		NextSid(HVSCFolderView.Nodes[0]);
	}

	#endregion


	#region Mouse & Right mouse click events from context menu and Statusbar

	/// <summary>
	/// Select the SID node at the time of mousedown, then show our contextmenu
	/// </summary>
	/// <param name="sender">n/a</param>
	/// <param name="e">The mousebutton</param>
	private void SidList_MouseDown(object sender, MouseEventArgs e)
	{
		// Show context menu
		if (e.Button != MouseButtons.Right) return;
		SidList.SelectedNode = SidList.GetNodeAt(e.X, e.Y);
		contextMenuStrip.Show(SidList, SidList.PointToClient(Cursor.Position));
	}

	#endregion

	#region Playlist stuff

	private void BtnDownPlayList_Click(object sender, EventArgs e)
	{
		if (PlayList.SelectedItems.Count <= 0) return;
		// Moving and reselecting items raises selection events, so bSkipAutostart is held for
		// their duration.
		bSkipAutostart = true;
		PlayList.BeginUpdate();
		var index = PlayList.SelectedItems[0].Index;
		try
		{
			if (index < PlayList.Items.Count)
			{
				// On the last item, Items[index + 1] throws and the empty catch leaves the list
				// unchanged. Otherwise the row below is moved above the selected one.
				var swap = PlayList.Items[index + 1];
				PlayList.Items.RemoveAt(index + 1);
				PlayList.Items.Insert(index, swap);
				PlayList.Items[index + 1].Selected = true;
				bPlayListChanged = true;
			}
		}
		catch
		{
		}

		PlayList.EndUpdate();
		bSkipAutostart = false;
	}

	private void BtnUpPlayList_Click(object sender, EventArgs e)
	{
		if (PlayList.SelectedItems.Count <= 0) return;
		bSkipAutostart = true;
		PlayList.BeginUpdate();
		var index = PlayList.SelectedItems[0].Index;

		if (index >= 1)
		{
			var swap = PlayList.Items[index - 1];
			PlayList.Items.RemoveAt(index - 1);
			PlayList.Items.Insert(index, swap);
			PlayList.Items[index - 1].Selected = true;
			bPlayListChanged = true;
		}

		PlayList.EndUpdate();
		bSkipAutostart = false;
	}


	private void BtnDelPlayList_Click(object sender, EventArgs e)
	{
		try
		{
			// FocusedItem is null when nothing has focus, which lands in the
			// NullReferenceException handler.
			if (PlayList.FocusedItem.Selected)
			{
				var cur = PlayList.Items.IndexOf(PlayList.FocusedItem);
				try
				{
					// Focus moves to the next item before removal. On the last item the indexer
					// throws and focus wraps to the first.
					PlayList.FocusedItem = PlayList.Items[cur + 1];
					PlayList.FocusedItem.BackColor = SystemColors.ActiveCaption;
				}
				catch // IndexOutOfBound = last selected track, moving last track to first..
				{
					PlayList.FocusedItem = PlayList.Items[0];
					PlayList.FocusedItem.BackColor = SystemColors.ActiveCaption;
				}

				// cur still points to the selected item, because moving focus does not reorder the
				// list.
				PlayList.Items[cur].Remove();
			}

			// This is set even when the focused item was not selected.
			bPlayListChanged = true;
		}
		catch (NullReferenceException)
		{
			UiTools.ShowErrorBox(this, "Nothing selected?");
		}
	}

	#endregion

	#region Search & Favourites events

	private void Search_Keydown(object sender, KeyEventArgs e)
	{
		if (e.KeyCode == Keys.Return)
			BtnSearch_Click(sender, e);
	}

	#endregion


	#region Other events

	private void SetStatusText(string msg)
	{
		Statusbar.Items[0].Text = msg;
	}

	private void SendUserData(SidTune Sid, bool bFaved = false)
	{
		if (Sid == null) return;
		if (sidDetails != null && !string.IsNullOrEmpty(sidDetails.Title) && (iTickercount > 1))
		{
			SetStatusText("Played " + sidDetails.Title + " for " + iTickercount + " seconds");
		}
	}

	#endregion


	#region Build SidDB ONLY

	private bool BuildSearchDB(string olddir, string dir)
	{
		const bool bHit = false;
		var entry = new DirectoryInfo(olddir + @"\" + dir);
		var subDirs = entry.GetDirectories();
		for (var i = 0; i < subDirs.Length; i++)
		{
			var subDir = subDirs[i];
			SetStatusText("Processing " + olddir + @"\" + dir + @"\" + subDir.Name);
			Refresh();
			// Subfolders are handled first, so deeper files are written before this folder's
			// files.
			BuildSearchDB(olddir + @"\" + dir, subDir.Name);
		}

		var files = entry.GetFiles("*.sid");
		foreach (var file in files)
		{
			var entries = "no results";
			// The folder is made relative by removing the sHvscPath + "\" prefix, e.g. "GAMES\A-F".
			Sid = new
				SidTune(sHvscPath, (olddir + @"\" + dir).Replace(sHvscPath + @"\", ""),
					file.Name, "");
			sidDetails = Sid.GetSidDetails();
			// Record layout: relative folder '#' file name '#', then sixteen fields each
			// ending in '|', then CRLF.
			entries = (olddir + @"\" + dir).Replace(sHvscPath + @"\", "") + '#' + file.Name + '#';
			entries = entries + sidDetails.Md5 + @"|";
			entries = entries + sidDetails.Title + @"|";
			entries = entries + sidDetails.Author + @"|";
			entries = entries + sidDetails.Released + @"|";
			entries = entries + sidDetails.PlaytimeinSecs + @"|";
			entries = entries + sidDetails.Versionnumber + @"|";
			entries = entries + sidDetails.Sidversion + @"|";
			entries = entries + sidDetails.SIDChip + @"|";
			entries = entries + sidDetails.SIDClockspeed + @"|";
			entries = entries + sidDetails.Subsongs + @"|";
			entries = entries + sidDetails.dataOffset + @"|";
			entries = entries + sidDetails.loadAdress + @"|";
			entries = entries + sidDetails.initAdress + @"|";
			entries = entries + sidDetails.playAdress + @"|";
			entries = entries + sidDetails.startPage + @"|";
			entries = entries + sidDetails.pageLength + @"|" + "\r\n";

			// Entries are appended, so running this again adds duplicate lines.
			File.AppendAllText(Path.Combine(Application.StartupPath, @"SidDB.sdb"),
				entries);
		}

		return bHit;
	}

	#endregion


	#region Enternal links to access SIDFiles databases

	private string GetSelectedHVSCSid()
	{
		// For "Great_Giana_Sisters.sid" this gives "Great Giana Sisters". Names shorter than four
		// characters throw.
		var songfile = SidList.SelectedNode.Text.Replace('_', ' ');
		//Remove via substring last 4 chars = '.SID'
		songfile = songfile.Substring(0, songfile.Length - 4);
		return songfile;
	}

	private void SearchRKOStripMenuItem_Click(object sender, EventArgs e)
	{
		// EscapeDataString turns the spaces from GetSelectedHVSCSid into %20.
		UiTools.TryStartProcess("https://remix.kwed.org/index.php?search=" +
		                        Uri.EscapeDataString(GetSelectedHVSCSid()));
	}

	private void SearchR64StripMenuItem_Click(object sender, EventArgs e)
	{
		UiTools.TryStartProcess("https://remix64.com/find.php?find=" + Uri.EscapeDataString(GetSelectedHVSCSid()));
	}

	private void SearckOCRToolStripMenuItem_Click(object sender, EventArgs e)
	{
		UiTools.TryStartProcess("https://ocremix.org/quicksearch/remix/?qs_query=" +
		                        Uri.EscapeDataString(GetSelectedHVSCSid()));
	}

	private void SearchARCToolStripMenuItem_Click(object sender, EventArgs e)
	{
		UiTools.TryStartProcess("https://www.amigaremix.com/remixes/search/" +
		                        Uri.EscapeDataString(GetSelectedHVSCSid()));
	}

	/// <summary>
	/// Open the online documentation
	/// </summary>
	/// <param name="sender">n/a</param>
	/// <param name="e">n/a</param>
	private void OpenSidtoolWebsiteToolStripMenuItem_Click(object sender, EventArgs e)
	{
		UiTools.TryStartProcess("https://player-docs.example/manual.php");
	}
	#endregion


	private void SidToolOptionsToolStripMenuItem_Click(object sender, EventArgs e)
	{
		var f = new OptionsForm();
		f.ShowDialog();
		options = f.GetOptions();
	}
}
