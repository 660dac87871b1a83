' Loads the form's state at startup, manages the playlist and its playback controls, and walks the
' HVSC folder tree for searching, random picks and building the search database. Load reads
' settings from sidtool.ini and the saved playlist from templist.stl, both in the program folder.
' Every tune is played through the shared Sid field, which is built from HvscRootPath, a composer
' node and a SID node; selecting a playlist row takes those nodes from the row's sub-items. Rows
' are added in the same six-column order that the load reads back. The tree walkers recurse over
' TreeNode.FullPath joined to HvscRootPath, so node texts must match folder names on disk.
Imports System.IO
Imports System.Xml

Namespace SidTool
Partial Public Class Sidtool
    Inherits System.Windows.Forms.Form


#Region "Init stuff here.."

    ''' <summary>
    ''' The whole ini read sits in one Try, so the first step that throws (missing file, bad XML,
    ''' non-boolean or non-numeric text, too few parts) skips every setting after it, and those keep
    ''' the defaults set at the top. A missing templist.stl has the same effect on the playlist
    ''' load.
    ''' </summary>
    Private Sub SidTool_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Until a tune is chosen, only continuous playlist play is offered and both play buttons
        ' are disabled.
        cbContPlayPL.Enabled = True
        cbContPlaySR.Enabled = False
        cbMaxPlay.Enabled = False
        cbMinPlay.Enabled = False
        cbInclSubSongs.Enabled = False
        Sid2Midi.Enabled = False 'always disable this until I finally made it work.... 
        ' Default player key. LastPlayer below is matched against the same strings ("sidplay2",
        ' "tinysid", "hoxs64", "x64"), and the playlist handler tests for "x64".
        player2use = "sidplay2"
        btnStartPlaying.Enabled = False
        btnStopPlaying.Enabled = False
        NextSubTune.Enabled = False
        PrevSubTune.Enabled = False
        Playingtime.Text = "0:00"
        Songlength.Text = "0:00"
        ' Both start empty so the option string can be concatenated onto even when the ini holds
        ' none of the VICE tags.
        HoxsPath = ""
        ViceOptionString = ""
        Dim DelimitedString() As String
        'read last settings from file
        Try
            ' Set before the file is opened so the priority box has a selection even if loading
            ' fails.
            sbPriority.SelectedIndex = 0

            Dim iniPath As String = Application.StartupPath & "\" & "sidtool.ini"
            Dim xmlDoc As New XmlDocument()
            xmlDoc.Load(iniPath)
            Dim List As XmlNodeList
            ' XmlNodeList's indexer returns Nothing for an index past the end, so the
            ' IsNothing(List(0)) checks mean "tag absent" and no tag needs to be present.
            List = xmlDoc.GetElementsByTagName("HVSCRoot")
            If Not IsNothing(List(0)) AndAlso List(0).InnerText <> "" Then
                HvscRootPath = List(0).InnerText
            End If
            ' With Nothing, the VB comparison `<> ""` is already False, so the composer list is
            ' only built for a non-empty root that exists on disk.
            If HvscRootPath <> "" And Not IsNothing(HvscRootPath) Then
                Dim DirInfo As New System.IO.DirectoryInfo(HvscRootPath)
                If DirInfo.Exists = True Then
                    BuildComposerList("*")
                End If
            End If

            List = xmlDoc.GetElementsByTagName("ViceSIDModel")
            If Not IsNothing(List(0)) Then ViceSIDModel = List(0).InnerText
            List = xmlDoc.GetElementsByTagName("ViceSidclock")
            If Not IsNothing(List(0)) Then ViceSidclock = List(0).InnerText

            'STIL database read yes or no?
            List = xmlDoc.GetElementsByTagName("STILenabled")
            ' Convert.ToBoolean accepts only "True"/"False" text (any case); other text throws and
            ' ends the settings read.
            If Not IsNothing(List(0)) Then cbEnableSTIL.Checked = Convert.ToBoolean(List(0).InnerText)

            List = xmlDoc.GetElementsByTagName("ViceSoundSync")
            If Not IsNothing(List(0)) Then
                ViceSoundSync = List(0).InnerText
                ' The option string is sound sync, then a space and sampling, then filters and
                ' stereo when set, as the VICE options dialog builds it. If sync is missing, the
                ' string starts with a space.
                ViceOptionString = ViceSoundSync
            End If
            List = xmlDoc.GetElementsByTagName("ViceSidStereo")
            If Not IsNothing(List(0)) Then ViceSidStereo = List(0).InnerText
            List = xmlDoc.GetElementsByTagName("ViceSidFilters")
            If Not IsNothing(List(0)) Then ViceSidFilters = List(0).InnerText
            List = xmlDoc.GetElementsByTagName("ViceSidSampling")
            If Not IsNothing(List(0)) Then
                ViceSidSampling = List(0).InnerText
                ' For example, sync "a", sampling "b", filters "c" and empty stereo give "a b c";
                ' an empty filters or stereo value adds nothing.
                ViceOptionString = ViceOptionString & " " & ViceSidSampling
            End If
            If ViceSidFilters <> "" Then ViceOptionString &= " " & ViceSidFilters
            If ViceSidStereo <> "" Then ViceOptionString &= " " & ViceSidStereo

            'Window width, height
            List = xmlDoc.GetElementsByTagName("WinWidth")
            If Not IsNothing(List(0)) Then
                ' The text is converted implicitly to an Integer, so a non-numeric value throws
                ' here.
                Me.Width = List(0).InnerText
            End If
            List = xmlDoc.GetElementsByTagName("WinHeight")
            If Not IsNothing(List(0)) Then
                Me.Height = List(0).InnerText
            End If

            'Thread Priority (an older sidtool.ini may hold it empty)
            List = xmlDoc.GetElementsByTagName("ThreadPriority")
            ' Only text that exactly matches one of the box's items is selected; anything else
            ' falls back to the first entry.
            If Not IsNothing(List(0)) AndAlso sbPriority.Items.Contains(List(0).InnerText) Then
                sbPriority.SelectedItem = List(0).InnerText
            Else
                sbPriority.SelectedIndex = 0
            End If

            'AutoPlay flag
            List = xmlDoc.GetElementsByTagName("AutoPlayCL")
            If Not IsNothing(List(0)) Then
                cbAutoPlayCL.Checked = Convert.ToBoolean(List(0).InnerText)
            End If
            List = xmlDoc.GetElementsByTagName("AutoPlayPL")
            If Not IsNothing(List(0)) Then
                cbAutoPlayPL.Checked = Convert.ToBoolean(List(0).InnerText)
            End If


            Dim StringToParse As String
            List = xmlDoc.GetElementsByTagName("WinPos")
            If Not IsNothing(List(0)) Then
                StringToParse = List(0).InnerText
                ' WinPos is "left:top", e.g. "120:80" gives Left 120 and Top 80. Convert.ToInt16
                ' limits each value to -32768..32767, and a value with no colon throws on the
                ' second index.
                DelimitedString = StringToParse.Split(":")
                Me.Left = Convert.ToInt16(DelimitedString(0))
                Me.Top = Convert.ToInt16(DelimitedString(1))
            End If
            List = xmlDoc.GetElementsByTagName("PLProps")
            If Not IsNothing(List(0)) Then
                StringToParse = List(0).InnerText
                ' PLProps holds the six playlist column widths separated by "#", e.g.
                ' "200#150#60#50#120#300". SRProps below needs eight; fewer parts throw, and more
                ' are ignored.
                DelimitedString = StringToParse.Split("#")
                For i = 0 To 5
                    PlayList.Columns.Item(i).Width = DelimitedString(i)
                Next
            End If
            List = xmlDoc.GetElementsByTagName("SRProps")
            If Not IsNothing(List(0)) Then
                StringToParse = List(0).InnerText
                DelimitedString = StringToParse.Split("#")
                For i = 0 To 7
                    SearchResults.Columns.Item(i).Width = DelimitedString(i)
                Next
            End If
            List = xmlDoc.GetElementsByTagName("HoxsPath")
            If Not IsNothing(List(0)) Then
                HoxsPath = List(0).InnerText
            End If
            List = xmlDoc.GetElementsByTagName("LastPlayer")
            If Not IsNothing(List(0)) Then
                Dim LastUsedPlayer As String = List(0).InnerText
                ' An unknown player name leaves all radio buttons as they are.
                If LastUsedPlayer = "sidplay2" Then
                    rbUseSIDplay.Checked = True
                ElseIf LastUsedPlayer = "tinysid" Then
                    rbUseTinysid.Checked = True
                ElseIf LastUsedPlayer = "hoxs64" Then
                    rbUseHoxs64.Checked = True
                ElseIf LastUsedPlayer = "x64" Then
                    rbUseVice.Checked = True
                End If
            End If

        Catch ex As Exception
        End Try
        ' Only Nothing triggers the prompt. The read above never stores empty text, so a root that
        ' was saved but no longer exists does not reach this call.
        If IsNothing(HvscRootPath) Then GetHVSCRootPath()

        'Load last content of playlist
        Dim PLitem As ListViewItem
        Dim current() As String
        Try
            ' Each record is six lines plus a blank separator, in the order AddtoPlayList builds
            ' columns. In the older layout of five lines plus a blank, the sixth read picks up the
            ' blank.
            Dim Reader As New StreamReader(Application.StartupPath & "\templist.stl", True)
            ' Clearing only after the reader opens means a missing file leaves the list as it was.
            PlayList.Items.Clear()
            Do While Not Reader.EndOfStream()
                ReDim current(6)
                current(1) = Reader.ReadLine()
                current(2) = Reader.ReadLine()
                current(3) = Reader.ReadLine()
                current(4) = Reader.ReadLine()
                current(5) = Reader.ReadLine()
                current(6) = Reader.ReadLine() 'look for filesize-entry
                ' At end of stream ReadLine returns Nothing, which VB compares equal to "", so a
                ' truncated last record takes the older-layout branch.
                If current(6) <> "" Then
                    'OK, this is saved with 6 lines
                    PLitem = PlayList.Items.Add(current(1))
                    PLitem.SubItems.Add(current(2))
                    PLitem.SubItems.Add(current(3))
                    PLitem.SubItems.Add(current(4))
                    PLitem.SubItems.Add(current(5))
                    PLitem.SubItems.Add(current(6))
                    'read next blank line
                    current(0) = Reader.ReadLine()
                Else
                    'this is an earlier sidtool version, so modify it accordingly
                    PLitem = PlayList.Items.Add(current(2))
                    PLitem.SubItems.Add(current(1))
                    PLitem.SubItems.Add(current(3))
                    PLitem.SubItems.Add("")
                    PLitem.SubItems.Add(current(5))
                    PLitem.SubItems.Add(current(4))

                End If

            Loop
            Reader.Close()
        Catch ex As Exception
        End Try

        'load tooltips
        ToolTip1.SetToolTip(AddtoPlayList, "Add currently selected song to Playlist")
        ToolTip1.SetToolTip(RemovefromPlayList, "Remove selected song from Playlist")
        ToolTip1.SetToolTip(PrevSubTune, "Play previous subsong (if available)")
        ToolTip1.SetToolTip(NextSubTune, "Play next subsong (if available)")
        ToolTip1.SetToolTip(cbContPlay, "Play each song for the given time")
        ToolTip1.SetToolTip(cbInclSubSongs, "Also play each subsong for the given time")
        ToolTip1.SetToolTip(cbSidPlayerRestart, "Restart SID with chosen Player")
        ToolTip1.SetToolTip(cbHideSidPlayer, "Try to hide sidplayer")
        ToolTip1.SetToolTip(rbUseSIDplay, "Use SIDplay2 for playing")
        ToolTip1.SetToolTip(rbUseTinysid, "Use TinySID for playing")
        ToolTip1.SetToolTip(Search, "Enter search pattern without .sid extension. Use space as wildcard (*)")
        'Create the ListView column sorters. A column click sets one on its list for that sort
        ' only: while set, every added row is sorted in at once, by a column it may not have yet.
        lvwColumnSorter = New ListViewColumnSorter()
        lvwColumnSorter2 = New ListViewColumnSorter()

    End Sub

#End Region

#Region "Functions to play currently selected entry from Playlist"

    ''' <summary>
    ''' Runs on both click and double click. Columns 5 and 4 of the focused row give the composer
    ''' and SID nodes, and column 2 ("3 / 7") gives the start song "3". Any failure, such as no
    ''' focused row or an unreadable tune, silently skips the rest, including the display update.
    ''' </summary>
    Private Sub PlayList_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PlayList.Click, PlayList.DoubleClick
        Dim i As Integer
        Dim z As Integer
        Dim t_sid As Sidtune
        Dim DelimitedString() As String
        Try
            ' Wrapped because Sid is Nothing before the first tune is loaded.
            Sid.StopPlaying()
            PlayList.FocusedItem.BackColor = SystemColors.Window
        Catch ex As Exception
        End Try
        'Set "next sub tune" button appropriately
        If player2use = "x64" Then
            NextSubTune.Enabled = False
            PrevSubTune.Enabled = False
        Else
            NextSubTune.Enabled = True
            PrevSubTune.Enabled = True
        End If
        ' Clears every row's highlight before the focused row is marked again, so only one row is
        ' highlighted.
        i = PlayList.Items.Count
        For z = 0 To (i - 1)
            PlayList.Items(z).BackColor = SystemColors.Window
        Next
        btnStopPlaying.Enabled = False
        btnStartPlaying.Enabled = True
        Try
            currentComposerNode = PlayList.FocusedItem.SubItems(5).Text
            currentSidNode = PlayList.FocusedItem.SubItems(4).Text
            PlayList.FocusedItem.BackColor = SystemColors.ActiveCaption
            TickerReset()
            Playingtime.Text = "0:00"
            ' The playing-time counter is reset and halted here and restarted only if autoplay
            ' starts the tune.
            TickerStop()
            t_sid = New Sidtune(HvscRootPath, currentComposerNode, currentSidNode, player2use, False)
            DelimitedString = PlayList.FocusedItem.SubItems(2).Text.Split(" ")
            t_sid.Currentsong = DelimitedString(0)
            ' Sid is replaced only after the start song is set, and the earlier tune has already
            ' been stopped above.
            Sid = t_sid
            If cbAutoPlayPL.Checked Then
                btnStartPlaying.Enabled = False
                btnStopPlaying.Enabled = True
                Sid.StartPlaying()
                TickerStart()
            End If
            ' Choosing from the playlist switches off every search-result playback mode; of the
            ' random options, only the playlist one stays available.
            Sid2Midi.Enabled = True
            cbContPlay.Checked = False
            cbContPlay.Enabled = False
            cbInclSubSongs.Checked = False
            cbInclSubSongs.Enabled = False
            cbMaxPlay.Checked = False
            cbMaxPlay.Enabled = False
            SidMaxLength.Enabled = False
            cbContPlaySR.Checked = False
            cbContPlaySR.Enabled = False
            cbRandomPlayPL.Enabled = True
            cbRandomPlay.Enabled = False
            cbMinPlay.Checked = False
            cbMinPlay.Enabled = False
            If Sid.Subsongs > 1 Then
                PrevSubTune.Enabled = True
                NextSubTune.Enabled = True
            Else
                PrevSubTune.Enabled = False
                NextSubTune.Enabled = False
            End If
            UpdateDisplay()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Copies the current Sid's properties into the labels and title bar, e.g. "Title" by Author
    ''' (3/7) - SidTool. Sid must not be Nothing, since nothing here catches the exception.
    ''' </summary>
    Private Sub UpdateDisplay()
        SidAuthor.Text = Sid.Author.ToString()
        SIDReleased.Text = Sid.Released.ToString()
        SidTitle.Text = Sid.Title.ToString()
        SIDStartsong.Text = Sid.Currentsong
        SIDSubsongs.Text = Sid.Subsongs
        SIDInit.Text = Sid.initAdress
        SIDPlay.Text = Sid.playAdress
        SIDType.Text = Sid.Sidversion
        Songlength.Text = Sid.PlaytimeinMins
        SIDCPU.Text = Sid.SIDChip
        Clock.Text = Sid.SIDClockspeed
        Me.Text = """" & SidTitle.Text & """ by " & SidAuthor.Text & " (" & SIDStartsong.Text & "/" & SIDSubsongs.Text & ")" & " - SidTool"
        If Sid.Subsongs > 1 Then
            PrevSubTune.Enabled = True
            NextSubTune.Enabled = True
            SIDSubsongs.BackColor = Color.Red
            ' The Refresh calls repaint the form while the UI thread is blocked by Sleep, so the
            ' red flash on the subsong count becomes visible for 200 ms.
            Me.Refresh()
            Threading.Thread.Sleep(200) 'to be able to attempt to animate.... 
            SIDSubsongs.BackColor = SystemColors.Control
            Me.Refresh()
        Else
            PrevSubTune.Enabled = False
            NextSubTune.Enabled = False
        End If
        If cbEnableSTIL.Checked Then
            txtSTIL.Text = " "
            txtSTIL.Text = LoadInfoFromSTIL()
        End If
    End Sub

    ''' <summary>
    ''' Restarts whatever tune Sid currently holds, with a 200 ms pause between stop and start.
    ''' Errors such as a missing tune are ignored.
    ''' </summary>
    Private Sub PlayList_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PlayList.DoubleClick
        Try
            Sid.StopPlaying()
            Threading.Thread.Sleep(200)
            Sid.StartPlaying()
        Catch ex As Exception

        End Try
    End Sub

#End Region

#Region "Functions to add/remove songs from Playlist"

    ''' <summary>
    ''' Builds a row in the order that the load and PlayList_SelectedIndexChanged expect: title,
    ''' author, "start / count", playtime, SID node, and Sid.Path in the column later read as the
    ''' composer node. The playlist is saved at once. Only a NullReferenceException, e.g. no tune
    ''' loaded, is caught.
    ''' </summary>
    Private Sub AddtoPlayList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddtoPlayList.Click, AddtoPlayList.DoubleClick
        Try
            Dim CompName As String = Sid.Author
            Dim SidTitle As String = Sid.Title
            Dim SidPath As String = Sid.Path
            Dim ComposerNode As String = currentComposerNode
            Dim SidNode As String = currentSidNode
            ' The start song comes from the label, so the row records the subsong that is being
            ' shown.
            Dim Startsong As String = SIDStartsong.Text
            Dim LVitem As ListViewItem
            LVitem = PlayList.Items.Add(SidTitle)
            LVitem.SubItems.Add(CompName)
            LVitem.SubItems.Add(Startsong & " / " & Sid.Subsongs)
            LVitem.SubItems.Add(Sid.PlaytimeinMins)
            LVitem.SubItems.Add(SidNode)
            LVitem.SubItems.Add(SidPath)
            PlayListChanged = True
            fSavePLtemporary()
        Catch ex As NullReferenceException
            MessageBox.Show("Nothing selected ?")
        End Try
    End Sub

    ''' <summary>
    ''' Focus moves to the next row first, or to row 0 when the last row is removed, because
    ''' Items(Focused + 1) throws past the end. For example, with three rows, removing index 2
    ''' focuses row 0 and then removes row 2. The saved index is still right because nothing has
    ''' been removed yet.
    ''' </summary>
    Private Sub RemovefromPlayList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RemovefromPlayList.Click
        Try
            If PlayList.FocusedItem.Selected Then
                Dim Focused As Integer = PlayList.Items.IndexOf(PlayList.FocusedItem)
                Try
                    PlayList.FocusedItem = PlayList.Items(Focused + 1)
                    PlayList.FocusedItem.BackColor = SystemColors.ActiveCaption
                Catch ex As Exception
                    PlayList.FocusedItem = PlayList.Items(0)
                    PlayList.FocusedItem.BackColor = SystemColors.ActiveCaption
                End Try
                PlayList.Items(Focused).Remove()
            End If
            ' Runs even when the focused row was not selected, so the list is saved and marked
            ' changed without a removal.
            fSavePLtemporary()
            PlayListChanged = True
        Catch ex As NullReferenceException
            MessageBox.Show("Nothing selected ?")
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Continuous playlist play excludes random and search-result modes. Unchecking it re-enables
    ''' the continuous and random checkboxes but leaves max and min play disabled.
    ''' </summary>
    Private Sub contPlayPL_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbContPlayPL.CheckedChanged
        If cbContPlayPL.Checked = True Then
            cbRandomPlayPL.Checked = False
            cbRandomPlayPL.Enabled = False
            cbContPlay.Enabled = False
            cbContPlay.Checked = False
            cbRandomPlay.Enabled = False
            cbRandomPlay.Checked = False
            cbMaxPlay.Enabled = False
            cbMaxPlay.Checked = False
            cbMinPlay.Enabled = False
            cbMinPlay.Checked = False
        Else
            cbRandomPlayPL.Checked = False
            cbRandomPlayPL.Enabled = True
            cbContPlay.Enabled = True
            cbContPlay.Checked = False
            cbRandomPlay.Enabled = True
            cbRandomPlay.Checked = False
        End If
    End Sub

#Region "Functions to start / Stop playing"

    ''' <summary>
    ''' Sid must hold a tune, since nothing here catches the call. Stopping also unchecks every
    ''' continuous and random mode and clears the status text.
    ''' </summary>
    Private Sub btnStopPlaying_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStopPlaying.Click
        Sid.StopPlaying()
        Sid2Midi.Enabled = False
        NextSubTune.Enabled = False
        PrevSubTune.Enabled = False
        btnStartPlaying.Enabled = True
        btnStopPlaying.Enabled = False
        cbContPlayPL.Enabled = True
        cbContPlayPL.Checked = False
        cbRandomPlayPL.Enabled = True
        cbRandomPlayPL.Checked = False
        cbContPlay.Enabled = True
        cbContPlay.Checked = False
        cbRandomPlay.Enabled = True
        cbRandomPlay.Checked = False
        Playingtime.Text = "0:00"
        TickerStop()
        Statusbar.Text = ""
    End Sub

    Private Sub btnStartPlaying_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStartPlaying.Click
        ' A fresh tune is built from the current nodes instead of reusing Sid, so playback begins
        ' at the subsong shown in SIDStartsong. tickercount is also buildDatabase's progress
        ' counter.
        Sid = New Sidtune(HvscRootPath, currentComposerNode, currentSidNode, player2use, False)
        tickercount = 0
        Sid.Currentsong = SIDStartsong.Text
        Sid.StartPlaying()
        TickerStart()
        NextSubTune.Enabled = True
        PrevSubTune.Enabled = True
        btnStopPlaying.Enabled = True
        btnStartPlaying.Enabled = False
        Statusbar.Text = ""
    End Sub

#End Region

    ''' <summary>
    ''' Works post-order. Every child is searched without stopping early, so each folder with no hit
    ''' anywhere below it is painted white. Folders with hits keep their current colour. Because
    ''' `Or` evaluates both sides, this folder's files are counted in searchHits even when a child
    ''' already matched.
    ''' </summary>
    Private Function searchDirectories(ByVal pattern As String, ByVal tn As TreeNode) As Boolean
        Dim subnode As TreeNode
        Dim haveSid As Boolean = False
        If hasSubnodes(tn) Then
            For Each subnode In tn.Nodes
                If searchDirectories(pattern, subnode) Then
                    haveSid = True
                End If
            Next
        End If
        If hasFilesSearchedfor(pattern, tn) Or haveSid Then
            Return True
        End If
        tn.ForeColor = Color.White
        Return False
    End Function

    ''' <summary>
    ''' When there are children, a coin flip either descends into a random child or checks this
    ''' folder. A descent that finds nothing returns that child if it holds .sid files and otherwise
    ''' Nothing, without falling back to this folder. Each returning level sets the same node as the
    ''' selection.
    ''' </summary>
    Private Function getrandomDir(ByVal tn As System.Windows.Forms.TreeNode) As TreeNode
        Dim randomNode As TreeNode
        Dim i As Integer
        Dim j As Integer
        Dim anzahl As Integer
        If hasSubnodes(tn) Then
            anzahl = tn.GetNodeCount(False)
            ' Reseeds from the system timer on every call, including the recursive ones.
            Randomize()
            ' j falls in 0 to count-1 and picks the child. A second draw decides: 1 descends into
            ' that child, 0 falls through to this folder.
            j = Int(Rnd() * anzahl)
            i = Int(Rnd() * 2)
            If i = 1 Then
                randomNode = getrandomDir(tn.Nodes(j))
                If Not IsNothing(randomNode) Then
                    HVSCFolderView.SelectedNode = randomNode
                    Return randomNode
                Else
                    If hasFilesSearchedfor("*.sid", tn.Nodes(j)) Then
                        HVSCFolderView.SelectedNode = tn.Nodes(j)
                        Return tn.Nodes(j)
                    End If
                    Return Nothing
                End If
            End If
        End If
        If hasFilesSearchedfor("*.sid", tn) Then
            HVSCFolderView.SelectedNode = tn
            Return tn
        End If
        Return Nothing
    End Function

#Region "Build DB functions"

    ''' <summary>
    ''' Depth-first, so subfolders are written before their parent. Each .sid file becomes a
    ''' ten-line record: filename, path, title, author, released, SID version, subsong count, clock,
    ''' chip and a blank line. SearchDB is neither opened nor closed here.
    ''' </summary>
    Private Sub buildDatabase(ByVal tn As TreeNode)
        Dim subnode As TreeNode
        Dim dirPath As String
        Try
            If hasSubnodes(tn) Then
                For Each subnode In tn.Nodes
                    buildDatabase(subnode)
                Next subnode
            End If
        Catch ex As Exception
        End Try
        ' A failure in a folder, whether unreadable or a tune that cannot be built, drops the rest
        ' of that folder's files. Records already written stay.
        Try
            dirPath = HvscRootPath & "\" & tn.FullPath & "\"
            Dim DirInfo As New System.IO.DirectoryInfo(dirPath)
            Dim fileInfo As System.IO.FileInfo() = DirInfo.GetFiles("*.sid")
            ' Repaints the form once per folder so the status text stays visible during a long
            ' build.
            Me.Refresh()
            If fileInfo.GetLength(0) > 0 Then
                For Each fileLoop As System.IO.FileInfo In fileInfo
                    Sid = New Sidtune(HvscRootPath, tn.FullPath, fileLoop.Name, player2use, False)
                    SearchDB.WriteLine(Sid.Filename)
                    SearchDB.WriteLine(Sid.Path)
                    SearchDB.WriteLine(Sid.Title)
                    SearchDB.WriteLine(Sid.Author)
                    SearchDB.WriteLine(Sid.Released)
                    SearchDB.WriteLine(Sid.Sidversion)
                    SearchDB.WriteLine(Sid.Subsongs)
                    SearchDB.WriteLine(Sid.SIDClockspeed)
                    SearchDB.WriteLine(Sid.SIDChip)
                    SearchDB.WriteLine("")
                    ' The shared Sid field is overwritten and left as Nothing, so after a build no
                    ' tune is loaded.
                    Sid = Nothing
                    tickercount = tickercount + 1
                    ' Every 330 files adds one percent, capped at 100, so about 33,000 files reach
                    ' 100%. Neither percent nor tickercount is reset here.
                    If tickercount = 330 Then
                        percent += 1
                        If percent > 100 Then percent = 100
                        tickercount = 0
                        Statusbar.Text = "Building search database ... " & percent.ToString & "% done"
                    End If
                Next fileLoop
            End If
        Catch
        End Try
    End Sub

    Private Function hasSubnodes(ByVal tn As TreeNode) As Boolean
        Try
            ' GetNodeCount(True) counts all descendants, so any child makes this True. A Nothing
            ' node throws inside the Try and yields False.
            If tn.GetNodeCount(True) >= 1 Then
                Return True
            End If
        Catch
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Returns the default False when the folder cannot be read, or for a search pattern while
    ''' simple search is off. The random walk's "*.sid" is looked for whatever search is selected.
    ''' </summary>
    Private Function hasFilesSearchedfor(ByVal pattern As String, ByVal tn As TreeNode) As Boolean
        If rbSimpleSearch.Checked = True Or pattern = "*.sid" Then
            Try
                ' TreeNode.FullPath uses the tree's path separator, which defaults to a backslash,
                ' so the node path can be joined to the root as a folder path.
                Dim dirPath As String = HvscRootPath & "\" & tn.FullPath & "\"
                Dim DirInfo As New System.IO.DirectoryInfo(dirPath)
                Dim fileInfo As System.IO.FileInfo() = DirInfo.GetFiles(pattern)
                If fileInfo.GetLength(0) > 0 Then
                    ' Matches from the random walk's "*.sid" checks are added to searchHits as
                    ' well.
                    searchHits = searchHits + fileInfo.GetLength(0)
                    Return True
                Else
                    Return False
                End If
            Catch
            End Try
        End If
    End Function
#End Region


End Class
End Namespace
