Namespace SidTool
Partial Class Sidtool
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Sidtool))
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.SidToolImages = New System.Windows.Forms.ImageList(Me.components)
        Me.Timer = New System.Windows.Forms.Timer(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cbContPlaySR = New System.Windows.Forms.CheckBox
        Me.logolabel = New System.Windows.Forms.Label
        Me.Logo = New System.Windows.Forms.PictureBox
        Me.cbContPlayPL = New System.Windows.Forms.CheckBox
        Me.cbMaxPlay = New System.Windows.Forms.CheckBox
        Me.cbMinPlay = New System.Windows.Forms.CheckBox
        Me.SIDReleased = New System.Windows.Forms.TextBox
        Me.SidAuthor = New System.Windows.Forms.TextBox
        Me.SidTitle = New System.Windows.Forms.TextBox
        Me.btnStartPlaying = New System.Windows.Forms.Button
        Me.Songlength = New System.Windows.Forms.TextBox
        Me.btnPlayOrderDown = New System.Windows.Forms.Button
        Me.btnPlayOrderUp = New System.Windows.Forms.Button
        Me.Search = New System.Windows.Forms.TextBox
        Me.rbSimpleSearch = New System.Windows.Forms.RadioButton
        Me.rbAdvancedSearch = New System.Windows.Forms.RadioButton
        Me.rbSTILSearch = New System.Windows.Forms.RadioButton
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip
        Me.Statusbar = New System.Windows.Forms.ToolStripStatusLabel
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.LoadPlaylistToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SavePlaylistToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.Sid2Midi = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem
        Me.OptionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SetHVSCPathToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SetHoxs64PathToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ViceOptionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.BuildSearchDatabaseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AboutToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.AboutSidtoolToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.OtherOptionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.grpSR = New System.Windows.Forms.GroupBox
        Me.SearchResults = New System.Windows.Forms.ListView
        Me.chTitle = New System.Windows.Forms.ColumnHeader
        Me.chAuthor = New System.Windows.Forms.ColumnHeader
        Me.chReleased = New System.Windows.Forms.ColumnHeader
        Me.chType = New System.Windows.Forms.ColumnHeader
        Me.chRegion = New System.Windows.Forms.ColumnHeader
        Me.chMOS = New System.Windows.Forms.ColumnHeader
        Me.chSID = New System.Windows.Forms.ColumnHeader
        Me.chPath = New System.Windows.Forms.ColumnHeader
        Me.grpPL = New System.Windows.Forms.GroupBox
        Me.cbAutoPlayPL = New System.Windows.Forms.CheckBox
        Me.cbRandomPlayPL = New System.Windows.Forms.CheckBox
        Me.btnLoadPL = New System.Windows.Forms.Button
        Me.btnSavePL = New System.Windows.Forms.Button
        Me.PlayList = New System.Windows.Forms.ListView
        Me.Title = New System.Windows.Forms.ColumnHeader
        Me.Author = New System.Windows.Forms.ColumnHeader
        Me.Subsong = New System.Windows.Forms.ColumnHeader
        Me.Playtime = New System.Windows.Forms.ColumnHeader
        Me.Sidfile = New System.Windows.Forms.ColumnHeader
        Me.Path = New System.Windows.Forms.ColumnHeader
        Me.grpSTIL = New System.Windows.Forms.GroupBox
        Me.cbEnableSTIL = New System.Windows.Forms.CheckBox
        Me.txtSTIL = New System.Windows.Forms.TextBox
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
        Me.AddtoPlayList = New System.Windows.Forms.Button
        Me.cbContPlay = New System.Windows.Forms.CheckBox
        Me.SidMaxLength = New System.Windows.Forms.NumericUpDown
        Me.cbInclSubSongs = New System.Windows.Forms.CheckBox
        Me.cbRandomPlay = New System.Windows.Forms.CheckBox
        Me.SidMinLength = New System.Windows.Forms.NumericUpDown
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer
        Me.HVSCFolderView = New System.Windows.Forms.TreeView
        Me.Label3 = New System.Windows.Forms.Label
        Me.SidList = New System.Windows.Forms.TreeView
        Me.Label4 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.cbAutoPlayCL = New System.Windows.Forms.CheckBox
        Me.RemovefromPlayList = New System.Windows.Forms.Button
        Me.rbUseTinysid = New System.Windows.Forms.RadioButton
        Me.cbSidPlayerRestart = New System.Windows.Forms.CheckBox
        Me.rbUseSIDplay = New System.Windows.Forms.RadioButton
        Me.cbHideSidPlayer = New System.Windows.Forms.CheckBox
        Me.rbUseVice = New System.Windows.Forms.RadioButton
        Me.rbUseHoxs64 = New System.Windows.Forms.RadioButton
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.lblTP = New System.Windows.Forms.Label
        Me.sbPriority = New System.Windows.Forms.ComboBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.SIDSubsongs = New System.Windows.Forms.TextBox
        Me.SIDStartsong = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.NextSubTune = New System.Windows.Forms.Button
        Me.PrevSubTune = New System.Windows.Forms.Button
        Me.Label5 = New System.Windows.Forms.Label
        Me.SIDInit = New System.Windows.Forms.TextBox
        Me.btnStopPlaying = New System.Windows.Forms.Button
        Me.SIDType = New System.Windows.Forms.TextBox
        Me.SIDPlay = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Clock = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.SIDCPU = New System.Windows.Forms.TextBox
        Me.Playingtime = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.btnSearch = New System.Windows.Forms.Button
        Me.btnresetSearch = New System.Windows.Forms.Button
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        CType(Me.Logo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.StatusStrip1.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.grpSR.SuspendLayout()
        Me.grpPL.SuspendLayout()
        Me.grpSTIL.SuspendLayout()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.SidMaxLength, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SidMinLength, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer2.Panel1.SuspendLayout()
        Me.SplitContainer2.Panel2.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'SidToolImages
        '
        Me.SidToolImages.ImageStream = CType(resources.GetObject("SidToolImages.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.SidToolImages.TransparentColor = System.Drawing.Color.Transparent
        Me.SidToolImages.Images.SetKeyName(0, "folder.bmp")
        Me.SidToolImages.Images.SetKeyName(1, "folder.bmp")
        Me.SidToolImages.Images.SetKeyName(2, "images.jpg")
        Me.SidToolImages.Images.SetKeyName(3, "SidTool.ico")
        Me.SidToolImages.Images.SetKeyName(4, "cursor.gif")
        Me.SidToolImages.Images.SetKeyName(5, "btnload.gif")
        Me.SidToolImages.Images.SetKeyName(6, "btnsave.gif")
        Me.SidToolImages.Images.SetKeyName(7, "btnstop.gif")
        Me.SidToolImages.Images.SetKeyName(8, "btsstart.gif")
        Me.SidToolImages.Images.SetKeyName(9, "btndown.gif")
        Me.SidToolImages.Images.SetKeyName(10, "btnup.gif")
        '
        'cbContPlaySR
        '
        Me.cbContPlaySR.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbContPlaySR.AutoSize = True
        Me.cbContPlaySR.Location = New System.Drawing.Point(612, 0)
        Me.cbContPlaySR.Name = "cbContPlaySR"
        Me.cbContPlaySR.Size = New System.Drawing.Size(102, 17)
        Me.cbContPlaySR.TabIndex = 63
        Me.cbContPlaySR.Text = "Continuous Play"
        Me.ToolTip1.SetToolTip(Me.cbContPlaySR, "What it says")
        Me.cbContPlaySR.UseVisualStyleBackColor = True
        '
        'logolabel
        '
        Me.logolabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.logolabel.AutoSize = True
        Me.logolabel.Location = New System.Drawing.Point(585, 64)
        Me.logolabel.Name = "logolabel"
        Me.logolabel.Size = New System.Drawing.Size(120, 13)
        Me.logolabel.TabIndex = 55
        Me.logolabel.Text = """SIDs at your fingertips"""
        Me.ToolTip1.SetToolTip(Me.logolabel, "A catchy phrase")
        '
        'Logo
        '
        Me.Logo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Logo.Cursor = System.Windows.Forms.Cursors.Help
        Me.Logo.Image = CType(resources.GetObject("Logo.Image"), System.Drawing.Image)
        Me.Logo.InitialImage = CType(resources.GetObject("Logo.InitialImage"), System.Drawing.Image)
        Me.Logo.Location = New System.Drawing.Point(468, 27)
        Me.Logo.Name = "Logo"
        Me.Logo.Size = New System.Drawing.Size(193, 39)
        Me.Logo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.Logo.TabIndex = 54
        Me.Logo.TabStop = False
        Me.ToolTip1.SetToolTip(Me.Logo, "The name of the app you are pointing at")
        '
        'cbContPlayPL
        '
        Me.cbContPlayPL.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbContPlayPL.AutoSize = True
        Me.cbContPlayPL.Location = New System.Drawing.Point(153, 257)
        Me.cbContPlayPL.Name = "cbContPlayPL"
        Me.cbContPlayPL.Size = New System.Drawing.Size(102, 17)
        Me.cbContPlayPL.TabIndex = 25
        Me.cbContPlayPL.Text = "Continuous Play"
        Me.ToolTip1.SetToolTip(Me.cbContPlayPL, "What it says")
        Me.cbContPlayPL.UseVisualStyleBackColor = True
        '
        'cbMaxPlay
        '
        Me.cbMaxPlay.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cbMaxPlay.AutoSize = True
        Me.cbMaxPlay.Location = New System.Drawing.Point(30, 237)
        Me.cbMaxPlay.Name = "cbMaxPlay"
        Me.cbMaxPlay.Size = New System.Drawing.Size(82, 17)
        Me.cbMaxPlay.TabIndex = 16
        Me.cbMaxPlay.Text = "Max Length"
        Me.ToolTip1.SetToolTip(Me.cbMaxPlay, "Play song a maximum of given seconds")
        Me.cbMaxPlay.UseVisualStyleBackColor = True
        '
        'cbMinPlay
        '
        Me.cbMinPlay.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cbMinPlay.AutoSize = True
        Me.cbMinPlay.Location = New System.Drawing.Point(235, 221)
        Me.cbMinPlay.Name = "cbMinPlay"
        Me.cbMinPlay.Size = New System.Drawing.Size(79, 17)
        Me.cbMinPlay.TabIndex = 19
        Me.cbMinPlay.Text = "Min Length"
        Me.ToolTip1.SetToolTip(Me.cbMinPlay, "Play song a minimum of given seconds")
        Me.cbMinPlay.UseVisualStyleBackColor = True
        '
        'SIDReleased
        '
        Me.SIDReleased.BackColor = System.Drawing.SystemColors.Control
        Me.SIDReleased.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.SIDReleased.Location = New System.Drawing.Point(81, 55)
        Me.SIDReleased.Name = "SIDReleased"
        Me.SIDReleased.Size = New System.Drawing.Size(169, 13)
        Me.SIDReleased.TabIndex = 16
        Me.ToolTip1.SetToolTip(Me.SIDReleased, "...then.")
        '
        'SidAuthor
        '
        Me.SidAuthor.BackColor = System.Drawing.SystemColors.Control
        Me.SidAuthor.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.SidAuthor.Location = New System.Drawing.Point(81, 37)
        Me.SidAuthor.Name = "SidAuthor"
        Me.SidAuthor.Size = New System.Drawing.Size(169, 13)
        Me.SidAuthor.TabIndex = 14
        Me.ToolTip1.SetToolTip(Me.SidAuthor, "...he gave it...")
        '
        'SidTitle
        '
        Me.SidTitle.BackColor = System.Drawing.SystemColors.Control
        Me.SidTitle.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.SidTitle.Location = New System.Drawing.Point(81, 19)
        Me.SidTitle.Name = "SidTitle"
        Me.SidTitle.Size = New System.Drawing.Size(169, 13)
        Me.SidTitle.TabIndex = 7
        Me.ToolTip1.SetToolTip(Me.SidTitle, "The name...")
        '
        'btnStartPlaying
        '
        Me.btnStartPlaying.Image = My.Resources.Resources._24_arrow_next
        Me.btnStartPlaying.Location = New System.Drawing.Point(136, 73)
        Me.btnStartPlaying.Name = "btnStartPlaying"
        Me.btnStartPlaying.Size = New System.Drawing.Size(26, 26)
        Me.btnStartPlaying.TabIndex = 36
        Me.ToolTip1.SetToolTip(Me.btnStartPlaying, "A triangle.")
        Me.btnStartPlaying.UseVisualStyleBackColor = True
        '
        'Songlength
        '
        Me.Songlength.BackColor = System.Drawing.SystemColors.Control
        Me.Songlength.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Songlength.Location = New System.Drawing.Point(337, 19)
        Me.Songlength.Name = "Songlength"
        Me.Songlength.ReadOnly = True
        Me.Songlength.Size = New System.Drawing.Size(40, 13)
        Me.Songlength.TabIndex = 38
        Me.ToolTip1.SetToolTip(Me.Songlength, "Ammount of attention requested by Composer")
        '
        'btnPlayOrderDown
        '
        Me.btnPlayOrderDown.Image = My.Resources.Resources._16_arrow_down
        Me.btnPlayOrderDown.Location = New System.Drawing.Point(433, 338)
        Me.btnPlayOrderDown.Name = "btnPlayOrderDown"
        Me.btnPlayOrderDown.Size = New System.Drawing.Size(29, 21)
        Me.btnPlayOrderDown.TabIndex = 62
        Me.ToolTip1.SetToolTip(Me.btnPlayOrderDown, "Move Down selected SID in Playlist")
        Me.btnPlayOrderDown.UseVisualStyleBackColor = True
        '
        'btnPlayOrderUp
        '
        Me.btnPlayOrderUp.Image = My.Resources.Resources._16_arrow_up
        Me.btnPlayOrderUp.Location = New System.Drawing.Point(433, 253)
        Me.btnPlayOrderUp.Name = "btnPlayOrderUp"
        Me.btnPlayOrderUp.Size = New System.Drawing.Size(29, 21)
        Me.btnPlayOrderUp.TabIndex = 61
        Me.ToolTip1.SetToolTip(Me.btnPlayOrderUp, "Move Up selected SID in Playlist")
        Me.btnPlayOrderUp.UseVisualStyleBackColor = True
        '
        'Search
        '
        Me.Search.Location = New System.Drawing.Point(18, 17)
        Me.Search.Name = "Search"
        Me.Search.Size = New System.Drawing.Size(87, 20)
        Me.Search.TabIndex = 14
        Me.ToolTip1.SetToolTip(Me.Search, "Enter search pattern without .sid extension. Use space as wildcard (*)")
        '
        'rbSimpleSearch
        '
        Me.rbSimpleSearch.AutoSize = True
        Me.rbSimpleSearch.Checked = True
        Me.rbSimpleSearch.Location = New System.Drawing.Point(18, 39)
        Me.rbSimpleSearch.Name = "rbSimpleSearch"
        Me.rbSimpleSearch.Size = New System.Drawing.Size(138, 17)
        Me.rbSimpleSearch.TabIndex = 17
        Me.rbSimpleSearch.TabStop = True
        Me.rbSimpleSearch.Text = "Simple Filename Search"
        Me.ToolTip1.SetToolTip(Me.rbSimpleSearch, "Search and filter SID filenames")
        Me.rbSimpleSearch.UseVisualStyleBackColor = True
        '
        'rbAdvancedSearch
        '
        Me.rbAdvancedSearch.AutoSize = True
        Me.rbAdvancedSearch.Location = New System.Drawing.Point(18, 57)
        Me.rbAdvancedSearch.Name = "rbAdvancedSearch"
        Me.rbAdvancedSearch.Size = New System.Drawing.Size(159, 17)
        Me.rbAdvancedSearch.TabIndex = 18
        Me.rbAdvancedSearch.Text = "Advanced SID Meta Search"
        Me.ToolTip1.SetToolTip(Me.rbAdvancedSearch, "Search SID Header")
        Me.rbAdvancedSearch.UseVisualStyleBackColor = True
        '
        'rbSTILSearch
        '
        Me.rbSTILSearch.AutoSize = True
        Me.rbSTILSearch.Location = New System.Drawing.Point(18, 76)
        Me.rbSTILSearch.Name = "rbSTILSearch"
        Me.rbSTILSearch.Size = New System.Drawing.Size(130, 17)
        Me.rbSTILSearch.TabIndex = 19
        Me.rbSTILSearch.Text = "Search STIL Contents"
        Me.ToolTip1.SetToolTip(Me.rbSTILSearch, "Search STIL info")
        Me.rbSTILSearch.UseVisualStyleBackColor = True
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Statusbar})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 639)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(748, 22)
        Me.StatusStrip1.SizingGrip = False
        Me.StatusStrip1.TabIndex = 38
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'Statusbar
        '
        Me.Statusbar.Name = "Statusbar"
        Me.Statusbar.Size = New System.Drawing.Size(0, 17)
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.OptionsToolStripMenuItem, Me.AboutToolStripMenuItem1})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(748, 24)
        Me.MenuStrip1.TabIndex = 39
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripSeparator3, Me.LoadPlaylistToolStripMenuItem, Me.SavePlaylistToolStripMenuItem, Me.ToolStripSeparator1, Me.Sid2Midi, Me.ToolStripSeparator2, Me.ToolStripMenuItem2})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(35, 20)
        Me.FileToolStripMenuItem.Text = "File"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(155, 6)
        '
        'LoadPlaylistToolStripMenuItem
        '
        Me.LoadPlaylistToolStripMenuItem.Name = "LoadPlaylistToolStripMenuItem"
        Me.LoadPlaylistToolStripMenuItem.Size = New System.Drawing.Size(158, 22)
        Me.LoadPlaylistToolStripMenuItem.Text = "Load Playlist"
        '
        'SavePlaylistToolStripMenuItem
        '
        Me.SavePlaylistToolStripMenuItem.Name = "SavePlaylistToolStripMenuItem"
        Me.SavePlaylistToolStripMenuItem.Size = New System.Drawing.Size(158, 22)
        Me.SavePlaylistToolStripMenuItem.Text = "Save Playlist"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(155, 6)
        '
        'Sid2Midi
        '
        Me.Sid2Midi.Name = "Sid2Midi"
        Me.Sid2Midi.Size = New System.Drawing.Size(158, 22)
        Me.Sid2Midi.Text = "Sid2Midi Export"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(155, 6)
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(158, 22)
        Me.ToolStripMenuItem2.Text = "Exit"
        '
        'OptionsToolStripMenuItem
        '
        Me.OptionsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SetHVSCPathToolStripMenuItem, Me.SetHoxs64PathToolStripMenuItem, Me.ViceOptionsToolStripMenuItem, Me.BuildSearchDatabaseToolStripMenuItem})
        Me.OptionsToolStripMenuItem.Name = "OptionsToolStripMenuItem"
        Me.OptionsToolStripMenuItem.Size = New System.Drawing.Size(56, 20)
        Me.OptionsToolStripMenuItem.Text = "Options"
        '
        'SetHVSCPathToolStripMenuItem
        '
        Me.SetHVSCPathToolStripMenuItem.Name = "SetHVSCPathToolStripMenuItem"
        Me.SetHVSCPathToolStripMenuItem.Size = New System.Drawing.Size(192, 22)
        Me.SetHVSCPathToolStripMenuItem.Text = "Set HVSC Path"
        '
        'SetHoxs64PathToolStripMenuItem
        '
        Me.SetHoxs64PathToolStripMenuItem.Name = "SetHoxs64PathToolStripMenuItem"
        Me.SetHoxs64PathToolStripMenuItem.Size = New System.Drawing.Size(192, 22)
        Me.SetHoxs64PathToolStripMenuItem.Text = "Set Hoxs64 Path"
        '
        'ViceOptionsToolStripMenuItem
        '
        Me.ViceOptionsToolStripMenuItem.Name = "ViceOptionsToolStripMenuItem"
        Me.ViceOptionsToolStripMenuItem.Size = New System.Drawing.Size(192, 22)
        Me.ViceOptionsToolStripMenuItem.Text = "Vice Options"
        '
        'BuildSearchDatabaseToolStripMenuItem
        '
        Me.BuildSearchDatabaseToolStripMenuItem.Name = "BuildSearchDatabaseToolStripMenuItem"
        Me.BuildSearchDatabaseToolStripMenuItem.Size = New System.Drawing.Size(192, 22)
        Me.BuildSearchDatabaseToolStripMenuItem.Text = "Build Search Database"
        '
        'AboutToolStripMenuItem1
        '
        Me.AboutToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AboutSidtoolToolStripMenuItem1})
        Me.AboutToolStripMenuItem1.Name = "AboutToolStripMenuItem1"
        Me.AboutToolStripMenuItem1.Size = New System.Drawing.Size(48, 20)
        Me.AboutToolStripMenuItem1.Text = "About"
        '
        'AboutSidtoolToolStripMenuItem1
        '
        Me.AboutSidtoolToolStripMenuItem1.Name = "AboutSidtoolToolStripMenuItem1"
        Me.AboutSidtoolToolStripMenuItem1.Size = New System.Drawing.Size(149, 22)
        Me.AboutSidtoolToolStripMenuItem1.Text = "About Sidtool"
        '
        'OtherOptionsToolStripMenuItem
        '
        Me.OtherOptionsToolStripMenuItem.Name = "OtherOptionsToolStripMenuItem"
        Me.OtherOptionsToolStripMenuItem.Size = New System.Drawing.Size(32, 19)
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(61, 4)
        '
        'grpSR
        '
        Me.grpSR.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpSR.Controls.Add(Me.SearchResults)
        Me.grpSR.Controls.Add(Me.cbContPlaySR)
        Me.grpSR.Location = New System.Drawing.Point(12, 508)
        Me.grpSR.Name = "grpSR"
        Me.grpSR.Size = New System.Drawing.Size(724, 124)
        Me.grpSR.TabIndex = 58
        Me.grpSR.TabStop = False
        Me.grpSR.Text = "Advanced Search Results / Last Shuffle Items"
        '
        'SearchResults
        '
        Me.SearchResults.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SearchResults.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.chTitle, Me.chAuthor, Me.chReleased, Me.chType, Me.chRegion, Me.chMOS, Me.chSID, Me.chPath})
        Me.SearchResults.Enabled = False
        Me.SearchResults.ForeColor = System.Drawing.SystemColors.WindowText
        Me.SearchResults.FullRowSelect = True
        Me.SearchResults.GridLines = True
        Me.SearchResults.Location = New System.Drawing.Point(6, 19)
        Me.SearchResults.MultiSelect = False
        Me.SearchResults.Name = "SearchResults"
        Me.SearchResults.ShowGroups = False
        Me.SearchResults.Size = New System.Drawing.Size(708, 99)
        Me.SearchResults.Sorting = System.Windows.Forms.SortOrder.Ascending
        Me.SearchResults.TabIndex = 23
        Me.SearchResults.UseCompatibleStateImageBehavior = False
        Me.SearchResults.View = System.Windows.Forms.View.Details
        '
        'chTitle
        '
        Me.chTitle.Text = "Title"
        Me.chTitle.Width = 98
        '
        'chAuthor
        '
        Me.chAuthor.Text = "Author"
        Me.chAuthor.Width = 138
        '
        'chReleased
        '
        Me.chReleased.Text = "Released"
        '
        'chType
        '
        Me.chType.Text = "Type"
        '
        'chRegion
        '
        Me.chRegion.Text = "Region"
        '
        'chMOS
        '
        Me.chMOS.Text = "MOS"
        '
        'chSID
        '
        Me.chSID.Text = "SID"
        Me.chSID.Width = 138
        '
        'chPath
        '
        Me.chPath.Text = "Path"
        Me.chPath.Width = 138
        '
        'grpPL
        '
        Me.grpPL.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpPL.Controls.Add(Me.cbAutoPlayPL)
        Me.grpPL.Controls.Add(Me.cbRandomPlayPL)
        Me.grpPL.Controls.Add(Me.btnLoadPL)
        Me.grpPL.Controls.Add(Me.btnSavePL)
        Me.grpPL.Controls.Add(Me.cbContPlayPL)
        Me.grpPL.Controls.Add(Me.PlayList)
        Me.grpPL.Location = New System.Drawing.Point(3, 8)
        Me.grpPL.Name = "grpPL"
        Me.grpPL.Size = New System.Drawing.Size(262, 280)
        Me.grpPL.TabIndex = 28
        Me.grpPL.TabStop = False
        Me.grpPL.Text = " Playlist "
        '
        'cbAutoPlayPL
        '
        Me.cbAutoPlayPL.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbAutoPlayPL.AutoSize = True
        Me.cbAutoPlayPL.Checked = True
        Me.cbAutoPlayPL.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cbAutoPlayPL.Location = New System.Drawing.Point(184, 0)
        Me.cbAutoPlayPL.Name = "cbAutoPlayPL"
        Me.cbAutoPlayPL.Size = New System.Drawing.Size(71, 17)
        Me.cbAutoPlayPL.TabIndex = 65
        Me.cbAutoPlayPL.Text = "Auto Play"
        Me.cbAutoPlayPL.UseVisualStyleBackColor = True
        '
        'cbRandomPlayPL
        '
        Me.cbRandomPlayPL.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbRandomPlayPL.AutoSize = True
        Me.cbRandomPlayPL.Location = New System.Drawing.Point(79, 257)
        Me.cbRandomPlayPL.Name = "cbRandomPlayPL"
        Me.cbRandomPlayPL.Size = New System.Drawing.Size(59, 17)
        Me.cbRandomPlayPL.TabIndex = 64
        Me.cbRandomPlayPL.Text = "Shuffle"
        Me.cbRandomPlayPL.UseVisualStyleBackColor = True
        '
        'btnLoadPL
        '
        Me.btnLoadPL.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnLoadPL.Image = My.Resources.Resources.btnload
        Me.btnLoadPL.Location = New System.Drawing.Point(6, 252)
        Me.btnLoadPL.Name = "btnLoadPL"
        Me.btnLoadPL.Size = New System.Drawing.Size(24, 24)
        Me.btnLoadPL.TabIndex = 38
        Me.btnLoadPL.UseVisualStyleBackColor = True
        '
        'btnSavePL
        '
        Me.btnSavePL.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnSavePL.Image = My.Resources.Resources.btnsave
        Me.btnSavePL.Location = New System.Drawing.Point(36, 252)
        Me.btnSavePL.Name = "btnSavePL"
        Me.btnSavePL.Size = New System.Drawing.Size(24, 24)
        Me.btnSavePL.TabIndex = 37
        Me.btnSavePL.UseVisualStyleBackColor = True
        '
        'PlayList
        '
        Me.PlayList.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PlayList.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.Title, Me.Author, Me.Subsong, Me.Playtime, Me.Sidfile, Me.Path})
        Me.PlayList.ForeColor = System.Drawing.SystemColors.WindowText
        Me.PlayList.FullRowSelect = True
        Me.PlayList.GridLines = True
        Me.PlayList.Location = New System.Drawing.Point(5, 19)
        Me.PlayList.MultiSelect = False
        Me.PlayList.Name = "PlayList"
        Me.PlayList.Size = New System.Drawing.Size(250, 227)
        Me.PlayList.TabIndex = 22
        Me.PlayList.UseCompatibleStateImageBehavior = False
        Me.PlayList.View = System.Windows.Forms.View.Details
        '
        'Title
        '
        Me.Title.Text = "Title"
        '
        'Author
        '
        Me.Author.Text = "Author"
        '
        'Subsong
        '
        Me.Subsong.Text = "Subsong"
        '
        'Playtime
        '
        Me.Playtime.Text = "Playtime"
        '
        'Sidfile
        '
        Me.Sidfile.Text = "Sidfile"
        Me.Sidfile.Width = 10
        '
        'Path
        '
        Me.Path.Text = "Path"
        Me.Path.Width = 10
        '
        'grpSTIL
        '
        Me.grpSTIL.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpSTIL.Controls.Add(Me.cbEnableSTIL)
        Me.grpSTIL.Controls.Add(Me.txtSTIL)
        Me.grpSTIL.Location = New System.Drawing.Point(3, 3)
        Me.grpSTIL.Name = "grpSTIL"
        Me.grpSTIL.Size = New System.Drawing.Size(262, 114)
        Me.grpSTIL.TabIndex = 59
        Me.grpSTIL.TabStop = False
        Me.grpSTIL.Text = "STIL"
        '
        'cbEnableSTIL
        '
        Me.cbEnableSTIL.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbEnableSTIL.AutoSize = True
        Me.cbEnableSTIL.Location = New System.Drawing.Point(197, 0)
        Me.cbEnableSTIL.Name = "cbEnableSTIL"
        Me.cbEnableSTIL.Size = New System.Drawing.Size(59, 17)
        Me.cbEnableSTIL.TabIndex = 59
        Me.cbEnableSTIL.Text = "Enable"
        Me.cbEnableSTIL.UseVisualStyleBackColor = True
        '
        'txtSTIL
        '
        Me.txtSTIL.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSTIL.BackColor = System.Drawing.SystemColors.Window
        Me.txtSTIL.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtSTIL.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSTIL.Location = New System.Drawing.Point(6, 17)
        Me.txtSTIL.Multiline = True
        Me.txtSTIL.Name = "txtSTIL"
        Me.txtSTIL.ReadOnly = True
        Me.txtSTIL.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtSTIL.Size = New System.Drawing.Size(250, 87)
        Me.txtSTIL.TabIndex = 57
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SplitContainer1.Location = New System.Drawing.Point(468, 86)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.grpSTIL)
        Me.SplitContainer1.Panel1MinSize = 121
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.grpPL)
        Me.SplitContainer1.Size = New System.Drawing.Size(268, 416)
        Me.SplitContainer1.SplitterDistance = 121
        Me.SplitContainer1.TabIndex = 60
        '
        'AddtoPlayList
        '
        Me.AddtoPlayList.Image = My.Resources.Resources._24_arrow_next
        Me.AddtoPlayList.Location = New System.Drawing.Point(433, 280)
        Me.AddtoPlayList.Name = "AddtoPlayList"
        Me.AddtoPlayList.Size = New System.Drawing.Size(29, 26)
        Me.AddtoPlayList.TabIndex = 25
        Me.AddtoPlayList.UseVisualStyleBackColor = True
        '
        'cbContPlay
        '
        Me.cbContPlay.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cbContPlay.AutoSize = True
        Me.cbContPlay.Location = New System.Drawing.Point(10, 207)
        Me.cbContPlay.Name = "cbContPlay"
        Me.cbContPlay.Size = New System.Drawing.Size(79, 17)
        Me.cbContPlay.TabIndex = 10
        Me.cbContPlay.Text = "Continuous"
        Me.cbContPlay.UseVisualStyleBackColor = True
        '
        'SidMaxLength
        '
        Me.SidMaxLength.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.SidMaxLength.Location = New System.Drawing.Point(125, 235)
        Me.SidMaxLength.Maximum = New Decimal(New Integer() {400, 0, 0, 0})
        Me.SidMaxLength.Minimum = New Decimal(New Integer() {20, 0, 0, 0})
        Me.SidMaxLength.Name = "SidMaxLength"
        Me.SidMaxLength.Size = New System.Drawing.Size(44, 20)
        Me.SidMaxLength.TabIndex = 14
        Me.SidMaxLength.Value = New Decimal(New Integer() {20, 0, 0, 0})
        '
        'cbInclSubSongs
        '
        Me.cbInclSubSongs.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cbInclSubSongs.AutoSize = True
        Me.cbInclSubSongs.Checked = True
        Me.cbInclSubSongs.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cbInclSubSongs.Enabled = False
        Me.cbInclSubSongs.Location = New System.Drawing.Point(30, 221)
        Me.cbInclSubSongs.Name = "cbInclSubSongs"
        Me.cbInclSubSongs.Size = New System.Drawing.Size(95, 17)
        Me.cbInclSubSongs.TabIndex = 13
        Me.cbInclSubSongs.Text = "incl. Subsongs"
        Me.cbInclSubSongs.UseVisualStyleBackColor = True
        '
        'cbRandomPlay
        '
        Me.cbRandomPlay.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cbRandomPlay.AutoSize = True
        Me.cbRandomPlay.Location = New System.Drawing.Point(218, 206)
        Me.cbRandomPlay.Name = "cbRandomPlay"
        Me.cbRandomPlay.Size = New System.Drawing.Size(59, 17)
        Me.cbRandomPlay.TabIndex = 17
        Me.cbRandomPlay.Text = "Shuffle"
        Me.cbRandomPlay.UseVisualStyleBackColor = True
        '
        'SidMinLength
        '
        Me.SidMinLength.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.SidMinLength.Location = New System.Drawing.Point(320, 220)
        Me.SidMinLength.Maximum = New Decimal(New Integer() {240, 0, 0, 0})
        Me.SidMinLength.Minimum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.SidMinLength.Name = "SidMinLength"
        Me.SidMinLength.Size = New System.Drawing.Size(44, 20)
        Me.SidMinLength.TabIndex = 18
        Me.SidMinLength.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'SplitContainer2
        '
        Me.SplitContainer2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.SplitContainer2.Location = New System.Drawing.Point(10, 19)
        Me.SplitContainer2.Name = "SplitContainer2"
        '
        'SplitContainer2.Panel1
        '
        Me.SplitContainer2.Panel1.Controls.Add(Me.HVSCFolderView)
        Me.SplitContainer2.Panel1.Controls.Add(Me.Label3)
        '
        'SplitContainer2.Panel2
        '
        Me.SplitContainer2.Panel2.Controls.Add(Me.SidList)
        Me.SplitContainer2.Panel2.Controls.Add(Me.Label4)
        Me.SplitContainer2.Size = New System.Drawing.Size(399, 182)
        Me.SplitContainer2.SplitterDistance = 203
        Me.SplitContainer2.TabIndex = 63
        '
        'HVSCFolderView
        '
        Me.HVSCFolderView.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HVSCFolderView.BackColor = System.Drawing.SystemColors.Window
        Me.HVSCFolderView.ImageIndex = 1
        Me.HVSCFolderView.ImageList = Me.SidToolImages
        Me.HVSCFolderView.Location = New System.Drawing.Point(3, 19)
        Me.HVSCFolderView.Name = "HVSCFolderView"
        Me.HVSCFolderView.SelectedImageIndex = 0
        Me.HVSCFolderView.ShowNodeToolTips = True
        Me.HVSCFolderView.Size = New System.Drawing.Size(197, 160)
        Me.HVSCFolderView.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(4, 3)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(76, 13)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = "Composer List:"
        '
        'SidList
        '
        Me.SidList.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SidList.BackColor = System.Drawing.SystemColors.Window
        Me.SidList.FullRowSelect = True
        Me.SidList.ImageIndex = 2
        Me.SidList.ImageList = Me.SidToolImages
        Me.SidList.Indent = 30
        Me.SidList.Location = New System.Drawing.Point(3, 19)
        Me.SidList.Margin = New System.Windows.Forms.Padding(3, 3, 3, 8)
        Me.SidList.Name = "SidList"
        Me.SidList.SelectedImageIndex = 2
        Me.SidList.ShowPlusMinus = False
        Me.SidList.ShowRootLines = False
        Me.SidList.Size = New System.Drawing.Size(189, 160)
        Me.SidList.TabIndex = 4
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(3, 3)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(33, 13)
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "SIDs:"
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.cbAutoPlayCL)
        Me.GroupBox1.Controls.Add(Me.cbMinPlay)
        Me.GroupBox1.Controls.Add(Me.SplitContainer2)
        Me.GroupBox1.Controls.Add(Me.SidMinLength)
        Me.GroupBox1.Controls.Add(Me.cbRandomPlay)
        Me.GroupBox1.Controls.Add(Me.cbMaxPlay)
        Me.GroupBox1.Controls.Add(Me.cbInclSubSongs)
        Me.GroupBox1.Controls.Add(Me.SidMaxLength)
        Me.GroupBox1.Controls.Add(Me.cbContPlay)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 242)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(415, 260)
        Me.GroupBox1.TabIndex = 27
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = " High Voltage Sid Collection "
        '
        'cbAutoPlayCL
        '
        Me.cbAutoPlayCL.AutoSize = True
        Me.cbAutoPlayCL.Checked = True
        Me.cbAutoPlayCL.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cbAutoPlayCL.Location = New System.Drawing.Point(338, 0)
        Me.cbAutoPlayCL.Name = "cbAutoPlayCL"
        Me.cbAutoPlayCL.Size = New System.Drawing.Size(71, 17)
        Me.cbAutoPlayCL.TabIndex = 64
        Me.cbAutoPlayCL.Text = "Auto Play"
        Me.cbAutoPlayCL.UseVisualStyleBackColor = True
        '
        'RemovefromPlayList
        '
        Me.RemovefromPlayList.Image = My.Resources.Resources._24_arrow_previous
        Me.RemovefromPlayList.Location = New System.Drawing.Point(433, 306)
        Me.RemovefromPlayList.Name = "RemovefromPlayList"
        Me.RemovefromPlayList.Size = New System.Drawing.Size(29, 26)
        Me.RemovefromPlayList.TabIndex = 26
        Me.RemovefromPlayList.UseVisualStyleBackColor = True
        '
        'rbUseTinysid
        '
        Me.rbUseTinysid.AutoSize = True
        Me.rbUseTinysid.Location = New System.Drawing.Point(9, 37)
        Me.rbUseTinysid.Name = "rbUseTinysid"
        Me.rbUseTinysid.Size = New System.Drawing.Size(63, 17)
        Me.rbUseTinysid.TabIndex = 1
        Me.rbUseTinysid.Text = "TinySID"
        Me.rbUseTinysid.UseVisualStyleBackColor = True
        '
        'cbSidPlayerRestart
        '
        Me.cbSidPlayerRestart.AutoSize = True
        Me.cbSidPlayerRestart.Checked = True
        Me.cbSidPlayerRestart.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cbSidPlayerRestart.Location = New System.Drawing.Point(93, 18)
        Me.cbSidPlayerRestart.Name = "cbSidPlayerRestart"
        Me.cbSidPlayerRestart.Size = New System.Drawing.Size(60, 17)
        Me.cbSidPlayerRestart.TabIndex = 2
        Me.cbSidPlayerRestart.Text = "Restart"
        Me.cbSidPlayerRestart.UseVisualStyleBackColor = True
        '
        'rbUseSIDplay
        '
        Me.rbUseSIDplay.AutoSize = True
        Me.rbUseSIDplay.Checked = True
        Me.rbUseSIDplay.Location = New System.Drawing.Point(9, 18)
        Me.rbUseSIDplay.Name = "rbUseSIDplay"
        Me.rbUseSIDplay.Size = New System.Drawing.Size(68, 17)
        Me.rbUseSIDplay.TabIndex = 3
        Me.rbUseSIDplay.TabStop = True
        Me.rbUseSIDplay.Text = "SIDplay2"
        Me.rbUseSIDplay.UseVisualStyleBackColor = True
        '
        'cbHideSidPlayer
        '
        Me.cbHideSidPlayer.AutoSize = True
        Me.cbHideSidPlayer.Checked = True
        Me.cbHideSidPlayer.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cbHideSidPlayer.Location = New System.Drawing.Point(93, 37)
        Me.cbHideSidPlayer.Name = "cbHideSidPlayer"
        Me.cbHideSidPlayer.Size = New System.Drawing.Size(48, 17)
        Me.cbHideSidPlayer.TabIndex = 4
        Me.cbHideSidPlayer.Text = "Hide"
        Me.cbHideSidPlayer.UseVisualStyleBackColor = True
        '
        'rbUseVice
        '
        Me.rbUseVice.AutoSize = True
        Me.rbUseVice.Location = New System.Drawing.Point(9, 57)
        Me.rbUseVice.Name = "rbUseVice"
        Me.rbUseVice.Size = New System.Drawing.Size(65, 17)
        Me.rbUseVice.TabIndex = 5
        Me.rbUseVice.Text = "WinVice"
        Me.rbUseVice.UseVisualStyleBackColor = True
        '
        'rbUseHoxs64
        '
        Me.rbUseHoxs64.AllowDrop = True
        Me.rbUseHoxs64.AutoSize = True
        Me.rbUseHoxs64.Location = New System.Drawing.Point(9, 76)
        Me.rbUseHoxs64.Name = "rbUseHoxs64"
        Me.rbUseHoxs64.Size = New System.Drawing.Size(61, 17)
        Me.rbUseHoxs64.TabIndex = 60
        Me.rbUseHoxs64.Text = "Hoxs64"
        Me.rbUseHoxs64.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.lblTP)
        Me.GroupBox3.Controls.Add(Me.sbPriority)
        Me.GroupBox3.Controls.Add(Me.rbUseHoxs64)
        Me.GroupBox3.Controls.Add(Me.rbUseVice)
        Me.GroupBox3.Controls.Add(Me.cbHideSidPlayer)
        Me.GroupBox3.Controls.Add(Me.rbUseSIDplay)
        Me.GroupBox3.Controls.Add(Me.cbSidPlayerRestart)
        Me.GroupBox3.Controls.Add(Me.rbUseTinysid)
        Me.GroupBox3.Location = New System.Drawing.Point(13, 133)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(189, 103)
        Me.GroupBox3.TabIndex = 35
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = " SidPlayer"
        '
        'lblTP
        '
        Me.lblTP.AutoSize = True
        Me.lblTP.Location = New System.Drawing.Point(90, 59)
        Me.lblTP.Name = "lblTP"
        Me.lblTP.Size = New System.Drawing.Size(75, 13)
        Me.lblTP.TabIndex = 62
        Me.lblTP.Text = "Thread Priority"
        '
        'sbPriority
        '
        Me.sbPriority.FormattingEnabled = True
        Me.sbPriority.Items.AddRange(New Object() {"Normal", "Above Normal", "High"})
        Me.sbPriority.Location = New System.Drawing.Point(93, 75)
        Me.sbPriority.Name = "sbPriority"
        Me.sbPriority.Size = New System.Drawing.Size(75, 21)
        Me.sbPriority.TabIndex = 61
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(10, 55)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(64, 13)
        Me.Label7.TabIndex = 15
        Me.Label7.Text = "Released:"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(12, 38)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(48, 13)
        Me.Label6.TabIndex = 13
        Me.Label6.Text = "Author:"
        '
        'SIDSubsongs
        '
        Me.SIDSubsongs.BackColor = System.Drawing.SystemColors.Control
        Me.SIDSubsongs.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.SIDSubsongs.Location = New System.Drawing.Point(114, 76)
        Me.SIDSubsongs.Name = "SIDSubsongs"
        Me.SIDSubsongs.ReadOnly = True
        Me.SIDSubsongs.Size = New System.Drawing.Size(20, 13)
        Me.SIDSubsongs.TabIndex = 17
        Me.SIDSubsongs.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'SIDStartsong
        '
        Me.SIDStartsong.BackColor = System.Drawing.SystemColors.Control
        Me.SIDStartsong.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.SIDStartsong.Location = New System.Drawing.Point(81, 76)
        Me.SIDStartsong.Margin = New System.Windows.Forms.Padding(3, 3, 0, 3)
        Me.SIDStartsong.Name = "SIDStartsong"
        Me.SIDStartsong.ReadOnly = True
        Me.SIDStartsong.Size = New System.Drawing.Size(19, 13)
        Me.SIDStartsong.TabIndex = 18
        Me.SIDStartsong.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.SIDStartsong.WordWrap = False
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(100, 76)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(15, 13)
        Me.Label8.TabIndex = 19
        Me.Label8.Text = " /"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(11, 19)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(36, 13)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "Title:"
        '
        'NextSubTune
        '
        Me.NextSubTune.Image = My.Resources.Resources._24_arrow_forward
        Me.NextSubTune.Location = New System.Drawing.Point(227, 73)
        Me.NextSubTune.Name = "NextSubTune"
        Me.NextSubTune.Size = New System.Drawing.Size(26, 26)
        Me.NextSubTune.TabIndex = 20
        Me.NextSubTune.UseVisualStyleBackColor = True
        '
        'PrevSubTune
        '
        Me.PrevSubTune.Image = My.Resources.Resources._24_arrow_back
        Me.PrevSubTune.Location = New System.Drawing.Point(197, 73)
        Me.PrevSubTune.Name = "PrevSubTune"
        Me.PrevSubTune.Size = New System.Drawing.Size(26, 26)
        Me.PrevSubTune.TabIndex = 21
        Me.PrevSubTune.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(11, 76)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(60, 13)
        Me.Label5.TabIndex = 30
        Me.Label5.Text = "Subsong:"
        '
        'SIDInit
        '
        Me.SIDInit.BackColor = System.Drawing.SystemColors.Control
        Me.SIDInit.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.SIDInit.Location = New System.Drawing.Point(289, 59)
        Me.SIDInit.Name = "SIDInit"
        Me.SIDInit.Size = New System.Drawing.Size(37, 13)
        Me.SIDInit.TabIndex = 45
        '
        'btnStopPlaying
        '
        Me.btnStopPlaying.Image = My.Resources.Resources._24_control_stop
        Me.btnStopPlaying.Location = New System.Drawing.Point(164, 73)
        Me.btnStopPlaying.Name = "btnStopPlaying"
        Me.btnStopPlaying.Size = New System.Drawing.Size(26, 26)
        Me.btnStopPlaying.TabIndex = 33
        Me.btnStopPlaying.UseVisualStyleBackColor = True
        '
        'SIDType
        '
        Me.SIDType.BackColor = System.Drawing.SystemColors.Control
        Me.SIDType.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.SIDType.Location = New System.Drawing.Point(289, 40)
        Me.SIDType.Name = "SIDType"
        Me.SIDType.Size = New System.Drawing.Size(57, 13)
        Me.SIDType.TabIndex = 44
        '
        'SIDPlay
        '
        Me.SIDPlay.BackColor = System.Drawing.SystemColors.Control
        Me.SIDPlay.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.SIDPlay.Location = New System.Drawing.Point(289, 77)
        Me.SIDPlay.Name = "SIDPlay"
        Me.SIDPlay.Size = New System.Drawing.Size(37, 13)
        Me.SIDPlay.TabIndex = 46
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(319, 19)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(15, 13)
        Me.Label9.TabIndex = 40
        Me.Label9.Text = " /"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(253, 77)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(30, 13)
        Me.Label10.TabIndex = 42
        Me.Label10.Text = "Play:"
        '
        'Clock
        '
        Me.Clock.BackColor = System.Drawing.SystemColors.Control
        Me.Clock.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Clock.Location = New System.Drawing.Point(340, 59)
        Me.Clock.Name = "Clock"
        Me.Clock.Size = New System.Drawing.Size(37, 13)
        Me.Clock.TabIndex = 49
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(259, 59)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(24, 13)
        Me.Label11.TabIndex = 41
        Me.Label11.Text = "Init:"
        '
        'SIDCPU
        '
        Me.SIDCPU.BackColor = System.Drawing.SystemColors.Control
        Me.SIDCPU.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.SIDCPU.Location = New System.Drawing.Point(340, 77)
        Me.SIDCPU.Name = "SIDCPU"
        Me.SIDCPU.Size = New System.Drawing.Size(37, 13)
        Me.SIDCPU.TabIndex = 50
        '
        'Playingtime
        '
        Me.Playingtime.BackColor = System.Drawing.SystemColors.Control
        Me.Playingtime.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Playingtime.Location = New System.Drawing.Point(276, 19)
        Me.Playingtime.Name = "Playingtime"
        Me.Playingtime.ReadOnly = True
        Me.Playingtime.Size = New System.Drawing.Size(40, 13)
        Me.Playingtime.TabIndex = 39
        Me.Playingtime.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(249, 40)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(34, 13)
        Me.Label12.TabIndex = 40
        Me.Label12.Text = "Type:"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Label12)
        Me.GroupBox4.Controls.Add(Me.Playingtime)
        Me.GroupBox4.Controls.Add(Me.SIDCPU)
        Me.GroupBox4.Controls.Add(Me.Label11)
        Me.GroupBox4.Controls.Add(Me.Songlength)
        Me.GroupBox4.Controls.Add(Me.Clock)
        Me.GroupBox4.Controls.Add(Me.Label10)
        Me.GroupBox4.Controls.Add(Me.Label9)
        Me.GroupBox4.Controls.Add(Me.SIDPlay)
        Me.GroupBox4.Controls.Add(Me.btnStartPlaying)
        Me.GroupBox4.Controls.Add(Me.SIDType)
        Me.GroupBox4.Controls.Add(Me.btnStopPlaying)
        Me.GroupBox4.Controls.Add(Me.SIDInit)
        Me.GroupBox4.Controls.Add(Me.Label5)
        Me.GroupBox4.Controls.Add(Me.PrevSubTune)
        Me.GroupBox4.Controls.Add(Me.SidTitle)
        Me.GroupBox4.Controls.Add(Me.NextSubTune)
        Me.GroupBox4.Controls.Add(Me.Label2)
        Me.GroupBox4.Controls.Add(Me.Label8)
        Me.GroupBox4.Controls.Add(Me.SidAuthor)
        Me.GroupBox4.Controls.Add(Me.SIDStartsong)
        Me.GroupBox4.Controls.Add(Me.SIDSubsongs)
        Me.GroupBox4.Controls.Add(Me.Label6)
        Me.GroupBox4.Controls.Add(Me.SIDReleased)
        Me.GroupBox4.Controls.Add(Me.Label7)
        Me.GroupBox4.Location = New System.Drawing.Point(13, 27)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(414, 100)
        Me.GroupBox4.TabIndex = 52
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "SID Info"
        '
        'btnSearch
        '
        Me.btnSearch.Location = New System.Drawing.Point(111, 17)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(31, 21)
        Me.btnSearch.TabIndex = 16
        Me.btnSearch.Text = "Go"
        Me.btnSearch.UseVisualStyleBackColor = True
        '
        'btnresetSearch
        '
        Me.btnresetSearch.Location = New System.Drawing.Point(148, 18)
        Me.btnresetSearch.Name = "btnresetSearch"
        Me.btnresetSearch.Size = New System.Drawing.Size(46, 21)
        Me.btnresetSearch.TabIndex = 20
        Me.btnresetSearch.Text = "Reset"
        Me.btnresetSearch.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.btnresetSearch)
        Me.GroupBox2.Controls.Add(Me.rbSTILSearch)
        Me.GroupBox2.Controls.Add(Me.rbAdvancedSearch)
        Me.GroupBox2.Controls.Add(Me.rbSimpleSearch)
        Me.GroupBox2.Controls.Add(Me.btnSearch)
        Me.GroupBox2.Controls.Add(Me.Search)
        Me.GroupBox2.Location = New System.Drawing.Point(208, 133)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(219, 103)
        Me.GroupBox2.TabIndex = 56
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Search"
        '
        'Sidtool
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(748, 661)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.grpSR)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.Logo)
        Me.Controls.Add(Me.logolabel)
        Me.Controls.Add(Me.btnPlayOrderUp)
        Me.Controls.Add(Me.btnPlayOrderDown)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.RemovefromPlayList)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.AddtoPlayList)
        Me.ForeColor = System.Drawing.SystemColors.MenuText
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MinimumSize = New System.Drawing.Size(410, 500)
        Me.Name = "Sidtool"
        Me.Text = "SidTool"
        CType(Me.Logo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.grpSR.ResumeLayout(False)
        Me.grpSR.PerformLayout()
        Me.grpPL.ResumeLayout(False)
        Me.grpPL.PerformLayout()
        Me.grpSTIL.ResumeLayout(False)
        Me.grpSTIL.PerformLayout()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        CType(Me.SidMaxLength, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SidMinLength, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        Me.SplitContainer2.Panel1.PerformLayout()
        Me.SplitContainer2.Panel2.ResumeLayout(False)
        Me.SplitContainer2.Panel2.PerformLayout()
        Me.SplitContainer2.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
End Namespace
