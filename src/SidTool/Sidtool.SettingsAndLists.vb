' Handles the form's settings and list controls. WriteINI saves paths, player options, window
' geometry, the last selections and column widths to sidtool.ini in the program folder, and the
' Hoxs64 path dialog calls it at once. The other handlers switch the playback-mode checkboxes so
' that only one mode's options are active, start a tune from a search result, reorder and sort the
' playlist and search results, and rebuild SearchDB.txt. The handlers share form-level state: Sid,
' player2use, currentComposerNode and currentSidNode, tickercount and PlayListChanged. A tune
' picked from the search results sets the composer and node that a later player switch replays.
Imports System.ComponentModel
Imports System.IO
Imports System.Timers
Imports System.Threading
Imports Microsoft.Win32

Namespace SidTool
Partial Public Class Sidtool
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes one tag per line inside a Configuration element, overwriting any earlier file in the
    ''' system's default encoding. Any failure is reported in a message box and not thrown.
    ''' </summary>
    Private Sub WriteINI()

        Dim inifile As StreamWriter
        Dim Inipath As String
        Dim ColumnWidths As String
        Dim s As Integer

        Try
            ColumnWidths = ""
            Inipath = Application.StartupPath + "\sidtool.ini"
            inifile = New StreamWriter(Inipath, False, System.Text.Encoding.Default)
            inifile.WriteLine("<Configuration>")
            inifile.WriteLine("<HVSCRoot>" + HvscRootPath + "</HVSCRoot>")
            inifile.WriteLine("<LastPlayer>" + player2use + "</LastPlayer>")
            inifile.WriteLine("<STILenabled>" + cbEnableSTIL.Checked.ToString + "</STILenabled>")
            inifile.WriteLine("<ViceSIDModel>" + ViceSIDModel + "</ViceSIDModel>")
            inifile.WriteLine("<ViceSidclock>" + ViceSidclock + "</ViceSidclock>")
            inifile.WriteLine("<ViceSoundSync>" + ViceSoundSync + "</ViceSoundSync>")
            inifile.WriteLine("<ViceSidStereo>" + ViceSidStereo + "</ViceSidStereo>")
            inifile.WriteLine("<ViceSidFilters>" + ViceSidFilters + "</ViceSidFilters>")
            inifile.WriteLine("<ViceSidSampling>" + ViceSidSampling + "</ViceSidSampling>")
            inifile.WriteLine("<WinWidth>" + Width.ToString + "</WinWidth>")
            inifile.WriteLine("<WinHeight>" + Height.ToString + "</WinHeight>")
            inifile.WriteLine("<WinPos>" + Left.ToString + ":" + Top.ToString + "</WinPos>")
            inifile.WriteLine("<ThreadPriority>" + sbPriority.Text + "</ThreadPriority>")
            inifile.WriteLine("<AutoPlayCL>" + cbAutoPlayCL.Checked.ToString + "</AutoPlayCL>")
            inifile.WriteLine("<AutoPlayPL>" + cbAutoPlayPL.Checked.ToString + "</AutoPlayPL>")
            ' With no node selected, SelectedNode is Nothing, so the exception is swallowed and
            ' the tags are left out. If the folder view fails first, LastSID is skipped as well.
            Try
                If HVSCFolderView.SelectedNode.FullPath <> "" Then inifile.WriteLine("<LastHVSCFolder>" + HVSCFolderView.SelectedNode.FullPath + "</LastHVSCFolder>")
                If SidList.SelectedNode.FullPath <> "" Then inifile.WriteLine("<LastSID>" + SidList.SelectedNode.FullPath + "</LastSID>")
            Catch ex As Exception
            End Try
            ' Each width is followed by "#", so widths 120, 80 and 60 give "120#80#60#". The
            ' playlist saves its six columns (0 to 5) and the search results their eight (0 to 7).
            ColumnWidths = ""
            For s = 0 To 5
                ColumnWidths = ColumnWidths + Me.PlayList.Columns(s).Width.ToString + "#"
            Next s

            inifile.WriteLine("<PLProps>" + ColumnWidths + "</PLProps>")
            ColumnWidths = ""
            For s = 0 To 7
                ColumnWidths = ColumnWidths + Me.SearchResults.Columns(s).Width.ToString + "#"
            Next s
            inifile.WriteLine("<SRProps>" + ColumnWidths + "</SRProps>")

            ' The Hoxs64 tag is written only once a path has been set, for example through the
            ' folder dialog below.
            If Not IsNothing(HoxsPath) Then
                inifile.WriteLine("<HoxsPath>" + HoxsPath + "</HoxsPath>")
            End If

            inifile.WriteLine("</Configuration>")
            inifile.Close()
        Catch ex As Exception
            MessageBox.Show("Failed to write sidtool.ini" + vbLf + vbCr + ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Shows a fixed notice that bookmarked subsongs fall back to the default song when played
    ''' through Winvice.
    ''' </summary>
    Private Sub ShowViceSubsongNotice(ByVal sender As Object, ByVal e As System.EventArgs)

        MessageBox.Show("Currently there is no option in Winvice to play a certain subsong. " + vbLf + vbCr + "Therefore clicking bookmarked subsongs in your playlist will result in the default song being played.")

    End Sub

    ''' <summary>
    ''' Rebuilds SearchDB.txt from the whole HVSC tree on the UI thread, after asking for
    ''' confirmation. The form stays blocked until the final search has run.
    ''' </summary>
    Private Sub BuildSearchDatabaseToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BuildSearchDatabaseToolStripMenuItem.Click


        Dim Response As DialogResult
        Dim a As Integer
        Dim TotalNodes As Integer

        Response = MessageBox.Show("Building search database will take SEVERAL (up to 30) minutes. SIDTool wont response in the meantime. Are you sure ?", "Warning", MessageBoxButtons.YesNo)

        If Response = DialogResult.Yes Then

            'Kill any audio in cache
            Try
                ' A failure here, for example when no tune has been started yet, is ignored so the
                ' build can go ahead.
                Sid.StopPlaying()
                TickerStop()
            Catch ex As Exception
            End Try

            ' All three continuous-play options are cleared before the long build begins.
            cbContPlay.Checked = False
            cbContPlaySR.Checked = False
            cbContPlayPL.Checked = False

            ' Fills the folder view with every composer, so the loop below walks the full tree and
            ' not a filtered list.
            BuildComposerList("*")

            TotalNodes = HVSCFolderView.Nodes.Count
            ' The shared counters start from zero for the build.
            tickercount = 0
            percent = 0

            Me.Cursor = Cursors.WaitCursor

            ' Written beside the program, where btnSearch_Click reads it.
            SearchDB = New StreamWriter(Application.StartupPath + "\SearchDB.txt", False, System.Text.Encoding.Default)

            ' Each top-level node is passed to buildDatabase, which writes through the shared
            ' SearchDB writer. The writer must be open before this loop and closed after it.
            ' Refresh repaints the form between nodes because no messages are processed meanwhile.
            For a = 0 To TotalNodes - 1
                buildDatabase(Me.HVSCFolderView.Nodes.Item(a))
                Me.Refresh()
            Next

            SearchDB.Close()

            ' Runs a search on the file that was just written so the results list shows the new
            ' data.
            btnSearch_Click(sender, e)

            Me.Cursor = Cursors.Default

        End If

    End Sub

    ''' <summary>
    ''' Turning advanced search on enables the results list, clears the simple option and ends
    ''' random play. If random play was on, unchecking it runs its handler's else branch, which
    ''' restores the same title and ascending sort.
    ''' </summary>
    Private Sub rbAdvancedSearch_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbAdvancedSearch.CheckedChanged
        If rbAdvancedSearch.Checked = True Then
            SearchResults.Enabled = True
            rbSimpleSearch.Checked = False
            grpSTIL.Text = "Advanced Search Results"
            cbRandomPlay.Checked = False

            Me.SearchResults.Sorting = System.Windows.Forms.SortOrder.Ascending
        End If

    End Sub

    ''' <summary>
    ''' Keeps the two search radio buttons exclusive by clearing the advanced option.
    ''' </summary>
    Private Sub rbSimpleSearch_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbSimpleSearch.CheckedChanged
        If rbSimpleSearch.Checked = True Then
            rbAdvancedSearch.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' This handles both selection change and double-click, so one double-click can start the same
    ''' tune twice. With nothing selected it returns before anything is stopped or reset.
    ''' </summary>
    Private Sub SearchResults_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles SearchResults.SelectedIndexChanged, SearchResults.DoubleClick
        ' Columns 6 and 7 of the selected row hold the SID node name and composer. These are
        ' passed to a new Sidtune for the current player, and it replaces Sid and starts playing.
        ' Any exception is swallowed, which can leave some controls already switched.
        Dim TotalItems As Integer
        Dim b As Integer
        Dim currentSong As Sidtune
        Dim Composer As String
        Dim SidNodeName As String

        If SearchResults.SelectedItems.Count = 0 Then Exit Sub

        'Kill any audio in cache
        Try
            Sid.StopPlaying()
        Catch ex As Exception
        End Try

        TotalItems = SearchResults.Items.Count

        ' Clears every row's highlight so only the row that starts playing is marked.
        For b = 0 To TotalItems - 1
            SearchResults.Items.Item(b).BackColor = SystemColors.Window
        Next

        Try

            TickerStart()

            ' Search-result play uses only its own continuous mode, so the other modes' options
            ' are unchecked and disabled.
            cbContPlay.Checked = False
            cbContPlay.Enabled = False

            cbInclSubSongs.Checked = False
            cbInclSubSongs.Enabled = False

            cbMaxPlay.Checked = False
            cbMaxPlay.Enabled = False

            SidMaxLength.Enabled = False

            cbContPlayPL.Checked = False
            cbContPlayPL.Enabled = False

            cbContPlaySR.Enabled = True

            NextSubTune.Enabled = True
            PrevSubTune.Enabled = True
            btnStopPlaying.Enabled = True
            btnStartPlaying.Enabled = False

            cbRandomPlay.Checked = False
            cbRandomPlay.Enabled = False

            cbMinPlay.Checked = False
            cbMinPlay.Enabled = False

            SidNodeName = SearchResults.SelectedItems(0).SubItems(6).Text
            Composer = SearchResults.SelectedItems(0).SubItems(7).Text

            ' Backslashes are removed from the node name saved for later restarts. The composer is
            ' kept unchanged, and rbUseHoxs64_CheckedChanged uses both.
            currentSidNode = SidNodeName.Replace("\", "")
            currentComposerNode = Composer

            currentSong = New Sidtune(HvscRootPath, Composer, SidNodeName, player2use, False)

            SIDStartsong.Text = currentSong.Currentsong
            Sid = currentSong

            Sid.StartPlaying()

            ' The title shows the quoted title, the author, "start/total" subsongs and the play
            ' time in seconds.
            Me.Text = """" + SidTitle.Text + """ by " + SidAuthor.Text + " (" + SIDStartsong.Text + "/" + SIDSubsongs.Text + " - " & Sid.PlaytimeinSecs & " secs) - SidTool"
            Songlength.Text = Sid.PlaytimeinMins
            UpdateDisplay()
            SearchResults.FocusedItem.BackColor = SystemColors.ActiveCaption

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Moves the first selected playlist row up one place. BeginUpdate and EndUpdate group the
    ''' remove and insert into one repaint.
    ''' </summary>
    Private Sub btnPlayOrderUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPlayOrderUp.Click

        If Me.PlayList.SelectedItems.Count > 0 Then
            Dim Index As Integer
            Dim temp1 As ListViewItem

            PlayList.BeginUpdate()

            Index = PlayList.SelectedItems(0).Index
            If Index >= 1 Then
                ' The row above is moved below the selected one. Only the first selected item
                ' moves, and the top item stays where it is.
                temp1 = PlayList.Items(Index - 1)
                PlayList.Items.RemoveAt(Index - 1)
                PlayList.Items.Insert(Index, temp1)
                ' After the swap the selected row sits at Index - 1. For Index 3, row 2 moves to 3
                ' and the selection follows to row 2.
                PlayList.Items(Index - 1).Selected = True

                ' Marks the playlist as modified and stores the new order through
                ' fSavePLtemporary.
                PlayListChanged = True
                fSavePLtemporary()
            End If

            PlayList.EndUpdate()
        End If

    End Sub

    ''' <summary>
    ''' Mirrors the up button. For Index 2, row 3 is removed and inserted at 2, and the moved
    ''' selection is reselected at 3.
    ''' </summary>
    Private Sub btnPlayOrderDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPlayOrderDown.Click

        If Me.PlayList.SelectedItems.Count > 0 Then
            Dim Index As Integer
            Dim temp1 As ListViewItem

            PlayList.BeginUpdate()

            Index = PlayList.SelectedItems(0).Index
            Try
                If Index < PlayList.Items.Count Then
                    ' The row below is moved above the selected one. On the last item,
                    ' Items(Index + 1) throws before anything changes.
                    temp1 = PlayList.Items(Index + 1)
                    PlayList.Items.RemoveAt(Index + 1)
                    PlayList.Items.Insert(Index, temp1)
                    PlayList.Items(Index + 1).Selected = True

                    PlayListChanged = True
                    fSavePLtemporary()
                End If

            Catch ex As Exception
            End Try
            PlayList.EndUpdate()
        End If

    End Sub

    Private Sub Logo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Logo.Click

        ' Shows the about dialog modally.
        My.Forms.aboutsidtool.ShowDialog()

    End Sub

    ''' <summary>
    ''' Checking max play enables the maximum length field. Unchecking it leaves the field as it is.
    ''' The selection handler above disables it.
    ''' </summary>
    Private Sub cbSLDBoverride_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbMaxPlay.CheckedChanged

        If cbMaxPlay.Checked = True Then
            SidMaxLength.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' Random play uses the search results list as a history of played SIDs, so the list is cleared
    ''' and its sort is turned off to keep play order. The continuous, max-play and playlist modes
    ''' are switched off meanwhile, and the else branch gives them back unchecked.
    ''' </summary>
    Private Sub cbRandomPlay_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbRandomPlay.CheckedChanged
        If cbRandomPlay.Checked = True Then

            SearchResults.Items.Clear()
            SearchResults.Enabled = True

            cbContPlay.Checked = False
            cbContPlay.Enabled = False
            cbMaxPlay.Checked = False
            cbMaxPlay.Enabled = False
            cbMinPlay.Enabled = True
            cbRandomPlayPL.Enabled = False
            cbRandomPlayPL.Checked = False
            cbContPlayPL.Enabled = False
            cbContPlayPL.Checked = False
            grpSTIL.Text = "Recently Played Random SIDs"
            Me.SearchResults.Sorting = System.Windows.Forms.SortOrder.None

        Else
            cbContPlay.Enabled = True
            cbMinPlay.Checked = False
            cbMinPlay.Enabled = False
            cbContPlayPL.Enabled = True
            cbContPlayPL.Checked = False
            cbRandomPlayPL.Enabled = True
            cbRandomPlayPL.Checked = False
            grpSTIL.Text = "Advanced Search Results"
            Me.SearchResults.Sorting = System.Windows.Forms.SortOrder.Ascending
        End If
    End Sub

    ''' <summary>
    ''' Rewrites the folder and filename columns of each playlist row using the renames listed in
    ''' Update46.stu. It only sets PlayListChanged, so the user must save.
    ''' </summary>
    Private Sub UpdatePlaylistToHvsc46(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim b As Integer
        Dim Hvsc46Path As String
        Dim Hvsc46New() As String
        Dim Hvsc46Old() As String
        Dim Hvsc46filename As String
        Dim NewFilename As String
        Dim oldpath As String
        Dim newpath As String
        Dim a As Integer
        Dim TotalItems As Integer

        Statusbar.Text = "Loading HVSC46 UPDATE into RAM..."
        Me.Refresh()
        Me.Cursor = Cursors.AppStarting

        ' Both tables use slots 1 to 3000, and slot 0 stays Nothing.
        Hvsc46Old = New String(3000) {}
        Hvsc46New = New String(3000) {}

        Try

            Dim Hvsc46File As New StreamReader(Application.StartupPath + "\Update46.stu", System.Text.Encoding.Default)

            a = 1
            ' Each entry takes three lines: the old path, the new path and a third line that is
            ' read and not stored in the tables.
            Do Until Hvsc46File.EndOfStream
                Try
                    Hvsc46Old(a) = Hvsc46File.ReadLine
                    Hvsc46New(a) = Hvsc46File.ReadLine
                    Hvsc46Path = Hvsc46File.ReadLine
                    a = a + 1
                Catch ex As Exception
                End Try
            Loop

            Hvsc46File.Close()

        Catch ex As FileNotFoundException
            MessageBox.Show("update46.stu not found. Exiting....", "Fatal Error!")
            Me.cbEnableSTIL.Checked = False
        End Try


        Statusbar.Text = "HVSC46 UPDATE loaded. Converting..."
        Me.Refresh()
        TotalItems = Me.PlayList.Items.Count

        For b = 0 To TotalItems - 1
            ' Builds the old HVSC path with forward slashes. Folder "MUSICIANS\A" and file "x.sid"
            ' give "/MUSICIANS/A/x.sid".
            oldpath = "/" + PlayList.Items(b).SubItems(5).Text + "/" + PlayList.Items(b).SubItems(4).Text
            oldpath = oldpath.Replace("\", "/")
            Hvsc46filename = Me.PlayList.Items(b).SubItems(4).Text
            a = 1
            Do Until a > 3000

                If Hvsc46Old(a) = oldpath Then
                    'found the song dir in the update
                    oldpath = Hvsc46New(a)
                    Try
                        NewFilename = oldpath.Substring(oldpath.LastIndexOf("/") + 1)
                    Catch ex As System.ArgumentOutOfRangeException
                        NewFilename = Hvsc46filename
                    End Try

                    ' A new path that ends in "/" gives an empty name, so the old filename is
                    ' kept.
                    If NewFilename = "" Then NewFilename = Hvsc46filename
                    ' Takes everything between the leading "/" and the last "/", e.g. "/A/B/x.sid"
                    ' gives folder "A/B" and filename "x.sid".
                    newpath = oldpath.Substring(1, oldpath.LastIndexOf("/") - 1)

                    PlayList.Items(b).SubItems(5).Text = newpath.Replace("/", "\")
                    PlayList.Items(b).SubItems(4).Text = NewFilename
                End If

                a = a + 1

            Loop

            a = 1
            ' Folder entries end with "/". For the folder "A\B", the entry "/A/B/" is matched and
            ' its new value "/C/D/" becomes "C\D\", keeping the trailing backslash.
            Do Until a > 3000 'Now that we have renamed a sid we might need to rename a dir

                If Hvsc46Old(a) = "/" + PlayList.Items(b).SubItems(5).Text.Replace("\", "/") + "/" Then
                    newpath = Hvsc46New(a)
                    PlayList.Items(b).SubItems(5).Text = newpath.Replace("/", "\").Substring(1)
                    'found the dir
                End If

                a = a + 1

            Loop

        Next

        Me.Cursor = Cursors.Default

        MessageBox.Show("Done converting. Do not forget to save :)")

        PlayListChanged = True

    End Sub

    ''' <summary>
    ''' Enables the minimum length field only while random play is on. The state of the min-play box
    ''' itself is not checked.
    ''' </summary>
    Private Sub cbMinPlay_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbMinPlay.CheckedChanged
        If cbRandomPlay.Checked = True Then
            SidMinLength.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Starts the one-second timer with tickercount set back to zero.
    ''' </summary>
    Private Sub TickerStart()
        tickercount = 0
        Timer.Interval = 1000
        Timer.Enabled = True
        Timer.Start()
    End Sub

    ''' <summary>
    ''' Stops the timer and zeroes tickercount. The interval stays at 1000 ms for the next start.
    ''' </summary>
    Private Sub TickerStop()
        Timer.Interval = 1000
        tickercount = 0
        Timer.Enabled = False
        Timer.Stop()
    End Sub

    ''' <summary>
    ''' Restarts the count from zero without changing the interval or the enabled state.
    ''' </summary>
    Private Sub TickerReset()
        Timer.Stop()
        tickercount = 0
        Timer.Start()
    End Sub

    ''' <summary>
    ''' Clears every continuous-play mode, resets the file pattern to all SID files and refills the
    ''' composer list.
    ''' </summary>
    Private Sub btnResetSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnresetSearch.Click

        Me.cbContPlay.Checked = False
        Me.cbContPlayPL.Checked = False
        Me.cbContPlaySR.Checked = False

        searchpattern = "*.sid"
        BuildComposerList("*")

    End Sub

    Private Sub SidMaxLength_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SidMaxLength.ValueChanged

        ' Keeps the maximum above the minimum. With a minimum of 5, a maximum set to 5 becomes 6.
        ' Setting Value raises this event once more, and the check then passes.
        If Me.SidMaxLength.Value <= Me.SidMinLength.Value Then Me.SidMaxLength.Value += 1

    End Sub

    Private Sub SearchResults_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles SearchResults.ColumnClick

        ' Clicking the current sort column toggles its direction, while a new column starts
        ' ascending.
        If e.Column = lvwColumnSorter.SortColumn Then
            ' Reverse the current sort direction for this column.
            If lvwColumnSorter.Order = System.Windows.Forms.SortOrder.Ascending Then
                lvwColumnSorter.Order = System.Windows.Forms.SortOrder.Descending
            Else
                lvwColumnSorter.Order = System.Windows.Forms.SortOrder.Ascending
            End If
        Else
            ' Set the column number that is to be sorted; default to ascending.
            lvwColumnSorter.SortColumn = e.Column
            lvwColumnSorter.Order = System.Windows.Forms.SortOrder.Ascending
        End If

        ' The sorter is attached only for this sort and removed afterwards, so rows added later
        ' keep their insertion order.
        SearchResults.ListViewItemSorter = lvwColumnSorter
        SearchResults.Sort()
        SearchResults.ListViewItemSorter = Nothing

    End Sub

    ''' <summary>
    ''' Works like the search results column click with a separate sorter, so each list keeps its
    ''' own column and direction.
    ''' </summary>
    Private Sub PlayList_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles PlayList.ColumnClick

        ' Determine whether the column is the same as the last column clicked.
        If e.Column = lvwColumnSorter2.SortColumn Then
            ' Reverse the current sort direction for this column.
            If lvwColumnSorter2.Order = System.Windows.Forms.SortOrder.Ascending Then
                lvwColumnSorter2.Order = System.Windows.Forms.SortOrder.Descending
            Else
                lvwColumnSorter2.Order = System.Windows.Forms.SortOrder.Ascending
            End If
        Else
            ' Set the column number that is to be sorted; default to ascending.
            lvwColumnSorter2.SortColumn = e.Column
            lvwColumnSorter2.Order = System.Windows.Forms.SortOrder.Ascending
        End If

        ' Perform the sort with these new sort options.
        PlayList.ListViewItemSorter = lvwColumnSorter2
        PlayList.Sort()
        PlayList.ListViewItemSorter = Nothing
        ' The sorted order is stored through fSavePLtemporary. Unlike the move buttons,
        ' PlayListChanged is not set here.
        fSavePLtemporary()

    End Sub

    ''' <summary>
    ''' Both menu items open the folder dialog. An accepted folder becomes HoxsPath and is saved to
    ''' sidtool.ini at once.
    ''' </summary>
    Private Sub SetHoxs64PathToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetHoxs64PathToolStripMenuItem.Click, OtherOptionsToolStripMenuItem.Click

        Dim BrowseFolder As New FolderBrowserDialog
        Dim Doit As DialogResult

        BrowseFolder.Description = "Please select the 'Hoxs64' folder" + vbLf + vbCr

        Doit = BrowseFolder.ShowDialog()

        If Doit = DialogResult.OK Then
            HoxsPath = BrowseFolder.SelectedPath
            WriteINI()
        End If

    End Sub

    ''' <summary>
    ''' This also fires on uncheck. In that case player2use is not changed and there is no restart:
    ''' the button being set restarts with its own player.
    ''' </summary>
    Private Sub rbUseHoxs64_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbUseHoxs64.CheckedChanged

        Dim currentSong As Sidtune

        ' Without a Hoxs64 path the handler returns before playback is stopped or the player is
        ' changed.
        If HoxsPath = "" Or IsNothing(HoxsPath) Then
            MessageBox.Show("Path to Hoxs undefined")
            Exit Sub
        End If

        'Kill any audio in cache
        Try
            Sid.StopPlaying()
        Catch ex As Exception
        End Try

        If rbUseHoxs64.Checked = True Then
            player2use = "hoxs64"
        End If

        'Restart player
        If cbSidPlayerRestart.Checked = True And rbUseHoxs64.Checked Then
            Try
                ' Replays the tune last picked from the search results with the new player,
                ' starting at the subsong shown. A non-numeric subsong text fails in CInt and is
                ' swallowed, so nothing plays.
                currentSong = New Sidtune(HvscRootPath, currentComposerNode, currentSidNode, player2use, False)
                currentSong.Currentsong = CInt(SIDStartsong.Text)
                Sid = currentSong
                Sid.StartPlaying()

                'Reset the clock
                tickercount = 0

            Catch ex As Exception
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Random playlist play excludes all other modes, so their options are unchecked and disabled.
    ''' Unchecking re-enables only the continuous and random options, and leaves max and min play
    ''' disabled.
    ''' </summary>
    Private Sub cbRandomPlayPL_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbRandomPlayPL.CheckedChanged

        If cbRandomPlayPL.Checked = True Then
            cbContPlayPL.Checked = False
            cbContPlayPL.Enabled = False
            cbContPlay.Enabled = False
            cbContPlay.Checked = False
            cbRandomPlay.Enabled = False
            cbRandomPlay.Checked = False
            cbMaxPlay.Enabled = False
            cbMaxPlay.Checked = False
            cbMinPlay.Enabled = False
            cbMinPlay.Checked = False
        Else
            cbContPlayPL.Checked = False
            cbContPlayPL.Enabled = True
            cbContPlay.Enabled = True
            cbContPlay.Checked = False
            cbRandomPlay.Enabled = True
            cbRandomPlay.Checked = False
        End If

    End Sub

End Class
End Namespace
