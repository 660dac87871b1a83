' Browses a folder tree of SID tunes under HvscRootPath and plays them. BuildComposerList fills
' HVSCFolderView once; selecting a folder fills SidList with its matching files plus an end marker
' and shows that folder's STIL text, and selecting a tune builds a new Sidtune into Sid.
' Timer_Tick counts played seconds and, depending on which playback checkbox is on, moves to the
' next subsong, tune, folder, playlist item, search result or a random tune. Much of that movement
' works by assigning SelectedNode, which raises the AfterSelect handlers that do the actual
' loading. Sid, currentComposerNode, currentSidNode and tickercount are shared by every handler
' here.
Namespace SidTool
Partial Public Class Sidtool
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Makes one top-level node for each visible subfolder of the root, leaving out the DOCUMENTS
    ''' and update folders, then fills each node's subfolders recursively; redrawing is suspended
    ''' until the whole tree is built and sorted.
    ''' </summary>
    Private Sub BuildComposerList(Optional ByVal filter As String = "*")
        Dim dirInfo As System.IO.DirectoryInfo
        Dim di As System.IO.DirectoryInfo = _
            New System.IO.DirectoryInfo(HvscRootPath)

        HVSCFolderView.Nodes.Clear()
        HVSCFolderView.BeginUpdate()

        Me.Cursor = Cursors.WaitCursor

        Dim tn As TreeNode
        ' A hidden or system folder fails one of the attribute tests and gets no node, so nothing
        ' below it is listed either.
        For Each dirInfo In di.GetDirectories()
            'check for directories to exclude: hidden, system, or document folders 
            If Not ((dirInfo.Attributes And System.IO.FileAttributes.Hidden) = System.IO.FileAttributes.Hidden) And _
               Not ((dirInfo.Attributes And System.IO.FileAttributes.System) = System.IO.FileAttributes.System) And _
               Not (dirInfo.Name = "DOCUMENTS") And _
               Not (dirInfo.Name = "update") Then

                tn = HVSCFolderView.Nodes.Add(dirInfo.Name)
                processDirectories(tn, filter)
            End If
        Next


        HVSCFolderView.EndUpdate()
        HVSCFolderView.Sort()
        Me.Cursor = Cursors.Arrow

    End Sub

    ''' <summary>
    ''' Rebuilds the disk path from the root plus the node's FullPath, which joins node texts with
    ''' the TreeView's path separator (a backslash by default), and adds one child node per
    ''' subfolder, recursing into each.
    ''' </summary>
    Private Function processDirectories(ByVal tn As TreeNode, Optional ByVal filter As String = "*") As Boolean
        Dim di As System.IO.DirectoryInfo = _
            New System.IO.DirectoryInfo(HvscRootPath & "\" & tn.FullPath)

        Dim dirInfo As System.IO.DirectoryInfo
        Try
            For Each dirInfo In di.GetDirectories()
                ' A failure inside one subfolder is swallowed so its siblings are still listed; an
                ' unreadable folder only stops at its own level.
                Try
                    processDirectories(tn.Nodes.Add(dirInfo.Name))

                Catch ex As Exception
                    'nop 
                End Try
            Next
        Catch ex As UnauthorizedAccessException
        End Try

    End Function

    ''' <summary>
    ''' Runs whenever a folder is selected, by the user or by code such as nextSid and Timer_Tick,
    ''' and rebuilds SidList from that folder's files.
    ''' </summary>
    Private Sub HVSCFolderView_AfterSelect(ByVal sender As Object, ByVal e As TreeViewEventArgs) Handles HVSCFolderView.AfterSelect
        Dim SelectedComposerNode As TreeNode
        Dim itemcount As Integer
        Dim NoOfNodes As Integer
        Dim stilText, strSearchFolder As String
        Dim i, j As Integer

        ' If no node can be read from the selection, the first top-level folder is used for the
        ' highlight at the end.
        Try
            SelectedComposerNode = HVSCFolderView.SelectedNode
        Catch
            SelectedComposerNode = HVSCFolderView.Nodes(0)
        End Try

        NoOfNodes = HVSCFolderView.GetNodeCount(False) 'gets a count of the sub-nodes
        Dim di As System.IO.DirectoryInfo

        Dim node As TreeNode
        Dim finfo As System.IO.FileInfo
        Try
            ' GetNodeCount(False) counts only top-level nodes, so ClearSelectedNodes does the
            ' recursion that resets every deeper highlight.
            For itemcount = 0 To NoOfNodes - 1
                HVSCFolderView.Nodes(itemcount).BackColor = SystemColors.Window
                ClearSelectedNodes(HVSCFolderView.Nodes(itemcount))
            Next
            ' Without a selection, Clear selects no next tune to load from the new folder.
            SidList.SelectedNode = Nothing
            SidList.Nodes.Clear()
        Catch ex As Exception
            MessageBox.Show("2-->" & vbLf & vbCr & ex.ToString)
        End Try


        Try ' subdirectory 
            di = New System.IO.DirectoryInfo(HvscRootPath & "\" & _
                                             HVSCFolderView.SelectedNode.FullPath)
            ' searchpattern decides which files are listed; subfolders are not listed here, only
            ' in the folder tree.
            For Each finfo In di.GetFiles(searchpattern)
                SidList.Nodes.Add(finfo.Name)
            Next

            node = SidList.Nodes.Add("zzzz") 'dummy node at the end of every directory in the browser.
            node.ForeColor = Color.White
            node.BackColor = Color.White

            ' Before sorting, the marker is still the last node added, so this index reaches it.
            NoOfNodes = SidList.GetNodeCount(False) - 1
            SidList.Nodes(NoOfNodes).ImageIndex = 4
            SidList.Nodes(NoOfNodes).SelectedImageKey = 4

            ' The rest of the code treats the last node after this sort as the marker:
            ' SidList_AfterSelect steps off it, and Timer_Tick and nextSid use it to detect the
            ' end of a folder.
            SidList.Sort()

        Catch ex As Exception
            MessageBox.Show("Failed to read directory" & vbLf & vbCr & ex.ToString)
        End Try

        If cbEnableSTIL.Checked Then
            Try
                stilText = ""
                strSearchFolder = ""
                ' Builds the STIL key for a folder, e.g. FullPath A\B gives /A/B/; the Replace of
                ' // below keeps the key well formed when a slash is doubled.
                strSearchFolder = "/" & HVSCFolderView.SelectedNode.FullPath.Replace("\", "/") & "/"
                strSearchFolder = strSearchFolder.Replace("//", "/")
                j = STILindex.GetUpperBound(0)
                ' The search starts at index 1, so element 0 of STILindex is never matched.
                For i = 1 To j
                    If STILindex(i) = strSearchFolder Then
                        stilText = STILinfo(i)
                        Exit For
                    End If
                Next
                If stilText = "" Then
                    stilText = vbNewLine & "No STIL entry for selected Folder :o("
                End If
                txtSTIL.Text = stilText
            Catch ex As Exception
            End Try
        End If

        SelectedComposerNode.BackColor = SystemColors.ActiveCaption

    End Sub

    ''' <summary>
    ''' Recursively paints every descendant of tn with the window colour, so only the node
    ''' highlighted afterwards stands out.
    ''' </summary>
    Private Sub ClearSelectedNodes(ByVal tn As TreeNode)
        Dim itemcount, NoOfNodes As Integer
        NoOfNodes = tn.GetNodeCount(False)
        For itemcount = 0 To NoOfNodes - 1
            tn.Nodes(itemcount).BackColor = SystemColors.Window
            ClearSelectedNodes(tn.Nodes(itemcount))
        Next
    End Sub

    ''' <summary>
    ''' Loads the selected tune as a new Sidtune and sets the buttons and playback checkboxes for
    ''' folder browsing; it starts playing only when cbAutoPlayCL is checked.
    ''' </summary>
    Private Sub SidList_AfterSelect(ByVal sender As Object, ByVal e As TreeViewEventArgs) Handles SidList.AfterSelect
        Dim itemcount As Integer
        Dim NoOfNodes As Integer
        If Search.Text = "" Then
            cbContPlay.Enabled = True
            cbRandomPlay.Enabled = True
        End If
        Sid2Midi.Enabled = True
        AddtoPlayList.Enabled = True

        btnStartPlaying.Enabled = True
        cbContPlay.Enabled = True
        cbContPlaySR.Checked = False
        cbContPlayPL.Checked = False
        cbContPlaySR.Enabled = False
        cbContPlayPL.Enabled = False
        cbRandomPlay.Enabled = True
        cbRandomPlayPL.Enabled = False
        cbRandomPlayPL.Checked = False

        ' Sid is Nothing before the first tune is loaded, so a failure to stop is ignored.
        Try
            Sid.StopPlaying()
        Catch ex As Exception
        End Try

        NoOfNodes = SidList.GetNodeCount(False)
        For itemcount = 0 To NoOfNodes - 1
            SidList.Nodes(itemcount).BackColor = SystemColors.Window
        Next

        Try
            ' The marker cannot be loaded, so selecting it moves the selection to the tune just
            ' before it; that assignment raises this handler again for that tune.
            If SidList.SelectedNode.Index = SidList.GetNodeCount(False) - 1 Then SidList.SelectedNode = SidList.SelectedNode.PrevNode

            currentComposerNode = HVSCFolderView.SelectedNode.FullPath
            currentSidNode = SidList.SelectedNode.FullPath
            SidList.SelectedNode.BackColor = SystemColors.ActiveCaption
            ' A fresh Sidtune is built on every selection; the play time it reports is what
            ' Timer_Tick compares tickercount against.
            Sid = New Sidtune(HvscRootPath, currentComposerNode, currentSidNode, player2use, False)
            TickerReset()
            Playingtime.Text = "0:00"
            TickerStop()
            If cbAutoPlayCL.Checked Then
                btnStopPlaying.Enabled = True
                cbContPlayPL.Checked = False
                Sid.StartPlaying()
                btnStopPlaying.Enabled = True
                btnStartPlaying.Enabled = False
                TickerStart()
            End If

            UpdateDisplay()

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Ctrl+C copies the current tune's path in the same slash-separated form used as a STIL key,
    ''' e.g. composer A\B and tune t.sid give /A/B/t.sid.
    ''' </summary>
    Private Sub Me_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.Control And e.KeyCode = Keys.C Then
            System.Windows.Forms.Clipboard.SetText(("/" & currentComposerNode.Replace("\", "/") & "/" & currentSidNode).Replace("//", "/"))
        End If
    End Sub


    ''' <summary>
    ''' Handles both single and double clicks: reloads the selected tune and starts it at the
    ''' subsong shown in SIDStartsong, whatever cbAutoPlayCL says.
    ''' </summary>
    Private Sub SidList_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles SidList.Click, SidList.DoubleClick
        Try
            Sid.StopPlaying()
            currentComposerNode = HVSCFolderView.SelectedNode.FullPath
            currentSidNode = SidList.SelectedNode.FullPath
            Sid = New Sidtune(HvscRootPath, currentComposerNode, currentSidNode, player2use, False)
            Sid.Currentsong = SIDStartsong.Text
            Sid.StartPlaying()
            btnStopPlaying.Enabled = True

            SidList.SelectedNode.BackColor = SystemColors.ActiveCaption
            cbContPlayPL.Checked = False
            UpdateDisplay()
            TickerReset()

        Catch ex As Exception

        End Try


    End Sub

    ''' <summary>
    ''' Continuous folder play excludes the random and playlist modes: checking it clears the search
    ''' text and unchecks and disables those boxes, and unchecking it enables them again.
    ''' </summary>
    Private Sub contplay_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbContPlay.CheckedChanged
        If cbContPlay.Checked Then
            cbInclSubSongs.Enabled = True
            Search.Text = ""
            cbRandomPlay.Enabled = False
            cbRandomPlay.Checked = False
            cbMaxPlay.Enabled = True
            cbRandomPlayPL.Enabled = False
            cbRandomPlayPL.Checked = False
            cbContPlayPL.Enabled = False
            cbContPlayPL.Checked = False
        Else
            cbInclSubSongs.Enabled = False
            Search.Enabled = True
            cbRandomPlay.Enabled = True
            SidMinLength.Enabled = True
            cbMaxPlay.Enabled = False
            cbContPlayPL.Enabled = True
            cbContPlayPL.Checked = False
            cbRandomPlayPL.Enabled = True
            cbRandomPlayPL.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Search-result continuous play starts and stops the seconds ticker directly.
    ''' </summary>
    Private Sub cbContPlaySR_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbContPlaySR.CheckedChanged
        If cbContPlaySR.Checked Then
            Call TickerStart()
        Else
            Call TickerStop()
        End If
    End Sub

    ''' <summary>
    ''' Each tick adds one to tickercount, which is shown as minutes and seconds, so the timer is
    ''' treated as firing once a second.
    ''' </summary>
    Private Sub Timer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Timer.Tick
        Dim mins As Integer
        Dim secs As String
        tickercount += 1

        ' determine the play time limits for the current sid
        Try
            ' The limit is the smaller of the tune's length and SidMaxLength, e.g. a 300 s tune
            ' with a limit of 120 stops after 120 ticks; without cbMaxPlay the full length is
            ' used.
            If cbMaxPlay.Checked Then
                If Sid.PlaytimeinSecs < SidMaxLength.Value Then
                    sidmaxplaytime = Sid.PlaytimeinSecs
                Else
                    sidmaxplaytime = SidMaxLength.Value
                End If
            Else
                sidmaxplaytime = Sid.PlaytimeinSecs
            End If

            If cbMinPlay.Checked Then
                sidminplaytime = SidMinLength.Value
            Else
                sidminplaytime = 0
            End If

        Catch ex As Exception
            ' nop
        End Try


        ' when tickercount = playtimeinsecs then goto next track depending on checked playback mode
        If cbContPlay.Checked Then
            ' Only one continuous mode runs at a time, so this branch unchecks the other two on
            ' each tick.
            cbContPlayPL.Checked = False
            cbContPlaySR.Checked = False
            If tickercount >= sidmaxplaytime Then
                Call TickerReset()
                ' Plays the remaining subsongs first when cbInclSubSongs is on, e.g. subsong 2 of
                ' 3 moves on to 3 and only after 3 goes to the next file.
                If Convert.ToInt16(SIDStartsong.Text) < Convert.ToInt16(SIDSubsongs.Text) And cbInclSubSongs.Checked And cbContPlay.Enabled = True Then
                    tickercount = 0
                    NextSubTune_Click(sender, e) 'next song of current sid
                Else
                    Try
                        ' Reaching the marker means the folder is exhausted, so nextSid continues
                        ' the walk through the folder tree.
                        If SidList.SelectedNode.NextNode.FullPath = "zzzz" Then ' it's the last song of the composer so play the first song of the 1st child of next composer directory.
                            nextSid(HVSCFolderView.SelectedNode)
                        ElseIf Not (SidList.SelectedNode.FullPath = SidList.SelectedNode.NextNode.FullPath And Not SidList.SelectedNode.NextNode.FullPath = "zzzz") Then
                            SidList.SelectedNode.BackColor = SystemColors.Window
                            ' Assigning SelectedNode raises SidList_AfterSelect, which loads the
                            ' next tune.
                            SidList.SelectedNode = SidList.SelectedNode.NextNode
                            SidList.SelectedNode.BackColor = SystemColors.ActiveCaption
                            SidList.SelectedNode.BackColor = SystemColors.ActiveCaption
                        End If
                    Catch ex2 As NullReferenceException
                        nextSid(HVSCFolderView.SelectedNode)
                    End Try
                End If
            End If
        ElseIf cbContPlayPL.Checked Then
            cbContPlay.Checked = False
            cbContPlaySR.Checked = False
            If tickercount >= sidmaxplaytime Then
                Try
                    Call TickerReset()
                    Dim currentItemPosition As Integer
                    ' Moves to the item after the focused one; past the last item the
                    ' ArgumentOutOfRangeException is caught and nothing is changed.
                    currentItemPosition = PlayList.FocusedItem.Index
                    PlayList.FocusedItem.BackColor = SystemColors.Window
                    PlayList.FocusedItem = PlayList.Items(PlayList.FocusedItem.Index + 1)
                    ' The selection handler is called directly because setting FocusedItem does
                    ' not raise it.
                    PlayList_SelectedIndexChanged(sender, e)
                    PlayList.FocusedItem.BackColor = SystemColors.ActiveCaption
                    PlayList.Items.Item(currentItemPosition + 1).Selected() = True
                Catch ex2 As NullReferenceException
                Catch ex3 As ArgumentOutOfRangeException
                End Try
            End If
        ElseIf cbContPlaySR.Checked Then
            cbContPlay.Checked = False
            cbContPlayPL.Checked = False
            If tickercount >= sidmaxplaytime Then
                Call TickerReset()
                Try
                    Dim currentItemPosition As Integer
                    currentItemPosition = SearchResults.FocusedItem.Index
                    SearchResults.FocusedItem.BackColor = SystemColors.Window
                    ' Same stepping as playlist mode, applied to the search results list.
                    SearchResults.FocusedItem = SearchResults.Items(currentItemPosition + 1)
                    SearchResults_SelectedIndexChanged(sender, e)
                    SearchResults.FocusedItem.BackColor = SystemColors.ActiveCaption
                    SearchResults.Items.Item(currentItemPosition + 1).Selected() = True
                Catch ex2 As NullReferenceException
                Catch ex3 As ArgumentOutOfRangeException
                End Try

            End If
        ElseIf cbRandomPlay.Checked Then
            cbContPlayPL.Checked = False
            cbContPlaySR.Checked = False

            If Not cbRandomPlay.Checked Then
                sidminplaytime = 0
            End If
            ' Random mode first tries the remaining subsongs of the current file and only draws a
            ' new random tune when none is long enough.
            If tickercount >= sidmaxplaytime Then
                Dim PlaytimeOK As Boolean = False
                If Val(SIDStartsong.Text) < Val(SIDSubsongs.Text) Then
                    ' Steps through subsongs until one lasts longer than sidminplaytime or the
                    ' last is reached, e.g. with 3 subsongs, current 1 and a 60 s minimum, 2 is
                    ' tried and, if 40 s long, then 3.
                    Do
                        SIDStartsong.Text = Convert.ToString(Convert.ToInt16(SIDStartsong.Text) + 1)
                        If Convert.ToInt16(SIDStartsong.Text) > Convert.ToInt16(SIDSubsongs.Text) Then
                            SIDStartsong.Text = Convert.ToString(Convert.ToInt16(SIDStartsong.Text) - 1)
                            Exit Do
                        End If
                        Sid.StopPlaying()
                        Sid = New Sidtune(HvscRootPath, currentComposerNode, currentSidNode, player2use, False)
                        Sid.Currentsong = SIDStartsong.Text
                        Sid.GetPlayTime()
                        Songlength.Text = Sid.PlaytimeinMins
                        Call TickerReset()
                        UpdateDisplay()
                        If Sid.PlaytimeinSecs > sidminplaytime Then PlaytimeOK = True
                    Loop Until Sid.PlaytimeinSecs > sidminplaytime Or SIDStartsong.Text = SIDSubsongs.Text
                    ' The loop can also end on the last subsong while that subsong is too short,
                    ' so only a long enough subsong is started.
                    If PlaytimeOK Then Sid.StartPlaying()
                End If
                If Not PlaytimeOK Then
                    Do
                        Dim TotalTunes As Integer
                        Dim DirectorynodesCount As Integer = HVSCFolderView.GetNodeCount(False)
                        Dim dirnode As Integer
                        Dim randompath As TreeNode
                        Dim randomfile As Integer

                        Do
                            Randomize()
                            ' Rnd returns a value in [0,1), so with 5 top-level folders the index
                            ' is 0 to 4.
                            dirnode = Int(0.0 + Rnd() * DirectorynodesCount)
                            'getting a random subdirectory node....
                            randompath = getrandomDir(HVSCFolderView.Nodes(dirnode))
                            'lets see if we found one. If not, lets find one (recursivly) 
                        Loop Until Not IsNothing(randompath)
                        ' The draw is over the tunes that SidList lists (a simple search may list
                        ' fewer than the folder holds), without its end marker.
                        TotalTunes = SidList.GetNodeCount(False) - 1

                        'OK, let's find a random file...
                        Randomize()
                        ' Subtracting one for the marker keeps randomfile off it, e.g. 4 nodes
                        ' give an index of 0 to 2.
                        randomfile = Int(0.0 + Rnd() * TotalTunes)
                        ' Play random SID here
                        SidList.SelectedNode = SidList.Nodes(randomfile)
                        ' The selection above raised SidList_AfterSelect, which replaced Sid, so
                        ' this loop condition tests the newly drawn tune.
                        Call TickerReset()
                    Loop Until Sid.PlaytimeinSecs > sidminplaytime
                    ' Each tune reached by a random draw is logged as a row in SearchResults with
                    ' its metadata.
                    Dim lvwItem As ListViewItem = SearchResults.Items.Add(Sid.Title)
                    lvwItem.SubItems.Add(Sid.Author)
                    lvwItem.SubItems.Add(Sid.Released)
                    lvwItem.SubItems.Add(Sid.Sidversion)
                    lvwItem.SubItems.Add(Sid.SIDClockspeed)
                    lvwItem.SubItems.Add(Sid.SIDChip)
                    lvwItem.SubItems.Add(Sid.Filename)
                    lvwItem.SubItems.Add(Sid.Path)
                End If
            End If
        ElseIf cbRandomPlayPL.Checked Then
            cbContPlayPL.Checked = False
            cbContPlayPL.Checked = False
            If tickercount >= sidmaxplaytime Then
                Try
                    ' Draws a random index from 0 to Count minus 1; an empty playlist or no
                    ' focused item ends in one of the caught exceptions.
                    Dim total As Integer = Convert.ToInt16(PlayList.Items.Count)
                    Dim rndm As Integer
                    Randomize()
                    rndm = Int(0.0 + Rnd() * total)
                    Call TickerReset()

                    PlayList.FocusedItem.BackColor = SystemColors.Window
                    PlayList.FocusedItem = PlayList.Items(rndm)
                    PlayList_SelectedIndexChanged(sender, e)
                    PlayList.FocusedItem.BackColor = SystemColors.ActiveCaption
                    PlayList.Items(rndm).Selected() = True

                Catch ex2 As NullReferenceException
                Catch ex3 As ArgumentOutOfRangeException
                End Try
            End If
        End If
        'ticks to minutes and seconds
        mins = Convert.ToInt16(Fix(tickercount / 60))
        ' Splits the count into minutes and seconds, e.g. 65 gives 1 and 5, which is padded to
        ' 1:05.
        secs = (tickercount Mod 60)
        If secs.Length = 1 Then
            secs = "0" & secs
        End If
        Playingtime.Text = mins & ":" & secs
        StatusStrip1.Text = tickercount.ToString
    End Sub


    ''' <summary>
    ''' Looks up the current tune's STIL text using the same slash-separated key that Ctrl+C copies,
    ''' falling back to a notice when there is no match.
    ''' </summary>
    Private Function LoadInfoFromSTIL() As String
        'load info from STIL DB
        Dim stilText, strSearchSid As String
        Dim i, j As Integer

        stilText = ""
        strSearchSid = ""
        strSearchSid = "/" & currentComposerNode.Replace("\", "/") & "/" & currentSidNode
        strSearchSid = strSearchSid.Replace("//", "/")


        j = STILindex.GetUpperBound(0)
        For i = 1 To j
            If STILindex(i) = strSearchSid Then
                stilText = STILinfo(i)
                Exit For
            End If
        Next
        If stilText = "" Then
            stilText = vbNewLine & "No STIL entry for selected SID :o("
        End If
        Return stilText
    End Function

    ''' <summary>
    ''' Steps to the next subsong and restarts playback from a fresh Sidtune; at the last subsong
    ''' the number is put back and nothing restarts, e.g. 3 of 3 becomes 4, then returns to 3.
    ''' </summary>
    Private Sub NextSubTune_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles NextSubTune.Click
        SIDStartsong.Text = Convert.ToString(Convert.ToInt16(SIDStartsong.Text) + 1)
        If Convert.ToInt16(SIDStartsong.Text) > Convert.ToInt16(SIDSubsongs.Text) Then
            SIDStartsong.Text = Convert.ToString(Convert.ToInt16(SIDStartsong.Text) - 1)
        Else
            Sid.StopPlaying()
            Sid = New Sidtune(HvscRootPath, currentComposerNode, currentSidNode, player2use, False)
            Sid.Currentsong = SIDStartsong.Text
            Sid.StartPlaying()
            TickerReset()
            UpdateDisplay()
        End If
    End Sub

    ''' <summary>
    ''' Mirror of NextSubTune_Click with subsong 1 as the lower bound.
    ''' </summary>
    Private Sub PrevSubTune_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PrevSubTune.Click
        SIDStartsong.Text = Convert.ToString(Convert.ToInt16(SIDStartsong.Text) - 1)
        If Convert.ToInt16(SIDStartsong.Text) < 1 Then
            SIDStartsong.Text = Convert.ToString(Convert.ToInt16(SIDStartsong.Text) + 1)
        Else
            Sid.StopPlaying()
            Sid = New Sidtune(HvscRootPath, currentComposerNode, currentSidNode, player2use, False)
            Sid.Currentsong = SIDStartsong.Text
            Sid.StartPlaying()
            TickerReset()
            UpdateDisplay()
        End If

    End Sub


    ''' <summary>
    ''' Walks the folder tree depth first: first child, else next sibling, else the parent's next
    ''' sibling. Setting HVSCFolderView.SelectedNode runs HVSCFolderView_AfterSelect, which refills
    ''' SidList. Climbing back up passes intoSubfolders False, so the parent's own subfolders are
    ''' not walked again.
    ''' </summary>
    Private Sub nextSid(ByVal node As TreeNode, Optional ByVal intoSubfolders As Boolean = True)
        If intoSubfolders AndAlso Not IsNothing(node.FirstNode) Then
            ' List Directories, if none, List Files 
            HVSCFolderView.SelectedNode = node.FirstNode
            ' SidList holds the dummy after a successful read, so a folder without tunes (or one
            ' that could not be read) has fewer than two nodes and the walk goes on from it.
            If SidList.GetNodeCount(False) > 1 Then
                SidList.SelectedNode = SidList.Nodes(0)
            Else
                nextSid(HVSCFolderView.SelectedNode)
            End If
        Else
            Try
                If Not IsNothing(node.NextNode) Then
                    ' List Files, if none, List Directories of next node 
                    HVSCFolderView.SelectedNode = node.NextNode
                    If SidList.GetNodeCount(False) > 1 Then
                        SidList.SelectedNode = SidList.Nodes(0)
                    Else
                        nextSid(HVSCFolderView.SelectedNode)
                    End If
                Else
                    ' Climbs to the parent, whose next sibling is the next folder of the tree. Past
                    ' a top-level node Parent is Nothing: the NullReferenceException below is the
                    ' end of the archive.
                    nextSid(node.Parent, False)
                End If

            Catch ex As NullReferenceException
                ' Running off the top of the tree ends continuous play: playback and the timer are
                ' stopped.
                Sid.StopPlaying()
                Timer.Stop()
                MessageBox.Show("Done playing")
            Catch ex2 As Exception
                MessageBox.Show(ex2.ToString)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Stops playback, runs WriteINI on every close, then offers to save the playlist if it was
    ''' edited; the flag is cleared whichever answer is given.
    ''' </summary>
    Private Sub SidTool_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim result As DialogResult


        Try
            Sid.StopPlaying()
        Catch ex As NullReferenceException
        Catch ex2 As Exception
            MessageBox.Show(ex2.ToString)
        End Try

        WriteINI()
        If PlayListChanged Then
            result = MessageBox.Show("Your playlist has changed. Do you want to save it?", "Playlist edited", MessageBoxButtons.YesNo)
            If result = DialogResult.Yes Then
                fSavePL()
            End If
            PlayListChanged = False
        End If
    End Sub

End Class
End Namespace
