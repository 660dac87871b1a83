''' <summary>
''' Drives the main form end to end against temporary collections: restoring settings and the
''' playlist at start, folder and tune selection, subtune steps, timer-driven continuous and random
''' play, playlist edits, the three search modes, VICE options, Ctrl+C, exit, playlist files and the
''' folder dialogs. Most tests start through StartForm, click controls with PerformClick, and reach
''' private handlers and fields by reflection. Modal windows pass through Answer, which records
''' their type names. Played tunes are read from the last line of tools/stub-player.log.
''' </summary>
Public Class JobTests
    <Fact>
    Public Sub StartRestoresSettingsAndBothPlaylistLayouts()
        Dim root = MakeCollection()
        ' The ini is written here instead of through StartForm, because StartForm would also
        ' delete the templist written below.
        File.WriteAllText(StartupFile("sidtool.ini"), "<SidTool><HVSCRoot>" & root & "</HVSCRoot><LastPlayer>tinysid</LastPlayer><STILenabled>True</STILenabled>" &
                          "<WinWidth>900</WinWidth><AutoPlayPL>True</AutoPlayPL><PLProps>11#12#13#14#15#16#</PLProps><HoxsPath>/hoxs</HoxsPath>" &
                          "<ViceSoundSync>-soundsync 2</ViceSoundSync><ViceSidSampling>-residsamp 1</ViceSidSampling>" &
                          "<ViceSidFilters>-sidfilters</ViceSidFilters><ViceSidStereo>-sidstereo</ViceSidStereo><ThreadPriority>High</ThreadPriority></SidTool>")
        ' Two playlist records, each closed by a blank line. The second has title and author
        ' swapped, folder and file swapped, and no length, yet the check below expects the same
        ' column order for both rows.
        File.WriteAllText(StartupFile("templist.stl"), "Commando" & vbLf & "Rob Hubbard" & vbLf & "2 / 3" & vbLf & "0:30" & vbLf & "Commando.sid" & vbLf & "MUSICIANS\H\Hubbard_Rob" & vbLf & vbLf &
                          "Rob Hubbard" & vbLf & "Delta" & vbLf & "1 / 1" & vbLf & "MUSICIANS\H\Hubbard_Rob" & vbLf & "Delta.sid" & vbLf & vbLf)
        Global.My.MyProject.Forms.Sidtool = Nothing
        Dim form = Global.My.MyProject.Forms.Sidtool
        form.Show()
        ' Only tune folders appear: DOCUMENTS is not listed, and GAMES comes before MUSICIANS.
        Assert.Equal({"GAMES", "MUSICIANS"}, form.HVSCFolderView.Nodes.Cast(Of TreeNode)().Select(Function(n) n.Text))
        Assert.True(form.rbUseTinysid.Checked)
        Assert.True(form.cbEnableSTIL.Checked)
        Assert.True(form.cbAutoPlayPL.Checked)
        Assert.Equal(900, form.Width)
        ' Column widths come from PLProps split on '#', so column 5 takes the sixth value, 16.
        Assert.Equal(16, form.PlayList.Columns(5).Width)
        Assert.Equal("/hoxs", form.HoxsPath)
        ' The four VICE settings are joined by single spaces in ini order.
        Assert.Equal("-soundsync 2 -residsamp 1 -sidfilters -sidstereo", form.ViceOptionString)
        Assert.Equal("High", form.sbPriority.SelectedItem)
        Dim rows = form.PlayList.Items.Cast(Of ListViewItem)().Select(Function(i) String.Join("|", i.SubItems.Cast(Of ListViewItem.ListViewSubItem)().Select(Function(s) s.Text))).ToArray()
        Assert.Equal({"Commando|Rob Hubbard|2 / 3|0:30|Commando.sid|MUSICIANS\H\Hubbard_Rob", "Delta|Rob Hubbard|1 / 1||Delta.sid|MUSICIANS\H\Hubbard_Rob"}, rows)
        form.Close()
    End Sub

    <Fact>
    Public Sub SelectingAFolderListsItsTunesAndStilText()
        Dim form = StartForm(MakeCollection(), "<AutoPlayCL>False</AutoPlayCL><STILenabled>True</STILenabled>")
        SelectFolder(form, "MUSICIANS", "H", "Hubbard_Rob")
        ' The tunes are followed by the zzzz end marker.
        Assert.Equal({"Commando.sid", "Delta.sid", "zzzz"}, form.SidList.Nodes.Cast(Of TreeNode)().Select(Function(n) n.Text))
        ' The folder's own STIL note shows before any tune is chosen.
        Assert.StartsWith("COMMENT: Folder note.", form.txtSTIL.Text)
        SelectTune(form, "Commando.sid")
        ' Moving to another folder while a tune is selected, with autoplay off, opens no window.
        Assert.Empty(Answer(Sub() SelectFolder(form, "GAMES"), Sub(f) f.Close()))
        Assert.Equal({"Zork.sid", "zzzz"}, form.SidList.Nodes.Cast(Of TreeNode)().Select(Function(n) n.Text))
        form.Close()
    End Sub

    <Fact>
    Public Sub SelectingATuneShowsItsHeaderLengthAndStil()
        Dim form = StartForm(MakeCollection(), "<AutoPlayCL>False</AutoPlayCL><STILenabled>True</STILenabled>")
        SelectFolder(form, "MUSICIANS", "H", "Hubbard_Rob")
        SelectTune(form, "Commando.sid")
        Assert.StartsWith("Commando", form.SidTitle.Text)
        Assert.StartsWith("Rob Hubbard", form.SidAuthor.Text)
        ' The subsong count and the length for start song 2 come from the header and Songlengths,
        ' and the tune note replaces the folder note.
        Assert.Equal("3", form.SIDSubsongs.Text)
        Assert.Equal("0:30", form.Songlength.Text)
        Assert.StartsWith("COMMENT: Tune note.", form.txtSTIL.Text)
        form.Close()
    End Sub

    <Fact>
    Public Sub NextAndPreviousSubtuneStayWithinTheTune()
        ' With AutoPlayCL on, each subtune change starts the player, whose command line goes to
        ' the stub log.
        Dim form = StartForm(MakeCollection(), "<AutoPlayCL>True</AutoPlayCL>")
        SelectFolder(form, "MUSICIANS", "H", "Hubbard_Rob")
        SelectTune(form, "Commando.sid")
        ' Commando starts at song 2 of 3. Next gives 3, a second Next stays at 3, and three Prev
        ' clicks end at 1.
        form.NextSubTune.PerformClick()
        Assert.Equal("3", form.SIDStartsong.Text)
        Assert.Contains("sidplay2.exe -o3 ", File.ReadAllLines(StartupFile("tools/stub-player.log")).Last())
        form.NextSubTune.PerformClick()
        Assert.Equal("3", form.SIDStartsong.Text)
        form.PrevSubTune.PerformClick() : form.PrevSubTune.PerformClick() : form.PrevSubTune.PerformClick()
        Assert.Equal("1", form.SIDStartsong.Text)
        form.Close()
    End Sub

    <Fact>
    Public Sub TimerMovesOnInEachPlayMode()
        Dim root = MakeCollection()
        ' Extras adds a subfolder after Delta, and Hughes_Ann adds a second composer folder after
        ' Hubbard_Rob, so the continuous walk has more folders to cross.
        WriteSid(root & "/MUSICIANS/H/Hubbard_Rob/Extras/Bonus.sid", "PSID", "Bonus", "Rob Hubbard", "1986", 1, 1, 0)
        WriteSid(root & "/MUSICIANS/H/Hughes_Ann/Zap.sid", "PSID", "Zap", "Ann Hughes", "1986", 1, 1, 0)
        Dim form = StartForm(root, "<AutoPlayCL>True</AutoPlayCL><AutoPlayPL>True</AutoPlayPL>")
        ' Each tick sets the private tickercount to 10000 and runs Timer_Tick directly, so every
        ' call acts as a finished tune without waiting.
        Dim tick = Sub()
                       SetField(form, "tickercount", 10000)
                       Handle(form, "Timer_Tick")
                   End Sub
        ' From the end of GAMES the walk passes MUSICIANS and H, folders without tunes.
        SelectFolder(form, "GAMES")
        SelectTune(form, "Zork.sid")
        ' Continuous folder play from Zork moves to the first tune of the next folder that has
        ' tunes, Commando.
        form.cbContPlay.Checked = True
        tick()
        Assert.Equal("Commando.sid", form.SidList.SelectedNode.Text)
        SelectFolder(form, "MUSICIANS", "H", "Hubbard_Rob")
        SelectTune(form, "Commando.sid")
        form.AddtoPlayList.PerformClick()
        form.cbContPlay.Checked = True
        ' With subsongs included, the first tick goes from song 2 to song 3 of Commando, and only
        ' the next tick moves on to Delta.
        form.cbInclSubSongs.Checked = True
        tick()
        Assert.Equal("3", form.SIDStartsong.Text)
        tick()
        Assert.Equal("Delta.sid", form.SidList.SelectedNode.Text)
        form.AddtoPlayList.PerformClick()
        form.cbContPlay.Checked = True
        ' After Delta, the walk enters the subfolder Extras, and the next tick goes on to
        ' Hughes_Ann's Zap.
        tick()
        Assert.Equal("Extras", form.HVSCFolderView.SelectedNode.Text)
        tick()
        Assert.Equal("Zap.sid", form.SidList.SelectedNode.Text)
        ' From Zap, the last tune in tree order, the tick shows a message box.
        Assert.Equal({"MessageBoxForm"}, Answer(tick, Sub(f) f.Close()))

        ' Continuous playlist play starts from the focused first row, Commando, and plays the next
        ' row, Delta.
        form.PlayList.FocusedItem = form.PlayList.Items(0)
        form.cbContPlay.Checked = False
        form.cbContPlayPL.Checked = True
        tick()
        Assert.StartsWith("Delta", form.SidTitle.Text)

        form.cbContPlayPL.Checked = False
        SelectFolder(form, "MUSICIANS", "H", "Hubbard_Rob")
        SelectTune(form, "Commando.sid")
        form.rbAdvancedSearch.Checked = True
        form.cbRandomPlay.Checked = True
        ' In random mode with subsongs still included, the first tick logs -o3 for Commando, and
        ' the second draws one tune into the search results.
        tick()
        Assert.Contains("sidplay2.exe -o3 ", File.ReadAllLines(StartupFile("tools/stub-player.log")).Last())
        tick()
        Assert.Equal(1, form.SearchResults.Items.Count)
        ' Every folder can be drawn, also a first or only subfolder (MUSICIANS holds only H).
        File.AppendAllText(root & "/DOCUMENTS/Songlengths.txt", "; /MUSICIANS/H/Hughes_Ann/Zap.sid" & vbLf & New String("c"c, 32) & "=1:00" & vbLf)
        form.cbAutoPlayCL.Checked = False
        For i = 1 To 50 : tick() : Next
        Assert.Contains(form.SearchResults.Items.Cast(Of ListViewItem)(), Function(i) i.SubItems(7).Text.StartsWith("MUSICIANS"))
        ' After a simple search the draw stays within the tunes that the folder lists.
        WriteSid(root & "/GAMES/Alpha.sid", "PSID", "Alpha", "Unknown", "1984", 1, 1, 0)
        WriteSid(root & "/GAMES/Beta.sid", "PSID", "Beta", "Unknown", "1984", 1, 1, 0)
        form.rbSimpleSearch.Checked = True
        form.Search.Text = "Zork"
        form.btnSearch.PerformClick()
        form.SearchResults.Items.Clear()
        For i = 1 To 10 : tick() : Next
        Assert.All(form.SearchResults.Items.Cast(Of ListViewItem)(), Sub(i) Assert.Equal("Zork.sid", i.SubItems(6).Text))

        form.cbRandomPlay.Checked = False
        form.cbRandomPlayPL.Checked = True
        ' All rows are cleared of selection and colour first, so the tick must select exactly one
        ' row and mark it with ActiveCaption.
        form.PlayList.FocusedItem = form.PlayList.Items(0)
        For Each item As ListViewItem In form.PlayList.Items
            item.Selected = False
            item.BackColor = Drawing.SystemColors.Window
        Next
        tick()
        Assert.True(form.PlayList.Items.Cast(Of ListViewItem)().Single(Function(i) i.Selected).BackColor = Drawing.SystemColors.ActiveCaption)
        ' Closing with playlist changes shows a question, which is answered No here.
        Answer(Sub() form.Close(), Sub(f) f.DialogResult = DialogResult.No)
    End Sub

    <Fact>
    Public Sub PlaylistEditsAreKeptInTemplist()
        Dim form = StartForm(MakeCollection(), "<AutoPlayCL>False</AutoPlayCL>")
        ' Reads the file-name lines from templist.stl, which is rewritten after every playlist
        ' change.
        Dim templist = Function() File.ReadAllLines(StartupFile("templist.stl")).Where(Function(l) l.EndsWith(".sid")).ToArray()
        SelectFolder(form, "MUSICIANS", "H", "Hubbard_Rob")
        SelectTune(form, "Commando.sid")
        form.AddtoPlayList.PerformClick()
        ' One added tune is written as six fields and a blank line, and NUL padding at line ends
        ' is trimmed before comparing.
        Assert.Equal({"Commando", "Rob Hubbard", "2 / 3", "0:30", "Commando.sid", "MUSICIANS\H\Hubbard_Rob", ""}, File.ReadAllLines(StartupFile("templist.stl")).Select(Function(l) l.TrimEnd(ChrW(0))))
        SelectTune(form, "Delta.sid")
        form.AddtoPlayList.PerformClick()
        ' Moving the second row up, then the first row down, rewrites templist in the new order
        ' each time.
        form.PlayList.Items(1).Selected = True
        form.btnPlayOrderUp.PerformClick()
        Assert.Equal({"Delta.sid", "Commando.sid"}, templist())
        form.PlayList.Items(0).Selected = True
        form.btnPlayOrderDown.PerformClick()
        Assert.Equal({"Commando.sid", "Delta.sid"}, templist())
        ' Moved rows lay out (and draw) their later columns on their own line.
        Assert.All(form.PlayList.Items.Cast(Of ListViewItem)(), Sub(i) Assert.Equal(i.Bounds.Y, i.SubItems(4).Bounds.Y))
        ' Two clicks on the file-name column leave Delta first, and templist follows the displayed
        ' order.
        Handle(form, "PlayList_ColumnClick", New ColumnClickEventArgs(4))
        Handle(form, "PlayList_ColumnClick", New ColumnClickEventArgs(4))
        Assert.Equal({"Delta", "Commando"}, form.PlayList.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text.TrimEnd(ChrW(0))))
        Assert.Equal({"Delta.sid", "Commando.sid"}, templist())
        SelectFolder(form, "GAMES")
        SelectTune(form, "Zork.sid")
        form.AddtoPlayList.PerformClick()
        Assert.Equal({"Delta.sid", "Commando.sid", "Zork.sid"}, templist())
        ' Removal acts on the focused, selected row, which here is Delta.
        form.PlayList.FocusedItem = form.PlayList.Items(0)
        form.PlayList.Items(0).Selected = True
        form.RemovefromPlayList.PerformClick()
        Assert.Equal({"Commando.sid", "Zork.sid"}, templist())
        Assert.Equal({"MessageBoxForm"}, Answer(Sub() form.Close(), Sub(f) f.DialogResult = DialogResult.No))
    End Sub

    <Fact>
    Public Sub SimpleSearchPrunesTheTreeAndResetRestoresIt()
        Dim form = StartForm(MakeCollection(), "<AutoPlayCL>False</AutoPlayCL>")
        form.Search.Text = "Com and"
        form.btnSearch.PerformClick()
        ' The search leaves only MUSICIANS in the tree; reset brings back both top folders.
        Assert.Equal({"MUSICIANS"}, form.HVSCFolderView.Nodes.Cast(Of TreeNode)().Select(Function(n) n.Text))
        form.btnresetSearch.PerformClick()
        Assert.Equal({"GAMES", "MUSICIANS"}, form.HVSCFolderView.Nodes.Cast(Of TreeNode)().Select(Function(n) n.Text))
        form.Close()
    End Sub

    <Fact>
    Public Sub BuildingTheSearchDatabaseWritesAndSearchesIt()
        Dim form = StartForm(MakeCollection(), "<AutoPlayCL>False</AutoPlayCL>")
        form.rbAdvancedSearch.Checked = True
        form.Search.Text = "thalamus"
        ' The build asks first. Answering Yes writes SearchDB.txt and lists results for the
        ' current text, where thalamus in lower case matches Delta's 1987 Thalamus.
        Assert.Equal({"MessageBoxForm"}, Answer(Sub() form.BuildSearchDatabaseToolStripMenuItem.PerformClick(), Sub(f) f.DialogResult = DialogResult.Yes))
        Assert.Contains("Zork.sid", File.ReadAllLines(StartupFile("SearchDB.txt")))
        Assert.Equal({"Delta"}, form.SearchResults.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text.TrimEnd(ChrW(0))))

        form.Search.Text = "Hubbard"
        form.btnSearch.PerformClick()
        Assert.Equal(2, form.SearchResults.Items.Count)
        form.SearchResults.Items(0).Selected = True
        form.SearchResults.FocusedItem = form.SearchResults.Items(0)
        ' Continuous play in the results moves the selection from row 0 to row 1. The last part of
        ' the logged command, after the final backslash, starts with row 1's file name.
        form.cbContPlaySR.Checked = True
        SetField(form, "tickercount", 10000)
        Handle(form, "Timer_Tick")
        Assert.True(form.SearchResults.Items(1).Selected)
        Assert.StartsWith(form.SearchResults.Items(1).SubItems(6).Text, File.ReadAllLines(StartupFile("tools/stub-player.log")).Last().Split("\"c).Last())
        ' Rebuilding with Hubbard still in the box leaves the same two results.
        Answer(Sub() form.BuildSearchDatabaseToolStripMenuItem.PerformClick(), Sub(f) f.DialogResult = DialogResult.Yes)
        Assert.Equal(2, form.SearchResults.Items.Count)
        form.Close()
    End Sub

    <Fact>
    Public Sub StilSearchListsMatchingTunes()
        Dim form = StartForm(MakeCollection(), "<AutoPlayCL>False</AutoPlayCL>")
        form.rbSTILSearch.Checked = True
        ' The lower-case text matches the tune's STIL comment, and only Commando is listed, not
        ' the folder note.
        form.Search.Text = "tune note"
        form.btnSearch.PerformClick()
        Assert.Equal({"Commando"}, form.SearchResults.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text.TrimEnd(ChrW(0))))
        form.Close()
    End Sub

    <Fact>
    Public Sub ViceOptionsBuildTheOptionStringAndAreSaved()
        Dim form = StartForm(MakeCollection(), "<AutoPlayCL>False</AutoPlayCL>")
        Answer(Sub() form.ViceOptionsToolStripMenuItem.PerformClick(),
               Sub(f)
                   Dim vice = CType(f, SidTool.frmViceOptions)
                   ' Soundsync 2 and sampling 1 give -soundsync 2 and -residsamp 1, the untouched
                   ' filter option gives +sidfilters, and the checked stereo box gives -sidstereo.
                   vice.soundsync.Value = 2
                   vice.vicesampling.Value = 1
                   vice.cbsidstereo.Checked = True
                   vice.btnViceOptnsOK.PerformClick()
               End Sub)
        Assert.Equal("-soundsync 2 -residsamp 1 +sidfilters -sidstereo", form.ViceOptionString)
        ' OK writes the choice to the ini at once.
        Assert.Contains("<ViceSidStereo>-sidstereo</ViceSidStereo>", File.ReadAllText(StartupFile("sidtool.ini")))
        form.Close()
    End Sub

    <Fact>
    Public Sub CtrlCCopiesTheTunesStilPath()
        Dim form = StartForm(MakeCollection(), "<AutoPlayCL>False</AutoPlayCL>")
        SelectFolder(form, "MUSICIANS", "H", "Hubbard_Rob")
        SelectTune(form, "Commando.sid")
        ' Ctrl+C copies the selected tune's path in STIL form, with forward slashes and a leading
        ' slash.
        Handle(form, "Me_KeyDown", New KeyEventArgs(Keys.Control Or Keys.C))
        Assert.Equal("/MUSICIANS/H/Hubbard_Rob/Commando.sid", Clipboard.GetText())
        form.rbSTILSearch.Checked = True
        form.Search.Text = "tune note"
        form.btnSearch.PerformClick()
        form.SearchResults.Items(0).Selected = True
        ' The clipboard is cleared so that the second check proves a selected search result is
        ' copied too.
        Clipboard.Clear()
        Handle(form, "Me_KeyDown", New KeyEventArgs(Keys.Control Or Keys.C))
        Assert.Equal("/MUSICIANS/H/Hubbard_Rob/Commando.sid", Clipboard.GetText())
        form.Close()
    End Sub

    <Fact>
    Public Sub ExitStopsThePlayerAndWritesTheIni()
        Dim root = MakeCollection()
        Dim form = StartForm(root, "<AutoPlayCL>True</AutoPlayCL>")
        SelectFolder(form, "GAMES")
        SelectTune(form, "Zork.sid")
        ' This menu item stops the sidplay2 player started by autoplay and writes the ini, where
        ' LastSID holds only the file name.
        form.ToolStripMenuItem2.PerformClick()
        Assert.Empty(Process.GetProcessesByName("sidplay2"))
        Dim ini = File.ReadAllText(StartupFile("sidtool.ini"))
        Assert.Contains("<HVSCRoot>" & root & "</HVSCRoot>", ini)
        Assert.Contains("<LastPlayer>sidplay2</LastPlayer>", ini)
        Assert.Contains("<LastSID>Zork.sid</LastSID>", ini)
    End Sub

    <Fact>
    Public Sub PlaylistSaveAndLoad()
        Dim form = StartForm(MakeCollection(), "<AutoPlayCL>False</AutoPlayCL>")
        ' No extension is given here; the saved file appears with .stl added and has the tune's
        ' file name in its fifth line.
        Dim saved = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N"))
        SelectFolder(form, "MUSICIANS", "H", "Hubbard_Rob")
        SelectTune(form, "Commando.sid")
        form.AddtoPlayList.PerformClick()
        Answer(Sub() form.btnSavePL.PerformClick(), Sub(f) Choose(f, saved))
        Assert.Equal("Commando.sid", File.ReadAllLines(saved & ".stl")(4))
        ' Saving removes templist.stl.
        Assert.False(File.Exists(StartupFile("templist.stl")))
        form.PlayList.Items.Clear()
        Answer(Sub() form.btnLoadPL.PerformClick(), Sub(f) Choose(f, saved & ".stl"))
        Assert.Equal("Commando.sid", form.PlayList.Items(0).SubItems(4).Text)
        ' A cancelled save leaves the change unsaved, so closing still asks.
        form.AddtoPlayList.PerformClick()
        Answer(Sub() form.btnSavePL.PerformClick(), Sub(f) f.Close())
        Assert.Equal({"MessageBoxForm"}, Answer(Sub() form.Close(), Sub(f) f.DialogResult = DialogResult.No))
    End Sub

    <Fact>
    Public Sub HvscAndHoxs64FoldersAreAskedForAndSaved()
        ' The second collection has no GAMES and has its own STIL note, so a switch shows in both
        ' the tree and the STIL text.
        Dim first = MakeCollection(), second = MakeCollection()
        Directory.Delete(second & "/GAMES", True)
        File.WriteAllText(second & "/DOCUMENTS/STIL.txt", "/MUSICIANS/H/Hubbard_Rob/" & vbLf & "COMMENT: Second note." & vbLf & vbLf)
        ' With no ini present, showing the form opens a folder dialog that asks for the
        ' collection.
        File.Delete(StartupFile("sidtool.ini"))
        Global.My.MyProject.Forms.Sidtool = Nothing
        Dim form = Global.My.MyProject.Forms.Sidtool
        Assert.Equal({"DialogForm"}, Answer(Sub() form.Show(), Sub(f) ChooseFolder(f, first)))
        Assert.Equal({"GAMES", "MUSICIANS"}, form.HVSCFolderView.Nodes.Cast(Of TreeNode)().Select(Function(n) n.Text))
        form.cbEnableSTIL.Checked = True
        ' Setting a new collection rebuilds the tree, reloads STIL and saves HVSCRoot.
        Answer(Sub() form.SetHVSCPathToolStripMenuItem.PerformClick(), Sub(f) ChooseFolder(f, second))
        Assert.Equal({"MUSICIANS"}, form.HVSCFolderView.Nodes.Cast(Of TreeNode)().Select(Function(n) n.Text))
        SelectFolder(form, "MUSICIANS", "H", "Hubbard_Rob")
        Assert.StartsWith("COMMENT: Second note.", form.txtSTIL.Text)
        Assert.Contains("<HVSCRoot>" & second & "</HVSCRoot>", File.ReadAllText(StartupFile("sidtool.ini")))
        Answer(Sub() form.SetHoxs64PathToolStripMenuItem.PerformClick(), Sub(f) ChooseFolder(f, first))
        Assert.Contains("<HoxsPath>" & first & "</HoxsPath>", File.ReadAllText(StartupFile("sidtool.ini")))
        ' OtherOptions also asks for the Hoxs64 folder and saves it as HoxsPath.
        Answer(Sub() form.OtherOptionsToolStripMenuItem.PerformClick(), Sub(f) ChooseFolder(f, second))
        Assert.Contains("<HoxsPath>" & second & "</HoxsPath>", File.ReadAllText(StartupFile("sidtool.ini")))
        ' A folder without DOCUMENTS or tune folders: STIL is switched off with a message, and the
        ' Hoxs64 folder can still be set over the empty tree.
        Dim bare = Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N"))).FullName
        Assert.Equal({"DialogForm", "MessageBoxForm"}, Answer(Sub() form.SetHVSCPathToolStripMenuItem.PerformClick(),
                                                               Sub(f) If f.GetType().Name = "MessageBoxForm" Then f.Close() Else ChooseFolder(f, bare)))
        Assert.False(form.cbEnableSTIL.Checked)
        Answer(Sub() form.OtherOptionsToolStripMenuItem.PerformClick(), Sub(f) ChooseFolder(f, first))
        Assert.Contains("<HoxsPath>" & first & "</HoxsPath>", File.ReadAllText(StartupFile("sidtool.ini")))
        form.Close()
    End Sub
End Class
