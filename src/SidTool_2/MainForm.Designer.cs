using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.IO;
using System.Threading;
using System.Windows.Forms;

namespace SidTool_2
{
    public partial class MainForm : Form
    {
        /// <summary>
        /// Layout stays suspended until the end; Shown handler runs after Load.
        /// </summary>
        void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(MainForm));
            this.menuStrip1 = new System.Windows.Forms.MenuStrip();
            this.fileToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.OpenPlaylistToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.SavePlaylistToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.importSidPlayPlaylistToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.toolStripMenuItem2 = new System.Windows.Forms.ToolStripSeparator();
            this.loadTop100FromSidtooldeToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.toolStripMenuItem1 = new System.Windows.Forms.ToolStripSeparator();
            this.exitToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.optionsToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.setHVSCFolderToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.buildSearchDBToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.toolStripMenuItem3 = new System.Windows.Forms.ToolStripSeparator();
            this.toolStripMenuItem4 = new System.Windows.Forms.ToolStripSeparator();
            this.SidToolOptionsToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.openSidtoolWebsiteToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.AboutToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.aboutSidToolToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.groupBox1 = new System.Windows.Forms.GroupBox();
            this.lblSidDetails = new System.Windows.Forms.TextBox();
            this.lblSidCopyright = new System.Windows.Forms.TextBox();
            this.lblSidAuthor = new System.Windows.Forms.TextBox();
            this.BtnNextSubtune = new System.Windows.Forms.Button();
            this.BtnPrevSubtune = new System.Windows.Forms.Button();
            this.lblSidSubSongs = new System.Windows.Forms.TextBox();
            this.lblCurrentSubSong = new System.Windows.Forms.TextBox();
            this.lblSidSongLength = new System.Windows.Forms.TextBox();
            this.lblSidPlayTime = new System.Windows.Forms.TextBox();
            this.lblSidTitle = new System.Windows.Forms.TextBox();
            this.cbKeepGoing = new System.Windows.Forms.CheckBox();
            this.BtnPrevSid = new System.Windows.Forms.Button();
            this.BtnNextSid = new System.Windows.Forms.Button();
            this.BtnStartPlaying = new System.Windows.Forms.Button();
            this.BtnStopPlaying = new System.Windows.Forms.Button();
            this.grpSTIL = new System.Windows.Forms.GroupBox();
            this.lblSTILInfo = new System.Windows.Forms.RichTextBox();
            this.BtnAddToPlayList = new System.Windows.Forms.Button();
            this.BtnPlayListLoad = new System.Windows.Forms.Button();
            this.BtnPlayListSave = new System.Windows.Forms.Button();
            this.button1 = new System.Windows.Forms.Button();
            this.mainSplitContainer = new System.Windows.Forms.SplitContainer();
            this.hvscContainer = new System.Windows.Forms.SplitContainer();
            this.HVSCFolderView = new System.Windows.Forms.TreeView();
            this.imageList1 = new System.Windows.Forms.ImageList(this.components);
            this.SidList = new System.Windows.Forms.TreeView();
            this.contextMenuStrip = new System.Windows.Forms.ContextMenuStrip(this.components);
            this.playlistMenuStrip = new System.Windows.Forms.ContextMenuStrip(this.components);
            this.PlayShowInHvscMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.RateSong1 = new System.Windows.Forms.ToolStripMenuItem();
            this.RateSong2 = new System.Windows.Forms.ToolStripMenuItem();
            this.RateSong3 = new System.Windows.Forms.ToolStripMenuItem();
            this.RateSong4 = new System.Windows.Forms.ToolStripMenuItem();
            this.RateSong5 = new System.Windows.Forms.ToolStripMenuItem();
            this.CopySidLinkStripMenuItem1 = new System.Windows.Forms.ToolStripMenuItem();
            this.CopyComposerLinkMenuItem1 = new System.Windows.Forms.ToolStripMenuItem();
            this.CopyShuffleLinkStripMenuItem1 = new System.Windows.Forms.ToolStripMenuItem();
            this.CopyFileHashMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.CopyHvscPathLinkMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.SetSavedNode = new System.Windows.Forms.ToolStripMenuItem();
            this.GetSavedNode = new System.Windows.Forms.ToolStripMenuItem();
            this.toolStripSeparator2 = new System.Windows.Forms.ToolStripSeparator();
            this.toolStripSeparator5 = new System.Windows.Forms.ToolStripSeparator();
            this.ViewSidDetailsStripMenuItem1 = new System.Windows.Forms.ToolStripMenuItem();
            this.toolStripSeparator1 = new System.Windows.Forms.ToolStripSeparator();
            this.SearchRKOStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.SearchR64StripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.searckOCRToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.searchARCToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.imageList2 = new System.Windows.Forms.ImageList(this.components);
            this.BtnDownPlayList = new System.Windows.Forms.Button();
            this.BtnUpPlayList = new System.Windows.Forms.Button();
            this.BtnDelPlayList = new System.Windows.Forms.Button();
            this.PlayList = new System.Windows.Forms.ListView();
            this.song = new System.Windows.Forms.ColumnHeader();
            this.author = new System.Windows.Forms.ColumnHeader();
            this.subsong = new System.Windows.Forms.ColumnHeader();
            this.playtime = new System.Windows.Forms.ColumnHeader();
            this.sidnode = new System.Windows.Forms.ColumnHeader();
            this.path = new System.Windows.Forms.ColumnHeader();
            this.released = new System.Windows.Forms.ColumnHeader();
            this.sidmodel = new System.Windows.Forms.ColumnHeader();
            this.rating = new System.Windows.Forms.ColumnHeader();
            this.Timer = new System.Windows.Forms.Timer(this.components);
            this.Statusbar = new System.Windows.Forms.StatusStrip();
            this.toolStripStatusLabel1 = new System.Windows.Forms.ToolStripStatusLabel();
            this.Search = new System.Windows.Forms.TextBox();
            this.BtnSearch = new System.Windows.Forms.Button();
            this.groupBox3 = new System.Windows.Forms.GroupBox();
            this.btnClearSearch = new System.Windows.Forms.Button();
            this.cbShufflePlayList = new System.Windows.Forms.CheckBox();
            this.cbShuffleFolder = new System.Windows.Forms.CheckBox();
            this.cbShuffleAll = new System.Windows.Forms.CheckBox();
            this.toolTip1 = new System.Windows.Forms.ToolTip(this.components);
            this.menuStrip1.SuspendLayout();
            this.groupBox1.SuspendLayout();
            this.grpSTIL.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.mainSplitContainer)).BeginInit();
            this.mainSplitContainer.Panel1.SuspendLayout();
            this.mainSplitContainer.Panel2.SuspendLayout();
            this.mainSplitContainer.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.hvscContainer)).BeginInit();
            this.hvscContainer.Panel1.SuspendLayout();
            this.hvscContainer.Panel2.SuspendLayout();
            this.hvscContainer.SuspendLayout();
            this.contextMenuStrip.SuspendLayout();
            this.playlistMenuStrip.SuspendLayout();
            this.Statusbar.SuspendLayout();
            this.groupBox3.SuspendLayout();
            this.SuspendLayout();
            System.Drawing.Font boldFont = new System.Drawing.Font(this.Font, System.Drawing.FontStyle.Bold);
            //
            // menuStrip1
            //
            this.menuStrip1.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.fileToolStripMenuItem,
            this.optionsToolStripMenuItem,
            this.AboutToolStripMenuItem});
            this.menuStrip1.Location = new System.Drawing.Point(0, 0);
            this.menuStrip1.Name = "menuStrip1";
            this.menuStrip1.Size = new System.Drawing.Size(1059, 24);
            this.menuStrip1.TabIndex = 0;
            this.menuStrip1.Text = "menuStrip1";
            //
            // fileToolStripMenuItem
            //
            this.fileToolStripMenuItem.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.OpenPlaylistToolStripMenuItem,
            this.SavePlaylistToolStripMenuItem,
            this.importSidPlayPlaylistToolStripMenuItem,
            this.toolStripMenuItem2,
            this.loadTop100FromSidtooldeToolStripMenuItem,
            this.toolStripMenuItem1,
            this.exitToolStripMenuItem});
            this.fileToolStripMenuItem.Name = "fileToolStripMenuItem";
            this.fileToolStripMenuItem.Size = new System.Drawing.Size(37, 20);
            this.fileToolStripMenuItem.Text = "&File";
            //
            // OpenPlaylistToolStripMenuItem
            //
            this.OpenPlaylistToolStripMenuItem.Name = "OpenPlaylistToolStripMenuItem";
            this.OpenPlaylistToolStripMenuItem.ShortcutKeyDisplayString = "";
            this.OpenPlaylistToolStripMenuItem.ShortcutKeys = ((System.Windows.Forms.Keys)((System.Windows.Forms.Keys.O | System.Windows.Forms.Keys.Control)));
            this.OpenPlaylistToolStripMenuItem.Size = new System.Drawing.Size(227, 22);
            this.OpenPlaylistToolStripMenuItem.Text = "&Open Playlist...";
            this.OpenPlaylistToolStripMenuItem.Click += new System.EventHandler(this.OpenPlaylistToolStripMenuItem_Click);
            //
            // SavePlaylistToolStripMenuItem
            //
            this.SavePlaylistToolStripMenuItem.Name = "SavePlaylistToolStripMenuItem";
            this.SavePlaylistToolStripMenuItem.ShortcutKeyDisplayString = "";
            this.SavePlaylistToolStripMenuItem.ShortcutKeys = ((System.Windows.Forms.Keys)((System.Windows.Forms.Keys.S | System.Windows.Forms.Keys.Control)));
            this.SavePlaylistToolStripMenuItem.Size = new System.Drawing.Size(227, 22);
            this.SavePlaylistToolStripMenuItem.Text = "&Save Playlist";
            this.SavePlaylistToolStripMenuItem.Click += new System.EventHandler(this.SavePlaylistToolStripMenuItem_Click);
            //
            // importSidPlayPlaylistToolStripMenuItem
            //
            this.importSidPlayPlaylistToolStripMenuItem.Name = "importSidPlayPlaylistToolStripMenuItem";
            this.importSidPlayPlaylistToolStripMenuItem.Size = new System.Drawing.Size(227, 22);
            this.importSidPlayPlaylistToolStripMenuItem.Text = "&Import SidPlay Playlist...";
            this.importSidPlayPlaylistToolStripMenuItem.Click += new System.EventHandler(this.ImportSidPlayPlaylistToolStripMenuItem_Click);
            //
            // toolStripMenuItem2
            //
            this.toolStripMenuItem2.Name = "toolStripMenuItem2";
            this.toolStripMenuItem2.Size = new System.Drawing.Size(224, 6);
            //
            // loadTop100FromSidtooldeToolStripMenuItem
            //
            this.loadTop100FromSidtooldeToolStripMenuItem.Name = "loadTop100FromSidtooldeToolStripMenuItem";
            this.loadTop100FromSidtooldeToolStripMenuItem.Size = new System.Drawing.Size(227, 22);
            this.loadTop100FromSidtooldeToolStripMenuItem.Text = "&Load Top 100 from tunelist.example";
            this.loadTop100FromSidtooldeToolStripMenuItem.Click += new System.EventHandler(this.LoadTop100FromSidtooldeToolStripMenuItem_Click);
            //
            // toolStripMenuItem1
            //
            this.toolStripMenuItem1.Name = "toolStripMenuItem1";
            this.toolStripMenuItem1.Size = new System.Drawing.Size(224, 6);
            //
            // exitToolStripMenuItem
            //
            this.exitToolStripMenuItem.Name = "exitToolStripMenuItem";
            this.exitToolStripMenuItem.Size = new System.Drawing.Size(227, 22);
            this.exitToolStripMenuItem.Text = "E&xit";
            this.exitToolStripMenuItem.Click += new System.EventHandler(this.ExitToolStripMenuItem_Click);
            //
            // optionsToolStripMenuItem
            //
            this.optionsToolStripMenuItem.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.setHVSCFolderToolStripMenuItem,
            this.buildSearchDBToolStripMenuItem,
            this.toolStripMenuItem3,
            this.SidToolOptionsToolStripMenuItem});
            this.optionsToolStripMenuItem.Name = "optionsToolStripMenuItem";
            this.optionsToolStripMenuItem.Size = new System.Drawing.Size(61, 20);
            this.optionsToolStripMenuItem.Text = "&Options";
            //
            // setHVSCFolderToolStripMenuItem
            //
            this.setHVSCFolderToolStripMenuItem.Name = "setHVSCFolderToolStripMenuItem";
            this.setHVSCFolderToolStripMenuItem.Size = new System.Drawing.Size(168, 22);
            this.setHVSCFolderToolStripMenuItem.Text = "Set &HVSC Folder...";
            this.setHVSCFolderToolStripMenuItem.Click += new System.EventHandler(this.SetHVSCFolderToolStripMenuItem_Click);
            //
            // buildSearchDBToolStripMenuItem
            //
            this.buildSearchDBToolStripMenuItem.Name = "buildSearchDBToolStripMenuItem";
            this.buildSearchDBToolStripMenuItem.Size = new System.Drawing.Size(168, 22);
            this.buildSearchDBToolStripMenuItem.Text = "&Build Search DB";
            this.buildSearchDBToolStripMenuItem.Click += new System.EventHandler(this.BuildSearchDBToolStripMenuItem_Click);
            //
            // toolStripMenuItem3
            //
            this.toolStripMenuItem3.Name = "toolStripMenuItem3";
            this.toolStripMenuItem3.Size = new System.Drawing.Size(165, 6);
            //
            // toolStripMenuItem4
            //
            this.toolStripMenuItem4.Name = "toolStripMenuItem4";
            this.toolStripMenuItem4.Size = new System.Drawing.Size(165, 6);
            //
            // SidToolOptionsToolStripMenuItem
            //
            this.SidToolOptionsToolStripMenuItem.Name = "SidToolOptionsToolStripMenuItem";
            this.SidToolOptionsToolStripMenuItem.Size = new System.Drawing.Size(168, 22);
            this.SidToolOptionsToolStripMenuItem.Text = "SidTool &Options";
            this.SidToolOptionsToolStripMenuItem.Click += new System.EventHandler(this.SidToolOptionsToolStripMenuItem_Click);
            //
            // openSidtoolWebsiteToolStripMenuItem
            //
            this.openSidtoolWebsiteToolStripMenuItem.Name = "openSidtoolWebsiteToolStripMenuItem";
            this.openSidtoolWebsiteToolStripMenuItem.Size = new System.Drawing.Size(168, 22);
            this.openSidtoolWebsiteToolStripMenuItem.Text = "Open Website";
            this.openSidtoolWebsiteToolStripMenuItem.Click += new System.EventHandler(this.OpenSidtoolWebsiteToolStripMenuItem_Click);
            //
            // AboutToolStripMenuItem
            //
            this.AboutToolStripMenuItem.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.aboutSidToolToolStripMenuItem,
            this.openSidtoolWebsiteToolStripMenuItem});
            this.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem";
            this.AboutToolStripMenuItem.Size = new System.Drawing.Size(44, 20);
            this.AboutToolStripMenuItem.Text = "&Help";
            //
            // aboutSidToolToolStripMenuItem
            //
            this.aboutSidToolToolStripMenuItem.Name = "aboutSidToolToolStripMenuItem";
            this.aboutSidToolToolStripMenuItem.Size = new System.Drawing.Size(148, 22);
            this.aboutSidToolToolStripMenuItem.Text = "&About SidTool";
            this.aboutSidToolToolStripMenuItem.Click += new System.EventHandler(this.AboutSidToolToolStripMenuItem_Click);
            //
            // groupBox1
            //
            this.groupBox1.Controls.Add(this.lblSidDetails);
            this.groupBox1.Controls.Add(this.lblSidCopyright);
            this.groupBox1.Controls.Add(this.lblSidAuthor);
            this.groupBox1.Controls.Add(this.BtnNextSubtune);
            this.groupBox1.Controls.Add(this.BtnPrevSubtune);
            this.groupBox1.Controls.Add(this.lblSidSubSongs);
            this.groupBox1.Controls.Add(this.lblCurrentSubSong);
            this.groupBox1.Controls.Add(this.lblSidSongLength);
            this.groupBox1.Controls.Add(this.lblSidPlayTime);
            this.groupBox1.Controls.Add(this.lblSidTitle);
            this.groupBox1.Location = new System.Drawing.Point(12, 27);
            this.groupBox1.Name = "groupBox1";
            this.groupBox1.Size = new System.Drawing.Size(406, 108);
            this.groupBox1.TabIndex = 1;
            this.groupBox1.TabStop = false;
            this.groupBox1.Text = "Sid Info";
            //
            // lblSidDetails
            //
            this.lblSidDetails.BackColor = System.Drawing.SystemColors.Control;
            this.lblSidDetails.BorderStyle = System.Windows.Forms.BorderStyle.None;
            this.lblSidDetails.Location = new System.Drawing.Point(11, 88);
            this.lblSidDetails.Name = "lblSidDetails";
            this.lblSidDetails.ReadOnly = true;
            this.lblSidDetails.Size = new System.Drawing.Size(282, 13);
            this.lblSidDetails.TabIndex = 7;
            this.lblSidDetails.Font = boldFont;
            //
            // lblSidCopyright
            //
            this.lblSidCopyright.BackColor = System.Drawing.SystemColors.Control;
            this.lblSidCopyright.BorderStyle = System.Windows.Forms.BorderStyle.None;
            this.lblSidCopyright.Location = new System.Drawing.Point(11, 66);
            this.lblSidCopyright.Name = "lblSidCopyright";
            this.lblSidCopyright.ReadOnly = true;
            this.lblSidCopyright.Size = new System.Drawing.Size(282, 13);
            this.lblSidCopyright.TabIndex = 6;
            //
            // lblSidAuthor
            //
            this.lblSidAuthor.BackColor = System.Drawing.SystemColors.Control;
            this.lblSidAuthor.BorderStyle = System.Windows.Forms.BorderStyle.None;
            this.lblSidAuthor.Location = new System.Drawing.Point(11, 44);
            this.lblSidAuthor.Name = "lblSidAuthor";
            this.lblSidAuthor.ReadOnly = true;
            this.lblSidAuthor.Size = new System.Drawing.Size(282, 13);
            this.lblSidAuthor.TabIndex = 5;
            //
            // BtnNextSubtune
            //
            this.BtnNextSubtune.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("BtnNextSubtune.BackgroundImage")));
            this.BtnNextSubtune.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center;
            this.BtnNextSubtune.FlatAppearance.BorderSize = 0;
            this.BtnNextSubtune.FlatStyle = System.Windows.Forms.FlatStyle.Popup;
            this.BtnNextSubtune.Location = new System.Drawing.Point(347, 73);
            this.BtnNextSubtune.Name = "BtnNextSubtune";
            this.BtnNextSubtune.Size = new System.Drawing.Size(30, 30);
            this.BtnNextSubtune.TabIndex = 1;
            this.toolTip1.SetToolTip(this.BtnNextSubtune, "Next Subtune");
            this.BtnNextSubtune.UseVisualStyleBackColor = true;
            this.BtnNextSubtune.Click += new System.EventHandler(this.BtnNextSubtune_Click);
            //
            // BtnPrevSubtune
            //
            this.BtnPrevSubtune.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("BtnPrevSubtune.BackgroundImage")));
            this.BtnPrevSubtune.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center;
            this.BtnPrevSubtune.FlatAppearance.BorderSize = 0;
            this.BtnPrevSubtune.FlatStyle = System.Windows.Forms.FlatStyle.Popup;
            this.BtnPrevSubtune.Location = new System.Drawing.Point(311, 73);
            this.BtnPrevSubtune.Name = "BtnPrevSubtune";
            this.BtnPrevSubtune.Size = new System.Drawing.Size(30, 30);
            this.BtnPrevSubtune.TabIndex = 2;
            this.toolTip1.SetToolTip(this.BtnPrevSubtune, "Previous Subtune");
            this.BtnPrevSubtune.UseVisualStyleBackColor = true;
            this.BtnPrevSubtune.Click += new System.EventHandler(this.BtnPrevSubtune_Click);
            //
            // lblSidSubSongs
            //
            this.lblSidSubSongs.BackColor = System.Drawing.SystemColors.Control;
            this.lblSidSubSongs.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.lblSidSubSongs.Location = new System.Drawing.Point(347, 47);
            this.lblSidSubSongs.Name = "lblSidSubSongs";
            this.lblSidSubSongs.ReadOnly = true;
            this.lblSidSubSongs.Size = new System.Drawing.Size(32, 20);
            this.lblSidSubSongs.TabIndex = 0;
            //
            // lblCurrentSubSong
            //
            this.lblCurrentSubSong.BackColor = System.Drawing.SystemColors.Control;
            this.lblCurrentSubSong.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.lblCurrentSubSong.Location = new System.Drawing.Point(309, 47);
            this.lblCurrentSubSong.Name = "lblCurrentSubSong";
            this.lblCurrentSubSong.ReadOnly = true;
            this.lblCurrentSubSong.Size = new System.Drawing.Size(32, 20);
            this.lblCurrentSubSong.TabIndex = 3;
            this.lblCurrentSubSong.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
            //
            // lblSidSongLength
            //
            this.lblSidSongLength.BackColor = System.Drawing.SystemColors.Control;
            this.lblSidSongLength.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.lblSidSongLength.Location = new System.Drawing.Point(347, 21);
            this.lblSidSongLength.Name = "lblSidSongLength";
            this.lblSidSongLength.ReadOnly = true;
            this.lblSidSongLength.Size = new System.Drawing.Size(44, 20);
            this.lblSidSongLength.TabIndex = 4;
            //
            // lblSidPlayTime
            //
            this.lblSidPlayTime.BackColor = System.Drawing.SystemColors.Control;
            this.lblSidPlayTime.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.lblSidPlayTime.Location = new System.Drawing.Point(297, 21);
            this.lblSidPlayTime.Margin = new System.Windows.Forms.Padding(3, 5, 3, 3);
            this.lblSidPlayTime.Name = "lblSidPlayTime";
            this.lblSidPlayTime.ReadOnly = true;
            this.lblSidPlayTime.Size = new System.Drawing.Size(44, 20);
            this.lblSidPlayTime.TabIndex = 3;
            this.lblSidPlayTime.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
            //
            // lblSidTitle
            //
            this.lblSidTitle.BackColor = System.Drawing.SystemColors.Control;
            this.lblSidTitle.BorderStyle = System.Windows.Forms.BorderStyle.None;
            this.lblSidTitle.Location = new System.Drawing.Point(11, 23);
            this.lblSidTitle.Name = "lblSidTitle";
            this.lblSidTitle.ReadOnly = true;
            this.lblSidTitle.Size = new System.Drawing.Size(282, 13);
            this.lblSidTitle.TabIndex = 2;
            this.lblSidTitle.Font = boldFont;
            //
            // cbKeepGoing
            //
            this.cbKeepGoing.Appearance = System.Windows.Forms.Appearance.Button;
            this.cbKeepGoing.AutoSize = true;
            this.cbKeepGoing.BackColor = System.Drawing.SystemColors.Control;
            this.cbKeepGoing.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("cbKeepGoing.BackgroundImage")));
            this.cbKeepGoing.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center;
            this.cbKeepGoing.FlatAppearance.BorderSize = 0;
            this.cbKeepGoing.FlatStyle = System.Windows.Forms.FlatStyle.Popup;
            this.cbKeepGoing.Location = new System.Drawing.Point(178, 19);
            this.cbKeepGoing.MinimumSize = new System.Drawing.Size(30, 30);
            this.cbKeepGoing.Name = "cbKeepGoing";
            this.cbKeepGoing.Size = new System.Drawing.Size(30, 30);
            this.cbKeepGoing.TabIndex = 7;
            this.toolTip1.SetToolTip(this.cbKeepGoing, "Loop Sid");
            this.cbKeepGoing.UseVisualStyleBackColor = false;
            this.cbKeepGoing.CheckedChanged += new System.EventHandler(this.CbKeepGoing_CheckedChanged);
            //
            // BtnPrevSid
            //
            this.BtnPrevSid.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("BtnPrevSid.BackgroundImage")));
            this.BtnPrevSid.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center;
            this.BtnPrevSid.FlatStyle = System.Windows.Forms.FlatStyle.Popup;
            this.BtnPrevSid.Location = new System.Drawing.Point(29, 19);
            this.BtnPrevSid.Name = "BtnPrevSid";
            this.BtnPrevSid.Size = new System.Drawing.Size(30, 30);
            this.BtnPrevSid.TabIndex = 6;
            this.toolTip1.SetToolTip(this.BtnPrevSid, "Previous Sid");
            this.BtnPrevSid.UseVisualStyleBackColor = true;
            this.BtnPrevSid.Click += new System.EventHandler(this.BtnPrevSid_Click);
            //
            // BtnNextSid
            //
            this.BtnNextSid.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("BtnNextSid.BackgroundImage")));
            this.BtnNextSid.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center;
            this.BtnNextSid.FlatStyle = System.Windows.Forms.FlatStyle.Popup;
            this.BtnNextSid.Location = new System.Drawing.Point(142, 19);
            this.BtnNextSid.Name = "BtnNextSid";
            this.BtnNextSid.Size = new System.Drawing.Size(30, 30);
            this.BtnNextSid.TabIndex = 5;
            this.toolTip1.SetToolTip(this.BtnNextSid, "Next Sid");
            this.BtnNextSid.UseVisualStyleBackColor = true;
            this.BtnNextSid.Click += new System.EventHandler(this.BtnNextSid_Click);
            //
            // BtnStartPlaying
            //
            this.BtnStartPlaying.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("BtnStartPlaying.BackgroundImage")));
            this.BtnStartPlaying.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center;
            this.BtnStartPlaying.FlatStyle = System.Windows.Forms.FlatStyle.Popup;
            this.BtnStartPlaying.Location = new System.Drawing.Point(67, 19);
            this.BtnStartPlaying.Name = "BtnStartPlaying";
            this.BtnStartPlaying.Size = new System.Drawing.Size(30, 30);
            this.BtnStartPlaying.TabIndex = 0;
            this.toolTip1.SetToolTip(this.BtnStartPlaying, "Start Sid");
            this.BtnStartPlaying.UseVisualStyleBackColor = false;
            this.BtnStartPlaying.Click += new System.EventHandler(this.BtnStartPlaying_Click);
            //
            // BtnStopPlaying
            //
            this.BtnStopPlaying.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("BtnStopPlaying.BackgroundImage")));
            this.BtnStopPlaying.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center;
            this.BtnStopPlaying.FlatStyle = System.Windows.Forms.FlatStyle.Popup;
            this.BtnStopPlaying.Location = new System.Drawing.Point(104, 19);
            this.BtnStopPlaying.Name = "BtnStopPlaying";
            this.BtnStopPlaying.Size = new System.Drawing.Size(30, 30);
            this.BtnStopPlaying.TabIndex = 0;
            this.toolTip1.SetToolTip(this.BtnStopPlaying, "Stop Sid");
            this.BtnStopPlaying.UseVisualStyleBackColor = true;
            this.BtnStopPlaying.Click += new System.EventHandler(this.BtnStopPlaying_Click);
            //
            // grpSTIL
            //
            this.grpSTIL.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left | System.Windows.Forms.AnchorStyles.Right)));
            this.grpSTIL.Controls.Add(this.lblSTILInfo);
            this.grpSTIL.Location = new System.Drawing.Point(427, 27);
            this.grpSTIL.Name = "grpSTIL";
            this.grpSTIL.Size = new System.Drawing.Size(249, 108);
            this.grpSTIL.TabIndex = 2;
            this.grpSTIL.TabStop = false;
            this.grpSTIL.Text = "STIL";
            //
            // lblSTILInfo
            //
            this.lblSTILInfo.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left | System.Windows.Forms.AnchorStyles.Right)));
            this.lblSTILInfo.BackColor = System.Drawing.SystemColors.Control;
            this.lblSTILInfo.BorderStyle = System.Windows.Forms.BorderStyle.None;
            this.lblSTILInfo.Location = new System.Drawing.Point(6, 16);
            this.lblSTILInfo.Name = "lblSTILInfo";
            this.lblSTILInfo.Size = new System.Drawing.Size(237, 85);
            this.lblSTILInfo.TabIndex = 4;
            this.lblSTILInfo.Text = "";
            this.lblSTILInfo.ReadOnly = true;
            //
            // BtnAddToPlayList
            //
            this.BtnAddToPlayList.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("BtnAddToPlayList.BackgroundImage")));
            this.BtnAddToPlayList.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center;
            this.BtnAddToPlayList.FlatAppearance.BorderSize = 0;
            this.BtnAddToPlayList.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.BtnAddToPlayList.Location = new System.Drawing.Point(3, 96);
            this.BtnAddToPlayList.Name = "BtnAddToPlayList";
            this.BtnAddToPlayList.Size = new System.Drawing.Size(30, 30);
            this.BtnAddToPlayList.TabIndex = 4;
            this.toolTip1.SetToolTip(this.BtnAddToPlayList, "Add to Playlist");
            this.BtnAddToPlayList.UseVisualStyleBackColor = true;
            this.BtnAddToPlayList.Click += new System.EventHandler(this.BtnAddToPlayList_Click);
            //
            // BtnPlayListLoad
            //
            this.BtnPlayListLoad.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("BtnPlayListLoad.BackgroundImage")));
            this.BtnPlayListLoad.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center;
            this.BtnPlayListLoad.FlatStyle = System.Windows.Forms.FlatStyle.Popup;
            this.BtnPlayListLoad.Location = new System.Drawing.Point(29, 62);
            this.BtnPlayListLoad.Name = "BtnPlayListLoad";
            this.BtnPlayListLoad.Size = new System.Drawing.Size(30, 30);
            this.BtnPlayListLoad.TabIndex = 6;
            this.toolTip1.SetToolTip(this.BtnPlayListLoad, "Load Playlist");
            this.BtnPlayListLoad.UseVisualStyleBackColor = true;
            this.BtnPlayListLoad.Click += new System.EventHandler(this.BtnPlayListLoad_Click);
            //
            // BtnPlayListSave
            //
            this.BtnPlayListSave.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("BtnPlayListSave.BackgroundImage")));
            this.BtnPlayListSave.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center;
            this.BtnPlayListSave.FlatStyle = System.Windows.Forms.FlatStyle.Popup;
            this.BtnPlayListSave.Location = new System.Drawing.Point(66, 62);
            this.BtnPlayListSave.Name = "BtnPlayListSave";
            this.BtnPlayListSave.Size = new System.Drawing.Size(30, 30);
            this.BtnPlayListSave.TabIndex = 5;
            this.toolTip1.SetToolTip(this.BtnPlayListSave, "Save Playlist");
            this.BtnPlayListSave.UseVisualStyleBackColor = true;
            this.BtnPlayListSave.Click += new System.EventHandler(this.BtnPlayListSave_Click);
            //
            // button1
            //
            this.button1.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("button1.BackgroundImage")));
            this.button1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center;
            this.button1.FlatStyle = System.Windows.Forms.FlatStyle.Popup;
            this.button1.Location = new System.Drawing.Point(104, 62);
            this.button1.Margin = new System.Windows.Forms.Padding(6);
            this.button1.Name = "button1";
            this.button1.Size = new System.Drawing.Size(30, 30);
            this.button1.TabIndex = 16;
            this.toolTip1.SetToolTip(this.button1, "Save Playlist as");
            this.button1.UseVisualStyleBackColor = true;
            this.button1.Click += new System.EventHandler(this.BtnPlayListSaveAs_Click);
            //
            // mainSplitContainer
            //
            this.mainSplitContainer.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom)
            | System.Windows.Forms.AnchorStyles.Left)
            | System.Windows.Forms.AnchorStyles.Right)));
            this.mainSplitContainer.Location = new System.Drawing.Point(12, 154);
            this.mainSplitContainer.Name = "mainSplitContainer";
            //
            // mainSplitContainer.Panel1
            //
            this.mainSplitContainer.Panel1.Controls.Add(this.hvscContainer);
            //
            // mainSplitContainer.Panel2
            //
            this.mainSplitContainer.Panel2.Controls.Add(this.BtnDownPlayList);
            this.mainSplitContainer.Panel2.Controls.Add(this.BtnUpPlayList);
            this.mainSplitContainer.Panel2.Controls.Add(this.BtnDelPlayList);
            this.mainSplitContainer.Panel2.Controls.Add(this.BtnAddToPlayList);
            this.mainSplitContainer.Panel2.Controls.Add(this.PlayList);
            this.mainSplitContainer.Size = new System.Drawing.Size(1030, 249);
            this.mainSplitContainer.SplitterDistance = 540;
            this.mainSplitContainer.TabIndex = 3;
            //
            // hvscContainer
            //
            this.hvscContainer.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom)
            | System.Windows.Forms.AnchorStyles.Left)
            | System.Windows.Forms.AnchorStyles.Right)));
            this.hvscContainer.Location = new System.Drawing.Point(0, 0);
            this.hvscContainer.Name = "hvscContainer";
            //
            // hvscContainer.Panel1
            //
            this.hvscContainer.Panel1.Controls.Add(this.HVSCFolderView);
            //
            // hvscContainer.Panel2
            //
            this.hvscContainer.Panel2.Controls.Add(this.SidList);
            this.hvscContainer.Size = new System.Drawing.Size(541, 249);
            this.hvscContainer.SplitterDistance = 264;
            this.hvscContainer.TabIndex = 0;
            //
            // HVSCFolderView
            //
            this.HVSCFolderView.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom)
            | System.Windows.Forms.AnchorStyles.Left)
            | System.Windows.Forms.AnchorStyles.Right)));
            this.HVSCFolderView.ImageIndex = 1;
            this.HVSCFolderView.ImageList = this.imageList1;
            this.HVSCFolderView.Location = new System.Drawing.Point(3, 3);
            this.HVSCFolderView.Name = "HVSCFolderView";
            this.HVSCFolderView.SelectedImageIndex = 0;
            this.HVSCFolderView.Size = new System.Drawing.Size(262, 243);
            this.HVSCFolderView.TabIndex = 0;
            this.HVSCFolderView.AfterSelect += new System.Windows.Forms.TreeViewEventHandler(this.HVSCFolderView_AfterSelect);
            //
            // imageList1
            //
            this.imageList1.ImageStream = ((System.Windows.Forms.ImageListStreamer)(resources.GetObject("imageList1.ImageStream")));
            this.imageList1.TransparentColor = System.Drawing.Color.Transparent;
            this.imageList1.Images.SetKeyName(0, "folder2_open_small.png");
            this.imageList1.Images.SetKeyName(1, "folder2close_small.png");
            //
            // SidList
            //
            this.SidList.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom)
            | System.Windows.Forms.AnchorStyles.Left)
            | System.Windows.Forms.AnchorStyles.Right)));
            this.SidList.ContextMenuStrip = this.contextMenuStrip;
            this.SidList.ImageIndex = 0;
            this.SidList.ImageList = this.imageList2;
            this.SidList.Location = new System.Drawing.Point(3, 3);
            this.SidList.Name = "SidList";
            this.SidList.SelectedImageIndex = 0;
            this.SidList.Size = new System.Drawing.Size(266, 243);
            this.SidList.TabIndex = 0;
            this.SidList.AfterSelect += new System.Windows.Forms.TreeViewEventHandler(this.SidList_AfterSelect);
            this.SidList.NodeMouseDoubleClick += new System.Windows.Forms.TreeNodeMouseClickEventHandler(this.SidList_DoubleClick);
            this.SidList.MouseDown += new System.Windows.Forms.MouseEventHandler(this.SidList_MouseDown);
            //
            // contextMenuStrip
            //
            this.contextMenuStrip.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            CopySidLinkStripMenuItem1,
            CopyComposerLinkMenuItem1,
            CopyShuffleLinkStripMenuItem1,
            toolStripSeparator5,
            SetSavedNode,
            GetSavedNode,
            toolStripMenuItem4,
            CopyFileHashMenuItem,
            CopyHvscPathLinkMenuItem,
            ViewSidDetailsStripMenuItem1,
            toolStripSeparator2,
            SearchR64StripMenuItem,
            SearchRKOStripMenuItem,
            searckOCRToolStripMenuItem,
            searchARCToolStripMenuItem});
            this.contextMenuStrip.Margin = new System.Windows.Forms.Padding(50, 0, 0, 0);
            this.contextMenuStrip.Name = "contextMenuStrip";
            this.contextMenuStrip.Size = new System.Drawing.Size(186, 214);
            //
            // playlistMenuStrip
            //
            this.playlistMenuStrip.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            PlayShowInHvscMenuItem,
            toolStripSeparator1,
            RateSong1,
            RateSong2,
            RateSong3,
            RateSong4,
            RateSong5});
            this.playlistMenuStrip.Margin = new System.Windows.Forms.Padding(50, 0, 0, 0);
            this.playlistMenuStrip.Name = "playlistMenuStrip";
            this.playlistMenuStrip.Size = new System.Drawing.Size(186, 214);
            //
            // PlayShowInHvscMenuItem
            //
            this.PlayShowInHvscMenuItem.Name = "PlayShowInHvscMenuItem";
            this.PlayShowInHvscMenuItem.Size = new System.Drawing.Size(185, 22);
            this.PlayShowInHvscMenuItem.Text = "Play/Show in HVSC";
            this.PlayShowInHvscMenuItem.Click += new System.EventHandler(this.PlayShowInHvscMenuItem_Click);
            //
            // RateSong1
            //
            this.RateSong1.Name = "RateSong1";
            this.RateSong1.Size = new System.Drawing.Size(185, 22);
            this.RateSong1.Text = "Rate Song 1";
            this.RateSong1.Click += new System.EventHandler(this.RateSong1_Click);
            //
            // RateSong2
            //
            this.RateSong2.Name = "RateSong2";
            this.RateSong2.Size = new System.Drawing.Size(185, 22);
            this.RateSong2.Text = "Rate Song 2";
            this.RateSong2.Click += new System.EventHandler(this.RateSong2_Click);
            //
            // RateSong3
            //
            this.RateSong3.Name = "RateSong3";
            this.RateSong3.Size = new System.Drawing.Size(185, 22);
            this.RateSong3.Text = "Rate Song 3";
            this.RateSong3.Click += new System.EventHandler(this.RateSong3_Click);
            //
            // RateSong4
            //
            this.RateSong4.Name = "RateSong4";
            this.RateSong4.Size = new System.Drawing.Size(185, 22);
            this.RateSong4.Text = "Rate Song 4";
            this.RateSong4.Click += new System.EventHandler(this.RateSong4_Click);
            //
            // RateSong5
            //
            this.RateSong5.Name = "RateSong5";
            this.RateSong5.Size = new System.Drawing.Size(185, 22);
            this.RateSong5.Text = "Rate Song 5";
            this.RateSong5.Click += new System.EventHandler(this.RateSong5_Click);
            //
            // CopySidLinkStripMenuItem
            //
            this.CopySidLinkStripMenuItem1.Name = "CopySidLinkStripMenuItem1";
            this.CopySidLinkStripMenuItem1.Size = new System.Drawing.Size(185, 22);
            this.CopySidLinkStripMenuItem1.Text = "Copy &SID Link";
            this.CopySidLinkStripMenuItem1.Click += new System.EventHandler(this.CopyLinkStripMenuItem_Click);
            //
            // CopyComposerLinkMenuItem
            //
            this.CopyComposerLinkMenuItem1.Name = "CopyComposerLinkMenuItem1";
            this.CopyComposerLinkMenuItem1.Size = new System.Drawing.Size(185, 22);
            this.CopyComposerLinkMenuItem1.Text = "Copy &Composer Link";
            this.CopyComposerLinkMenuItem1.Click += new System.EventHandler(this.CopyComposerLinkMenuItem_Click);
            //
            // CopyShuffleLinkStripMenuItem
            //
            this.CopyShuffleLinkStripMenuItem1.Name = "CopyShuffleLinkStripMenuItem1";
            this.CopyShuffleLinkStripMenuItem1.Size = new System.Drawing.Size(185, 22);
            this.CopyShuffleLinkStripMenuItem1.Text = "Copy Sh&uffle Link";
            this.CopyShuffleLinkStripMenuItem1.Click += new System.EventHandler(this.CopyShuffleLinkStripMenuItem_Click);
            //
            // CopyFileHashMenuItem
            //
            this.CopyFileHashMenuItem.Name = "CopyFileHashMenuItem";
            this.CopyFileHashMenuItem.Size = new System.Drawing.Size(185, 22);
            this.CopyFileHashMenuItem.Text = "Copy &File Hash";
            this.CopyFileHashMenuItem.Click += new System.EventHandler(this.CopyFileHashMenuItem_Click);
            //
            // SetSavedNode
            //
            this.SetSavedNode.Name = "SetSavednode";
            this.SetSavedNode.Size = new System.Drawing.Size(185, 22);
            this.SetSavedNode.Text = "Save Postition";
            this.SetSavedNode.Click += new System.EventHandler(this.SetSavedNode_Click);
            //
            // GetSavedNode
            //
            this.GetSavedNode.Size = new System.Drawing.Size(185, 22);
            this.GetSavedNode.Name = "GetSavednode";
            this.GetSavedNode.Text = "Restore Postition";
            this.GetSavedNode.Click += new System.EventHandler(this.GetSavedNode_Click);
            //
            // CopyHvscPathLinkMenuItem
            //
            this.CopyHvscPathLinkMenuItem.Name = "CopyHvscPathLinkMenuItem";
            this.CopyHvscPathLinkMenuItem.Size = new System.Drawing.Size(185, 22);
            this.CopyHvscPathLinkMenuItem.Text = "Copy &HVSC Path";
            this.CopyHvscPathLinkMenuItem.Click += new System.EventHandler(this.CopyHvscPathLinkMenuItem_Click);
            //
            // toolStripSeparator2
            //
            this.toolStripSeparator2.Name = "toolStripSeparator2";
            this.toolStripSeparator2.Size = new System.Drawing.Size(182, 6);
            //
            // ViewSidDetailsStripMenuItem1
            //
            this.ViewSidDetailsStripMenuItem1.Name = "ViewSidDeatilsStripMenuItem1";
            this.ViewSidDetailsStripMenuItem1.Size = new System.Drawing.Size(185, 22);
            this.ViewSidDetailsStripMenuItem1.Text = "&View SID Details";
            this.ViewSidDetailsStripMenuItem1.Click += new System.EventHandler(this.ViewSidDeatilsStripMenuItem_Click);
            //
            // toolStripSeparator1
            //
            this.toolStripSeparator1.Name = "toolStripSeparator1";
            this.toolStripSeparator1.Size = new System.Drawing.Size(182, 6);
            //
            // SearchRKOStripMenuItem
            //
            this.SearchRKOStripMenuItem.Name = "SearchRKOStripMenuItem";
            this.SearchRKOStripMenuItem.Size = new System.Drawing.Size(185, 22);
            this.SearchRKOStripMenuItem.Text = "Search &RKO";
            this.SearchRKOStripMenuItem.Click += new System.EventHandler(this.SearchRKOStripMenuItem_Click);
            //	
            // SearchR64StripMenuItem
            //
            this.SearchR64StripMenuItem.Name = "SearchR64StripMenuItem";
            this.SearchR64StripMenuItem.Size = new System.Drawing.Size(185, 22);
            this.SearchR64StripMenuItem.Text = "Search R64";
            this.SearchR64StripMenuItem.Click += new System.EventHandler(this.SearchR64StripMenuItem_Click);
            //
            // searckOCRToolStripMenuItem
            //
            this.searckOCRToolStripMenuItem.Name = "searckOCRToolStripMenuItem";
            this.searckOCRToolStripMenuItem.Size = new System.Drawing.Size(185, 22);
            this.searckOCRToolStripMenuItem.Text = "Search &OCR";
            this.searckOCRToolStripMenuItem.Click += new System.EventHandler(this.SearckOCRToolStripMenuItem_Click);
            //
            // searchARCToolStripMenuItem
            //
            this.searchARCToolStripMenuItem.Name = "searchARCToolStripMenuItem";
            this.searchARCToolStripMenuItem.Size = new System.Drawing.Size(185, 22);
            this.searchARCToolStripMenuItem.Text = "Search &ARC";
            this.searchARCToolStripMenuItem.Click += new System.EventHandler(this.SearchARCToolStripMenuItem_Click);
            //
            // imageList2
            //
            this.imageList2.ImageStream = ((System.Windows.Forms.ImageListStreamer)(resources.GetObject("imageList2.ImageStream")));
            this.imageList2.TransparentColor = System.Drawing.Color.Transparent;
            this.imageList2.Images.SetKeyName(0, "headphones_small.png");
            //
            // BtnDownPlayList
            //
            this.BtnDownPlayList.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("BtnDownPlayList.BackgroundImage")));
            this.BtnDownPlayList.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center;
            this.BtnDownPlayList.FlatAppearance.BorderSize = 0;
            this.BtnDownPlayList.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.BtnDownPlayList.Location = new System.Drawing.Point(3, 161);
            this.BtnDownPlayList.Name = "BtnDownPlayList";
            this.BtnDownPlayList.Size = new System.Drawing.Size(30, 30);
            this.BtnDownPlayList.TabIndex = 7;
            this.toolTip1.SetToolTip(this.BtnDownPlayList, "Move Down");
            this.BtnDownPlayList.UseVisualStyleBackColor = true;
            this.BtnDownPlayList.Click += new System.EventHandler(this.BtnDownPlayList_Click);
            //
            // BtnUpPlayList
            //
            this.BtnUpPlayList.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("BtnUpPlayList.BackgroundImage")));
            this.BtnUpPlayList.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center;
            this.BtnUpPlayList.FlatAppearance.BorderSize = 0;
            this.BtnUpPlayList.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.BtnUpPlayList.Location = new System.Drawing.Point(3, 60);
            this.BtnUpPlayList.Name = "BtnUpPlayList";
            this.BtnUpPlayList.Size = new System.Drawing.Size(30, 30);
            this.BtnUpPlayList.TabIndex = 6;
            this.toolTip1.SetToolTip(this.BtnUpPlayList, "Move Up");
            this.BtnUpPlayList.UseVisualStyleBackColor = true;
            this.BtnUpPlayList.Click += new System.EventHandler(this.BtnUpPlayList_Click);
            //
            // BtnDelPlayList
            //
            this.BtnDelPlayList.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("BtnDelPlayList.BackgroundImage")));
            this.BtnDelPlayList.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center;
            this.BtnDelPlayList.FlatAppearance.BorderSize = 0;
            this.BtnDelPlayList.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.BtnDelPlayList.Location = new System.Drawing.Point(3, 125);
            this.BtnDelPlayList.Name = "BtnDelPlayList";
            this.BtnDelPlayList.Size = new System.Drawing.Size(30, 30);
            this.BtnDelPlayList.TabIndex = 5;
            this.toolTip1.SetToolTip(this.BtnDelPlayList, "Remove from Playlist");
            this.BtnDelPlayList.UseVisualStyleBackColor = true;
            this.BtnDelPlayList.Click += new System.EventHandler(this.BtnDelPlayList_Click);
            //
            // PlayList
            //
            this.PlayList.AllowColumnReorder = false;
            this.PlayList.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom)
            | System.Windows.Forms.AnchorStyles.Left)
            | System.Windows.Forms.AnchorStyles.Right)));
            this.PlayList.BackColor = System.Drawing.SystemColors.Window;
            this.PlayList.Columns.AddRange(new System.Windows.Forms.ColumnHeader[] {
            this.song,
            this.author,
            this.subsong,
            this.playtime,
            this.sidnode,
            this.path,
            this.released,
            this.sidmodel,
            this.rating});
            this.PlayList.FullRowSelect = true;
            this.PlayList.GridLines = true;
            this.PlayList.ContextMenuStrip = this.playlistMenuStrip;
            this.PlayList.HideSelection = false;
            this.PlayList.Location = new System.Drawing.Point(39, 0);
            this.PlayList.Name = "PlayList";
            this.PlayList.Size = new System.Drawing.Size(444, 249);
            this.PlayList.TabIndex = 0;
            this.PlayList.UseCompatibleStateImageBehavior = false;
            this.PlayList.ColumnClick += new System.Windows.Forms.ColumnClickEventHandler(this.PlayList_ColumnClick);
            this.PlayList.MouseDown += new System.Windows.Forms.MouseEventHandler(this.PlayList_MouseDown);
            //
            // song
            //
            this.song.Text = "Song";
            this.song.Width = 100;
            //
            // author
            //
            this.author.Text = "Author";
            this.author.Width = 100;
            //
            // subsong
            //
            this.subsong.Text = "Subsong";
            //
            // playtime
            //
            this.playtime.Text = "Playtime";
            //
            // sidnode
            //
            this.sidnode.Text = "Filename";
            this.sidnode.Width = 120;
            //
            // path
            //
            this.path.Text = "Path";
            this.path.Width = 180;
            //
            // released
            //
            this.released.Text = "Released";
            this.released.Width = 120;
            //
            // sidmodel
            //
            this.sidmodel.Text = "SidModel";
            this.sidmodel.Width = 80;
            //
            // rating
            //
            this.rating.Text = "Rating";
            this.rating.Width = 80;
            //
            // Timer
            //
            this.Timer.Interval = 1000;
            this.Timer.Tick += new System.EventHandler(this.Timer_Tick);
            //
            // Statusbar
            //
            this.Statusbar.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.toolStripStatusLabel1});
            this.Statusbar.Location = new System.Drawing.Point(0, 406);
            this.Statusbar.Name = "Statusbar";
            this.Statusbar.Size = new System.Drawing.Size(1059, 22);
            this.Statusbar.TabIndex = 9;
            this.Statusbar.Text = "Hallo";
            //
            // toolStripStatusLabel1
            //
            this.toolStripStatusLabel1.Name = "toolStripStatusLabel1";
            this.toolStripStatusLabel1.Size = new System.Drawing.Size(115, 17);
            this.toolStripStatusLabel1.Text = "Welcome to SidTool!";
            //
            // Search
            //
            this.Search.Location = new System.Drawing.Point(142, 69);
            this.Search.Name = "Search";
            this.Search.Size = new System.Drawing.Size(126, 20);
            this.Search.TabIndex = 10;
            this.toolTip1.SetToolTip(this.Search, "Enter search pattern");
            this.Search.KeyDown += new System.Windows.Forms.KeyEventHandler(this.Search_Keydown);
            //
            // BtnSearch
            //
            this.BtnSearch.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("BtnSearch.BackgroundImage")));
            this.BtnSearch.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center;
            this.BtnSearch.FlatStyle = System.Windows.Forms.FlatStyle.Popup;
            this.BtnSearch.Location = new System.Drawing.Point(274, 64);
            this.BtnSearch.Name = "BtnSearch";
            this.BtnSearch.Size = new System.Drawing.Size(30, 30);
            this.BtnSearch.TabIndex = 11;
            this.toolTip1.SetToolTip(this.BtnSearch, "Search");
            this.BtnSearch.UseVisualStyleBackColor = true;
            this.BtnSearch.Click += new System.EventHandler(this.BtnSearch_Click);
            //
            // groupBox3
            //
            this.groupBox3.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.groupBox3.Controls.Add(this.btnClearSearch);
            this.groupBox3.Controls.Add(this.cbShufflePlayList);
            this.groupBox3.Controls.Add(this.cbShuffleFolder);
            this.groupBox3.Controls.Add(this.cbShuffleAll);
            this.groupBox3.Controls.Add(this.cbKeepGoing);
            this.groupBox3.Controls.Add(this.BtnPrevSid);
            this.groupBox3.Controls.Add(this.BtnSearch);
            this.groupBox3.Controls.Add(this.Search);
            this.groupBox3.Controls.Add(this.BtnStopPlaying);
            this.groupBox3.Controls.Add(this.BtnStartPlaying);
            this.groupBox3.Controls.Add(this.BtnNextSid);
            this.groupBox3.Controls.Add(this.BtnPlayListSave);
            this.groupBox3.Controls.Add(this.button1);
            this.groupBox3.Controls.Add(this.BtnPlayListLoad);
            this.groupBox3.Location = new System.Drawing.Point(682, 27);
            this.groupBox3.Name = "groupBox3";
            this.groupBox3.Size = new System.Drawing.Size(357, 108);
            this.groupBox3.TabIndex = 12;
            this.groupBox3.TabStop = false;
            this.groupBox3.Text = "Controls";
            //
            // btnClearSearch
            //
            this.btnClearSearch.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("btnClearSearch.BackgroundImage")));
            this.btnClearSearch.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center;
            this.btnClearSearch.FlatStyle = System.Windows.Forms.FlatStyle.Popup;
            this.btnClearSearch.Location = new System.Drawing.Point(310, 64);
            this.btnClearSearch.Name = "btnClearSearch";
            this.btnClearSearch.Size = new System.Drawing.Size(30, 30);
            this.btnClearSearch.TabIndex = 15;
            this.toolTip1.SetToolTip(this.btnClearSearch, "Clear Search");
            this.btnClearSearch.UseVisualStyleBackColor = true;
            this.btnClearSearch.Click += new System.EventHandler(this.BtnClearSearch_Click);
            //
            // cbShufflePlayList
            //
            this.cbShufflePlayList.Appearance = System.Windows.Forms.Appearance.Button;
            this.cbShufflePlayList.AutoSize = true;
            this.cbShufflePlayList.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("cbShufflePlayList.BackgroundImage")));
            this.cbShufflePlayList.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center;
            this.cbShufflePlayList.FlatAppearance.BorderSize = 0;
            this.cbShufflePlayList.FlatStyle = System.Windows.Forms.FlatStyle.Popup;
            this.cbShufflePlayList.Location = new System.Drawing.Point(310, 19);
            this.cbShufflePlayList.MinimumSize = new System.Drawing.Size(30, 30);
            this.cbShufflePlayList.Name = "cbShufflePlayList";
            this.cbShufflePlayList.Size = new System.Drawing.Size(30, 30);
            this.cbShufflePlayList.TabIndex = 14;
            this.toolTip1.SetToolTip(this.cbShufflePlayList, "Shuffle Playlist");
            this.cbShufflePlayList.UseVisualStyleBackColor = true;
            this.cbShufflePlayList.CheckedChanged += new System.EventHandler(this.CbShufflePlayList_CheckedChanged);
            //
            // cbShuffleFolder
            //
            this.cbShuffleFolder.Appearance = System.Windows.Forms.Appearance.Button;
            this.cbShuffleFolder.AutoSize = true;
            this.cbShuffleFolder.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("cbShuffleFolder.BackgroundImage")));
            this.cbShuffleFolder.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center;
            this.cbShuffleFolder.FlatAppearance.BorderSize = 0;
            this.cbShuffleFolder.FlatStyle = System.Windows.Forms.FlatStyle.Popup;
            this.cbShuffleFolder.Location = new System.Drawing.Point(274, 19);
            this.cbShuffleFolder.MinimumSize = new System.Drawing.Size(30, 30);
            this.cbShuffleFolder.Name = "cbShuffleFolder";
            this.cbShuffleFolder.Size = new System.Drawing.Size(30, 30);
            this.cbShuffleFolder.TabIndex = 13;
            this.toolTip1.SetToolTip(this.cbShuffleFolder, "Shuffle Folder");
            this.cbShuffleFolder.UseVisualStyleBackColor = true;
            this.cbShuffleFolder.CheckedChanged += new System.EventHandler(this.CbShuffleFolder_CheckedChanged);
            //
            // cbShuffleAll
            //
            this.cbShuffleAll.Appearance = System.Windows.Forms.Appearance.Button;
            this.cbShuffleAll.AutoSize = true;
            this.cbShuffleAll.BackgroundImage = ((System.Drawing.Image)(resources.GetObject("cbShuffleAll.BackgroundImage")));
            this.cbShuffleAll.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center;
            this.cbShuffleAll.FlatAppearance.BorderSize = 0;
            this.cbShuffleAll.FlatStyle = System.Windows.Forms.FlatStyle.Popup;
            this.cbShuffleAll.Location = new System.Drawing.Point(238, 19);
            this.cbShuffleAll.MinimumSize = new System.Drawing.Size(30, 30);
            this.cbShuffleAll.Name = "cbShuffleAll";
            this.cbShuffleAll.Size = new System.Drawing.Size(30, 30);
            this.cbShuffleAll.TabIndex = 12;
            this.toolTip1.SetToolTip(this.cbShuffleAll, "Shuffle HVSC");
            this.cbShuffleAll.UseVisualStyleBackColor = true;
            this.cbShuffleAll.CheckedChanged += new System.EventHandler(this.CbShuffleAll_CheckedChanged);
            //
            // MainForm
            //
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(1059, 428);
            this.Controls.Add(this.groupBox3);
            this.Controls.Add(this.Statusbar);
            this.Controls.Add(this.mainSplitContainer);
            this.Controls.Add(this.grpSTIL);
            this.Controls.Add(this.groupBox1);
            this.Controls.Add(this.menuStrip1);
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.MainMenuStrip = this.menuStrip1;
            this.MinimumSize = new System.Drawing.Size(825, 39);
            this.Name = "MainForm";
            this.Text = "SidTool";
            this.Load += new System.EventHandler(this.Sidtool_Load);
            this.Shown += new System.EventHandler(this.CommandLineRun);
            this.menuStrip1.ResumeLayout(false);
            this.menuStrip1.PerformLayout();
            this.groupBox1.ResumeLayout(false);
            this.groupBox1.PerformLayout();
            this.grpSTIL.ResumeLayout(false);
            this.mainSplitContainer.Panel1.ResumeLayout(false);
            this.mainSplitContainer.Panel2.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.mainSplitContainer)).EndInit();
            this.mainSplitContainer.ResumeLayout(false);
            this.hvscContainer.Panel1.ResumeLayout(false);
            this.hvscContainer.Panel2.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.hvscContainer)).EndInit();
            this.hvscContainer.ResumeLayout(false);
            this.contextMenuStrip.ResumeLayout(false);
            this.playlistMenuStrip.ResumeLayout(false);
            this.Statusbar.ResumeLayout(false);
            this.Statusbar.PerformLayout();
            this.groupBox3.ResumeLayout(false);
            this.groupBox3.PerformLayout();
            this.ResumeLayout(false);
            this.PerformLayout();
        }
        private System.ComponentModel.IContainer components = null;
        private System.Windows.Forms.MenuStrip menuStrip1;
        private System.Windows.Forms.ToolStripMenuItem fileToolStripMenuItem;
        private System.Windows.Forms.ToolStripMenuItem OpenPlaylistToolStripMenuItem;
        private System.Windows.Forms.ToolStripMenuItem SavePlaylistToolStripMenuItem;
        private System.Windows.Forms.ToolStripMenuItem importSidPlayPlaylistToolStripMenuItem;
        private System.Windows.Forms.ToolStripSeparator toolStripMenuItem2;
        private System.Windows.Forms.ToolStripMenuItem loadTop100FromSidtooldeToolStripMenuItem;
        private System.Windows.Forms.ToolStripSeparator toolStripMenuItem1;
        private System.Windows.Forms.ToolStripMenuItem exitToolStripMenuItem;
        private System.Windows.Forms.ToolStripMenuItem optionsToolStripMenuItem;
        private System.Windows.Forms.ToolStripMenuItem setHVSCFolderToolStripMenuItem;
        private System.Windows.Forms.ToolStripMenuItem buildSearchDBToolStripMenuItem;
        private System.Windows.Forms.ToolStripSeparator toolStripMenuItem3;
        private System.Windows.Forms.ToolStripSeparator toolStripMenuItem4;
        private System.Windows.Forms.ToolStripMenuItem SidToolOptionsToolStripMenuItem;
        private System.Windows.Forms.ToolStripMenuItem openSidtoolWebsiteToolStripMenuItem;
        private System.Windows.Forms.ToolStripMenuItem AboutToolStripMenuItem;
        private System.Windows.Forms.ToolStripMenuItem aboutSidToolToolStripMenuItem;
        private System.Windows.Forms.GroupBox groupBox1;
        private System.Windows.Forms.TextBox lblSidDetails;
        private System.Windows.Forms.TextBox lblSidCopyright;
        private System.Windows.Forms.TextBox lblSidAuthor;
        private System.Windows.Forms.Button BtnNextSubtune;
        private System.Windows.Forms.Button BtnPrevSubtune;
        private System.Windows.Forms.TextBox lblSidSubSongs;
        private System.Windows.Forms.TextBox lblCurrentSubSong;
        private System.Windows.Forms.TextBox lblSidSongLength;
        private System.Windows.Forms.TextBox lblSidPlayTime;
        private System.Windows.Forms.TextBox lblSidTitle;
        private System.Windows.Forms.CheckBox cbKeepGoing;
        private System.Windows.Forms.Button BtnPrevSid;
        private System.Windows.Forms.Button BtnNextSid;
        private System.Windows.Forms.Button BtnStartPlaying;
        private System.Windows.Forms.Button BtnStopPlaying;
        private System.Windows.Forms.GroupBox grpSTIL;
        private System.Windows.Forms.RichTextBox lblSTILInfo;
        private System.Windows.Forms.Button BtnAddToPlayList;
        private System.Windows.Forms.Button BtnPlayListLoad;
        private System.Windows.Forms.Button BtnPlayListSave;
        private System.Windows.Forms.Button button1;
        private System.Windows.Forms.SplitContainer mainSplitContainer;
        private System.Windows.Forms.SplitContainer hvscContainer;
        private System.Windows.Forms.TreeView HVSCFolderView;
        private System.Windows.Forms.ImageList imageList1;
        private System.Windows.Forms.TreeView SidList;
        private System.Windows.Forms.ContextMenuStrip contextMenuStrip;
        private System.Windows.Forms.ContextMenuStrip playlistMenuStrip;
        private System.Windows.Forms.ToolStripMenuItem PlayShowInHvscMenuItem;
        private System.Windows.Forms.ToolStripMenuItem RateSong1;
        private System.Windows.Forms.ToolStripMenuItem RateSong2;
        private System.Windows.Forms.ToolStripMenuItem RateSong3;
        private System.Windows.Forms.ToolStripMenuItem RateSong4;
        private System.Windows.Forms.ToolStripMenuItem RateSong5;
        private System.Windows.Forms.ToolStripMenuItem CopySidLinkStripMenuItem1;
        private System.Windows.Forms.ToolStripMenuItem CopyComposerLinkMenuItem1;
        private System.Windows.Forms.ToolStripMenuItem CopyShuffleLinkStripMenuItem1;
        private System.Windows.Forms.ToolStripMenuItem CopyFileHashMenuItem;
        private System.Windows.Forms.ToolStripMenuItem CopyHvscPathLinkMenuItem;
        private System.Windows.Forms.ToolStripMenuItem SetSavedNode;
        private System.Windows.Forms.ToolStripMenuItem GetSavedNode;
        private System.Windows.Forms.ToolStripSeparator toolStripSeparator2;
        private System.Windows.Forms.ToolStripSeparator toolStripSeparator5;
        private System.Windows.Forms.ToolStripMenuItem ViewSidDetailsStripMenuItem1;
        private System.Windows.Forms.ToolStripSeparator toolStripSeparator1;
        private System.Windows.Forms.ToolStripMenuItem SearchRKOStripMenuItem;
        private System.Windows.Forms.ToolStripMenuItem SearchR64StripMenuItem;
        private System.Windows.Forms.ToolStripMenuItem searckOCRToolStripMenuItem;
        private System.Windows.Forms.ToolStripMenuItem searchARCToolStripMenuItem;
        private System.Windows.Forms.ImageList imageList2;
        private System.Windows.Forms.Button BtnDownPlayList;
        private System.Windows.Forms.Button BtnUpPlayList;
        private System.Windows.Forms.Button BtnDelPlayList;
        private System.Windows.Forms.ListView PlayList;
        private System.Windows.Forms.ColumnHeader song;
        private System.Windows.Forms.ColumnHeader author;
        private System.Windows.Forms.ColumnHeader subsong;
        private System.Windows.Forms.ColumnHeader playtime;
        private System.Windows.Forms.ColumnHeader sidnode;
        private System.Windows.Forms.ColumnHeader path;
        private System.Windows.Forms.ColumnHeader released;
        private System.Windows.Forms.ColumnHeader sidmodel;
        private System.Windows.Forms.ColumnHeader rating;
        private System.Windows.Forms.Timer Timer;
        private System.Windows.Forms.StatusStrip Statusbar;
        private System.Windows.Forms.ToolStripStatusLabel toolStripStatusLabel1;
        private System.Windows.Forms.TextBox Search;
        private System.Windows.Forms.Button BtnSearch;
        private System.Windows.Forms.GroupBox groupBox3;
        private System.Windows.Forms.Button btnClearSearch;
        private System.Windows.Forms.CheckBox cbShufflePlayList;
        private System.Windows.Forms.CheckBox cbShuffleFolder;
        private System.Windows.Forms.CheckBox cbShuffleAll;
        private System.Windows.Forms.ToolTip toolTip1;
    }
}
