' Runs the main form's three searches, its menu and playlist commands, its STIL loading and its
' choice of player. A simple search hands each top-level folder node to searchDirectories and then
' removes every node whose ForeColor is White, down to four levels deep. An advanced search scans
' SearchDB.txt in ten-line records, and a STIL search scans the STILindex and STILinfo arrays that
' cbSTILenable_CheckedChanged fills. The shared searchpattern goes back to "*.sid" after every
' search except a simple search with text, and the next search uses that to decide whether to
' rebuild the full composer list first. Playlists are written by fSavePL and fSavePLtemporary in
' one seven-line record format, and fLoadPL reads that format back.
Imports System.IO

Namespace SidTool
Partial Public Class Sidtool
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Starts any search. Continuous play is switched off first, so no tune from the old list or
    ''' results starts while the lists are replaced.
    ''' </summary>
    Private Sub btnSearch_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSearch.Click
        Dim Hvsc As TreeNode
        cbContPlay.Checked = False
        cbContPlayPL.Checked = False
        cbContPlaySR.Checked = False
        Dim rebuildComposers = False
        ' reset composerlist back to original
        If searchpattern <> "*.sid" And searchpattern <> "*" + Search.Text + "*.sid" Then
            BuildComposerList("*")
        End If

        Hvsc = HVSCFolderView.Nodes(0)
        If rbSimpleSearch.Checked = True Then
            ' Do our own searching
            If Search.Text <> "" Then
                searchHits = 0
                ' Spaces become wildcards. For example, "rob hubbard" gives "*rob*hubbard*.sid",
                ' which matches the words in that order with anything between them.
                searchpattern = "*" + Search.Text.Replace(" ", "*") + "*.sid"
                rebuildComposers = True
                ' Walk top level nodes
                While Not IsNothing(Hvsc)
                    ' Each top-level node and its subtree goes to searchDirectories with the
                    ' pattern. The walk ends when NextNode returns Nothing after the last sibling.
                    searchDirectories(searchpattern, Hvsc)
                    Try
                        Hvsc = Hvsc.NextNode
                    Catch ex As Exception
                    End Try
                End While
            Else
                ' An empty box is not a search. It only restores the idle pattern and allows
                ' continuous play again.
                cbContPlay.Enabled = True
                searchpattern = "*.sid"
            End If
            Search.Text = ""
        ElseIf rbAdvancedSearch.Checked = True Then
            ' Search HVSC Super File Search API
            If Search.Text.Length < 3 Then
                MessageBox.Show("Please enter at least 3 characters in the searchbox")
                Exit Sub
            End If
            Dim srch() As String
            Dim SearchDB As StreamReader
            Dim hit As ListViewItem
            Dim counter As Integer
            SearchResults.Items.Clear()
            SearchResults.Enabled = True
            Try
                SearchDB = New StreamReader(System.Windows.Forms.Application.StartupPath + "\SearchDB.txt", System.Text.Encoding.Default)
                searchpattern = Search.Text
                ' The array is sized 0 to 10. Slot 0 stays unused, so the ten lines of a record
                ' land in slots 1 to 10.
                ReDim srch(10)
                While Not SearchDB.EndOfStream
                    For i As Integer = 1 To 10
                        srch(i) = SearchDB.ReadLine()
                    Next
                    ' A local declared inside a VB loop body keeps its value from one pass to the
                    ' next, so it is reset to False at the end of each record.
                    Dim areamatch As Boolean
                    For i As Integer = 1 To 10
                        ' The match test ignores case and checks all ten lines of the record. A
                        ' hit in any one of them lists the record.
                        If srch(i).ToLower().Contains(searchpattern.ToLower()) = True Then
                            areamatch = True
                        End If
                    Next
                    If areamatch = True Then
                        cbContPlaySR.Enabled = True
                        counter += 1
                        With SearchResults
                            hit = .Items.Add(srch(3))
                            hit.SubItems.Add(srch(4))
                            hit.SubItems.Add(srch(5))
                            hit.SubItems.Add(srch(6))
                            hit.SubItems.Add(srch(8))
                            hit.SubItems.Add(srch(9))
                            hit.SubItems.Add(srch(1))
                            hit.SubItems.Add(srch(2))
                        End With
                    End If
                    areamatch = False
                End While
                SearchDB.Close()
                searchpattern = "*.sid"
                Statusbar.Text = "Search complete. Found " & counter & " results"
            Catch ex As System.IO.FileNotFoundException
                Dim response As DialogResult
                response = MessageBox.Show("No Search Database found. Create it now ?", "Missing Database", MessageBoxButtons.YesNo)
                If response = DialogResult.Yes Then
                    BuildSearchDatabaseToolStripMenuItem_Click(sender, e)
                End If
            End Try
            searchpattern = "*.sid"
            ' Search STIL.txt
        ElseIf rbSTILSearch.Checked = True Then
            If Search.Text.Length < 4 Then
                MessageBox.Show("Please enter at least 4 characters in the searchbox")
                Exit Sub
            End If
            Dim srch() As String
            Dim hit As ListViewItem
            Dim tune As Sidtune
            Dim area As Boolean
            Dim counter As Integer = 0
            SearchResults.Items.Clear()
            SearchResults.Enabled = True
            ' Setting Checked raises CheckedChanged. If STIL is not in memory yet, it is loaded
            ' right away, before the scan below.
            If cbEnableSTIL.Checked = False Then
                cbEnableSTIL.Checked = True
            End If

            ' Any exception ends the whole scan. Results added so far stay in the list. Slots without
            ' text (an entry with no lines, or past the last entry) are passed over.
            Try
                searchpattern = Search.Text
                ReDim srch(10)
                Dim dir As String = ""
                ' The upper bound is the array's allocated size, for example 15000 after
                ' GetHVSCRootPath. It is not the number of entries read, so empty slots at the end
                ' are also visited.
                Dim lastIndex As Integer = STILindex.GetUpperBound(0)
                For i As Integer = 1 To lastIndex
                    If Not IsNothing(STILinfo(i)) AndAlso STILinfo(i).ToLower().Contains(searchpattern.ToLower()) = True Then
                        area = True
                    End If
                    If area = True Then
                        counter += 1
                        With SearchResults
                            Dim filepath, filename As String
                            ' The index entry is split at its last "/". For example,
                            ' "/A/B/tune.sid" gives filepath "\A\B" and filename "\tune.sid".
                            filepath = STILindex(i).Substring(0, STILindex(i).LastIndexOf("/"))
                            filepath = filepath.Replace("/", "\")
                            filename = STILindex(i).Substring(STILindex(i).LastIndexOf("/"))
                            filename = filename.Replace("/", "\")
                            ' An index entry that ends in "/" names a folder, not a tune. Its
                            ' filename comes out as "\", and no Sidtune is loaded for it.
                            If Not filename = "\" Then
                                tune = New Sidtune(HvscRootPath, filepath, filename, player2use, False) ' We do not need to count subsongs, load it a bit faster by not counting
                                hit = .Items.Add(tune.Title)
                                hit.SubItems.Add(tune.Author)
                                hit.SubItems.Add(tune.Released)
                                hit.SubItems.Add(tune.Sidversion)
                                hit.SubItems.Add(tune.SIDClockspeed)
                                hit.SubItems.Add(tune.SIDChip)
                                hit.SubItems.Add(filename)
                                hit.SubItems.Add(filepath)
                            End If
                        End With
                    End If
                    area = False
                Next
            Catch ex As Exception
            End Try
            searchpattern = "*.sid"
            Search.Text = ""
            Statusbar.Text = "Search complete. Found " & counter & " results"
        End If

        If rebuildComposers = True Then
            ' The tune list is cleared because its composer node may be pruned below. The folder
            ' selection goes with it, so selecting that folder again (by hand or by random play)
            ' lists its tunes anew. Without a tune selected, Clear selects no next tune to load.
            HVSCFolderView.SelectedNode = Nothing
            SidList.SelectedNode = Nothing
            SidList.Nodes.Clear()
            ' Nodes whose ForeColor is White are pruned one tree level at a time: top level, then
            ' children, grandchildren and great-grandchildren. Each pass counts the nodes again,
            ' because the pass before it may have removed some.
            Dim numTopNodes As Integer = 0
            numTopNodes = HVSCFolderView.GetNodeCount(False)
            Dim t1 As Integer
            For t1 = 0 To numTopNodes - 1
                Try
                    ' Remove shifts the later siblings down by one index. The index is therefore
                    ' stepped back, so the node that moved into this slot is checked next. The
                    ' loop bound was fixed before any removal, so later indices run past the end,
                    ' and the resulting exceptions are swallowed.
                    If HVSCFolderView.Nodes(t1).ForeColor = Color.White Then
                        HVSCFolderView.Nodes(t1).Remove()
                        t1 = t1 - 1
                    End If
                Catch ex As Exception
                End Try
            Next
            numTopNodes = HVSCFolderView.GetNodeCount(False)
            For t1 = 0 To numTopNodes - 1
                Try
                    ' Only nodes that hasSubnodes accepts are entered. The same
                    ' step-back-on-remove pattern is used for their children.
                    If hasSubnodes(HVSCFolderView.Nodes(t1)) Then
                        Hvsc = HVSCFolderView.Nodes(t1)
                        Dim numChildNodes As Integer = 0
                        numChildNodes = HVSCFolderView.Nodes(t1).GetNodeCount(False)
                        Dim t2 As Integer
                        For t2 = 0 To numChildNodes - 1
                            Try
                                If Hvsc.Nodes(t2).ForeColor = Color.White Then
                                    Hvsc.Nodes(t2).Remove()
                                    t2 = t2 - 1
                                End If
                            Catch ex As Exception
                                ' This runs only once the index has passed the shrunken child
                                ' count, after every remaining child has been checked, so skipping
                                ' ahead loses nothing.
                                t2 = t2 + 1
                            End Try
                        Next
                    End If
                Catch ex As Exception
                End Try
            Next
            numTopNodes = HVSCFolderView.GetNodeCount(False)
            For t1 = 0 To numTopNodes - 1
                Try
                    If hasSubnodes(HVSCFolderView.Nodes(t1)) Then
                        Dim tn1 As TreeNode
                        Hvsc = HVSCFolderView.Nodes(t1)
                        Dim numChildNodes As Integer = 0
                        numChildNodes = HVSCFolderView.Nodes(t1).GetNodeCount(False)
                        Dim t2 As Integer
                        For t2 = 0 To numChildNodes - 1
                            Try
                                If hasSubnodes(Hvsc.Nodes(t2)) Then
                                    tn1 = Hvsc.Nodes(t2)
                                    Dim numChildNodes1 As Integer = 0
                                    numChildNodes1 = Hvsc.Nodes(t2).GetNodeCount(False)
                                    Dim t3 As Integer
                                    For t3 = 0 To numChildNodes1 - 1
                                        Try
                                            If tn1.Nodes(t3).ForeColor = Color.White Then
                                                tn1.Nodes(t3).Remove()
                                                t3 = t3 - 1
                                            End If
                                        Catch ex As Exception
                                            t3 = t3 + 1
                                        End Try
                                    Next
                                End If
                            Catch ex As Exception
                            End Try
                        Next
                    End If
                Catch ex As Exception
                End Try
            Next
            numTopNodes = HVSCFolderView.GetNodeCount(False)
            For t1 = 0 To numTopNodes - 1
                Try
                    If hasSubnodes(HVSCFolderView.Nodes(t1)) Then
                        Hvsc = HVSCFolderView.Nodes(t1)
                        Dim numChildNodes As Integer = 0
                        numChildNodes = HVSCFolderView.Nodes(t1).GetNodeCount(False)
                        Dim t2 As Integer
                        For t2 = 0 To numChildNodes - 1
                            Try
                                If hasSubnodes(Hvsc.Nodes(t2)) Then
                                    Dim tn2, tn4 As TreeNode
                                    tn2 = Hvsc.Nodes(t2)
                                    Dim numchildnodes1 As Integer = 0
                                    numchildnodes1 = Hvsc.Nodes(t2).GetNodeCount(False)
                                    Dim t3 As Integer
                                    For t3 = 0 To numchildnodes1 - 1
                                        ' This is the fourth and deepest level pruned. Nodes below
                                        ' it are never checked for White.
                                        If hasSubnodes(tn2.Nodes(t3)) Then
                                            tn4 = tn2.Nodes(t3)
                                            Dim numchildnodes2 As Integer = 0
                                            numchildnodes2 = tn2.Nodes(t3).GetNodeCount(False)
                                            Dim t4 As Integer
                                            For t4 = 0 To numchildnodes2 - 1
                                                Try
                                                    If tn4.Nodes(t4).ForeColor = Color.White Then
                                                        tn4.Nodes(t4).Remove()
                                                        t4 = t4 - 1
                                                    End If
                                                Catch ex As Exception
                                                    t4 = t4 + 1
                                                End Try
                                            Next
                                        End If
                                    Next
                                End If
                            Catch ex As Exception
                            End Try
                        Next
                    End If
                Catch ex As Exception
                End Try
            Next
            numTopNodes = HVSCFolderView.GetNodeCount(False)
            ' If pruning left no top-level node, nothing matched. The full list is restored and
            ' the pattern is reset, so the next search does not rebuild it again.
            If numTopNodes = 0 Then
                BuildComposerList("*")
                MessageBox.Show("Sorry, nothing found...")
                searchpattern = "*.sid"
            End If
            ' searchHits was zeroed before the walk, so this reports only what that walk added.
            Statusbar.Text = "Search completed. Found " + searchHits.ToString + " results."
        End If

    End Sub
    Private Sub LoadPlaylistToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LoadPlaylistToolStripMenuItem.Click
        fLoadPL()
    End Sub

    Private Sub SavePlaylistToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SavePlaylistToolStripMenuItem.Click
        fSavePL()
    End Sub

    Private Sub Sid2Midi_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Sid2Midi.Click
        Dim sid2midi As FileInfo
        ' Only the tool's presence is checked here. The export itself is done by the Sid object.
        sid2midi = New FileInfo(System.Windows.Forms.Application.StartupPath + "\tools\sid2midi.exe")
        ' A selection that loaded no tune leaves nothing to convert.
        If IsNothing(Sid) Then Exit Sub
        If sid2midi.Exists Then
            ' Closing the dialog without Make Midi exports nothing.
            If frmSid2Midi.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then Exit Sub
            ' Exports the current Sid with the sid2midioptions that the dialog handed over.
            If Sid.ExportAsMidi(sid2midioptions) = True Then
                MessageBox.Show("Midi created")
            Else
                MessageBox.Show("Failed to create Midi")
            End If
        Else
            MessageBox.Show("Could not find sid2midi.exe")
        End If
    End Sub

    Private Sub ToolStripMenuItem2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolStripMenuItem2.Click
        Me.Close()
    End Sub

    Private Sub AboutSidtoolToolStripMenuItem1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles AboutSidtoolToolStripMenuItem1.Click
        aboutsidtool.ShowDialog()
    End Sub
    ''' <summary>
    ''' Lets the user pick a new collection root and rebuilds everything that depends on it.
    ''' HvscRootPath is set before the composer list is built and before STIL is reloaded, because
    ''' both read it.
    ''' </summary>
    Private Sub GetHVSCRootPath()
        Dim directoryinfo As FolderBrowserDialog
        directoryinfo = New FolderBrowserDialog
        directoryinfo.Description = "Please select the folder 'C64Music' that holds your HVSC" + vbLf + vbCr
        If directoryinfo.ShowDialog() = DialogResult.OK Then
            ' If no tune has ever been loaded, Sid may be Nothing. The exception that follows is
            ' ignored.
            Try 'always kill any sid music that is playing
                Sid.StopPlaying()
            Catch ex As Exception
            End Try
            HVSCFolderView.Nodes.Clear()
            HvscRootPath = directoryinfo.SelectedPath
            BuildComposerList("*") ' Repopulate HVSC view
            ' The new collection's STIL is read afresh when STIL is on.
            STILLoaded = False
            ' The arrays are emptied to 0 to 15000 slots. Entries from the old collection would
            ' otherwise stay searchable.
            ReDim STILindex(15000)
            ReDim STILinfo(15000)
            ' The handler is called directly, so STIL is reloaded at once if the checkbox is
            ' already checked. If it is not checked, this only resets the status text and cursor.
            cbSTILenable_CheckedChanged(Nothing, Nothing)
            WriteINI()  ' Save new path to ini 
        End If
    End Sub

    Private Sub SetHVSCPathToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SetHVSCPathToolStripMenuItem.Click
        GetHVSCRootPath()
    End Sub

    Private Sub btnSavePL_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSavePL.Click
        fSavePL()
    End Sub
    Private Sub fSavePL()
        ' An empty playlist opens no dialog and writes no file.
        If PlayList.Items.Count > 0 Then ' If there's anything in playlist
            'Get the path of specified file
            Dim SavePL As StreamWriter
            Dim strExportLine As String = ""
            Dim PlaylistSaveDialog As New SaveFileDialog()
            PlaylistSaveDialog.Filter = "SidPlayList (*.stl)|*.stl"
            If (PlaylistSaveDialog.ShowDialog() = System.Windows.Forms.DialogResult.OK) Then
                ' The extension check is case-sensitive. For example, "list.STL" becomes
                ' "list.STL.stl".
                If Not PlaylistSaveDialog.FileName.Substring(PlaylistSaveDialog.FileName.Length - 4) = ".stl" Then
                    PlaylistSaveDialog.FileName = PlaylistSaveDialog.FileName + ".stl"
                End If
                SavePL = New StreamWriter(PlaylistSaveDialog.FileName, False, System.Text.Encoding.Default)
                For Each selectedtune As ListViewItem In PlayList.Items()
                    ' Rows with an empty fifth column are left out. Each row that is kept becomes
                    ' six right-trimmed column lines followed by a blank separator line.
                    If Not selectedtune.SubItems(4).Text = "" Then
                        SavePL.WriteLine(RTrim(selectedtune.SubItems(0).Text))
                        SavePL.WriteLine(RTrim(selectedtune.SubItems(1).Text))
                        SavePL.WriteLine(RTrim(selectedtune.SubItems(2).Text))
                        SavePL.WriteLine(RTrim(selectedtune.SubItems(3).Text))
                        SavePL.WriteLine(RTrim(selectedtune.SubItems(4).Text))
                        SavePL.WriteLine(RTrim(selectedtune.SubItems(5).Text))
                        SavePL.WriteLine()
                    End If
                Next selectedtune
                SavePL.Close()
                Dim templist As FileInfo
                templist = New FileInfo(System.Windows.Forms.Application.StartupPath + "\templist.stl")
                ' Once the list is saved by hand, the startup copy is deleted, so it is not
                ' restored over the saved list. FileInfo.Delete does nothing if the file is
                ' already absent.
                templist.Delete()
                PlayListChanged = False
            End If
        End If
    End Sub

    Private Sub fSavePLtemporary()
        ' saves the current playlist, for restore on startup
        Dim TemplistWriter As StreamWriter
        ' Any failure here is ignored, so a missing startup copy never interrupts the caller.
        Try
            TemplistWriter = New StreamWriter(System.Windows.Forms.Application.StartupPath + "\templist.stl", False, System.Text.Encoding.Default)
            For Each selectedtune As ListViewItem In PlayList.Items()
                If Not selectedtune.SubItems(4).Text = "" Then
                    TemplistWriter.WriteLine(RTrim(selectedtune.SubItems(0).Text))
                    TemplistWriter.WriteLine(RTrim(selectedtune.SubItems(1).Text))
                    TemplistWriter.WriteLine(RTrim(selectedtune.SubItems(2).Text))
                    TemplistWriter.WriteLine(RTrim(selectedtune.SubItems(3).Text))
                    TemplistWriter.WriteLine(RTrim(selectedtune.SubItems(4).Text))
                    TemplistWriter.WriteLine(RTrim(selectedtune.SubItems(5).Text))
                    TemplistWriter.WriteLine()
                End If
            Next selectedtune
            TemplistWriter.Close()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub btnLoadPL_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnLoadPL.Click
        fLoadPL()
    End Sub
    ''' <summary>
    ''' Replaces the playlist with the records of the chosen file. Two record layouts are told apart
    ''' by whether the sixth line is empty.
    ''' </summary>
    Private Sub fLoadPL()
        Dim PLfile As StreamReader
        Dim playlistitem As String()
        Dim hitRecord As ListViewItem
        Dim playlistLoadDialog As New OpenFileDialog
        playlistLoadDialog.DefaultExt = ".spl"
        playlistLoadDialog.Filter = "SidPlayList (*.stl)|*.stl|All files|*.*"
        If playlistLoadDialog.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            PlayList.Items.Clear()
            ' The reader picks the encoding from a byte order mark if there is one. Otherwise it
            ' uses its default.
            PLfile = New StreamReader(playlistLoadDialog.FileName, True)
            While Not PLfile.EndOfStream
                ReDim playlistitem(6)
                playlistitem(1) = PLfile.ReadLine()
                playlistitem(2) = PLfile.ReadLine()
                playlistitem(3) = PLfile.ReadLine()
                playlistitem(4) = PLfile.ReadLine()
                playlistitem(5) = PLfile.ReadLine()
                playlistitem(6) = PLfile.ReadLine()
                ' A non-empty sixth line means the seven-line layout that fSavePL writes. Its
                ' columns are taken in order, and the blank separator line is read into slot 0 and
                ' dropped.
                If Not playlistitem(6) = "" Then
                    hitRecord = PlayList.Items.Add(playlistitem(1))
                    hitRecord.SubItems.Add(playlistitem(2))
                    hitRecord.SubItems.Add(playlistitem(3))
                    hitRecord.SubItems.Add(playlistitem(4))
                    hitRecord.SubItems.Add(playlistitem(5))
                    hitRecord.SubItems.Add(playlistitem(6))
                    playlistitem(0) = PLfile.ReadLine()
                Else
                    hitRecord = PlayList.Items.Add(playlistitem(2))
                    hitRecord.SubItems.Add(playlistitem(1))
                    hitRecord.SubItems.Add(playlistitem(3))
                    hitRecord.SubItems.Add("")
                    hitRecord.SubItems.Add(playlistitem(5))
                    hitRecord.SubItems.Add(playlistitem(4))
                End If
            End While
            PLfile.Close()
            Dim counter As Integer
            counter = PlayList.Items.Count
            Statusbar.Text = "Loaded " + counter.ToString + " songs from Playlist"
            cbContPlayPL.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Only Enter starts a search.
    ''' </summary>
    Private Sub Search_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Search.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' The key event arguments are passed as the click's EventArgs. btnSearch_Click passes
            ' them on only to the database-build handler.
            btnSearch_Click(sender, e)
        End If
    End Sub
    Private Sub cbSTILenable_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cbEnableSTIL.CheckedChanged
        ' STIL is read at most once per collection. GetHVSCRootPath clears STILLoaded so that a
        ' new root is read again.
        If cbEnableSTIL.Checked And Not STILLoaded Then
            ' Load STIL into memory
            Statusbar.Text = "Loading STIL into RAM..."
            Me.Refresh()
            Cursor = Cursors.AppStarting
            Dim STILtext As StreamReader
            Dim STILline As String
            Dim STIL As Integer
            Try
                STILtext = New StreamReader(HvscRootPath + "\DOCUMENTS\STIL.txt", System.Text.Encoding.Default)
                ' Counting starts at 1 and slot 0 stays unused, which is why the STIL search also
                ' starts at 1.
                STIL = 1
                While Not STILtext.EndOfStream
                    STILline = STILtext.ReadLine
                    Try
                        ' Lines that begin with "/" are paths and become index entries. The
                        ' following lines, up to the first empty one, are gathered into the
                        ' matching info slot. Any other line is passed over. An empty line makes
                        ' Substring throw, and the inner Catch skips it.
                        If STILline.Substring(0, 1) = "/" Then ' This is a tune definition, not instructions
                            STILindex(STIL) = STILline
                            STILline = STILtext.ReadLine
                            While Not (STILline.Length = 0)
                                ' In VB, concatenating onto Nothing treats it as "", so the first
                                ' line of an entry needs no special case.
                                STILinfo(STIL) += STILline + vbCrLf
                                STILline = STILtext.ReadLine
                            End While
                            STIL += 1
                        End If
                    Catch ex As Exception
                    End Try
                End While
                STILtext.Close()
                STILLoaded = True
            Catch ex As System.IO.IOException
                MessageBox.Show("STIL.txt not found. Cant load STIL.txt....", "Fatal Error!")
                cbEnableSTIL.Checked = False
            End Try
        End If
        ' This runs whether or not anything was loaded, so an unchecked or already-loaded STIL
        ' also ends with this status.
        Statusbar.Text = "Loading done."
        Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' CheckedChanged fires for the button being cleared as well as the one being set. Playback
    ''' stops in both cases, but player2use changes and the restart runs only on the one being set.
    ''' </summary>
    Private Sub rbUseVice_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles rbUseVice.CheckedChanged
        Try
            Sid.StopPlaying()
        Catch ex As Exception
        End Try
        If rbUseVice.Checked Then
            player2use = "x64"
        End If
        If cbSidPlayerRestart.Checked = True And rbUseVice.Checked Then
            ' load and restart the current and subsequent tunes
            Try
                ' The object initializer sets Currentsong after the constructor has run. The
                ' restart therefore begins at the subsong shown in SIDStartsong, on the node pair
                ' last recorded as current.
                Sid = New Sidtune(HvscRootPath, currentComposerNode, currentSidNode, player2use, False) With {.Currentsong = SIDStartsong.Text}
                Sid.StartPlaying()
                tickercount = 0
            Catch ex As Exception
            End Try
        End If
    End Sub

    ''' <summary>
    ''' This follows the same pattern as the VICE handler: it stops on any change and sets
    ''' player2use and restarts only when checked. It also re-enables the subtune buttons before the
    ''' restart.
    ''' </summary>
    Private Sub rbUseSIDplay_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles rbUseSIDplay.CheckedChanged
        Try
            Sid.StopPlaying()
        Catch ex As Exception
        End Try
        If rbUseSIDplay.Checked Then
            player2use = "sidplay2"
        End If
        If cbSidPlayerRestart.Checked = True And rbUseSIDplay.Checked Then
            ' load and restart the current and subsequent tunes
            Try
                NextSubTune.Enabled = True
                PrevSubTune.Enabled = True
                Sid = New Sidtune(HvscRootPath, currentComposerNode, currentSidNode, player2use, False) With {.Currentsong = SIDStartsong.Text}
                Sid.StartPlaying()
                tickercount = 0
            Catch ex As Exception
            End Try
        End If
    End Sub



    ''' <summary>
    ''' This works like the other player handlers, except that the ticker is reset through
    ''' TickerReset instead of by setting tickercount to zero.
    ''' </summary>
    Private Sub useTinysid_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles rbUseTinysid.CheckedChanged
        Try
            Sid.StopPlaying()
        Catch ex As Exception
        End Try
        If rbUseTinysid.Checked Then
            player2use = "tinysid"
        End If
        If cbSidPlayerRestart.Checked = True And rbUseTinysid.Checked Then
            ' load and restart the current and subsequent tunes
            Try
                NextSubTune.Enabled = True
                PrevSubTune.Enabled = True
                Sid = New Sidtune(HvscRootPath, currentComposerNode, currentSidNode, player2use, False) With {.Currentsong = SIDStartsong.Text}
                Sid.StartPlaying()
                TickerReset()
            Catch ex As Exception
            End Try
        End If

    End Sub

    Private Sub ViceOptionsToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ViceOptionsToolStripMenuItem.Click
        Dim viceoptions As DialogResult = frmViceOptions.ShowDialog()
        If viceoptions = System.Windows.Forms.DialogResult.OK Then
            ' The sync and sampling values are always included. Filters and stereo are appended
            ' only when they are non-empty, each after a single space. For example, "a", "b", ""
            ' and "c" give "a b c".
            ViceOptionString = ViceSoundSync + " " + ViceSidSampling
            If ViceSidFilters.Length > 0 Then
                ViceOptionString += " " + ViceSidFilters
            End If
            If ViceSidStereo.Length > 0 Then
                ViceOptionString += " " + ViceSidStereo
            End If
            ' The options are saved only when the dialog returns OK. Cancelling leaves both the
            ' option string and the ini file as they were.
            WriteINI()
        End If
    End Sub

End Class

End Namespace
