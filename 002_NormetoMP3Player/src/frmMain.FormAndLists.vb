Imports Normeto.Audio
Imports Normeto.Debugging

Partial Public Class frmMain
    Inherits Normeto.[Inherits].Forms.FormBase

#Region " Form "

    ''' <summary>
    ''' Fills the play groups and list columns, sets up the tray icon and Extras menu, then loads the
    ''' start catalog: the /C switch, else the saved CatalogID, else the picker (also when
    ''' AlwaysChooseCatalog is set).
    ''' </summary>
    Private Sub Form_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            goLog.StartProc("frmMain.Form_Load()")
            ' Raising the flag makes lstPlaygroups_SelectedIndexChanged and the splitter and
            ' resize handler skip their work while the lists fill. The Finally block lowers it
            ' again on every exit, including the early Exit Sub and any exception.
            pbFormLoading = True

            ' The item order is the PlayGroups order, since SelectedIndex is the group.
            lstPlaygroups.Items.AddRange(New Object() {"Playlists", "Artists", "Albums", "Genres"})

            ' The playlist list has a single column as wide as its client area. Later size changes
            ' keep it that way through Form_ResizeEnd_pnlSplit_SplitterMoved.
            lvPlaylists.Columns.Add("Playlists", lvPlaylists.ClientSize.Width)
            ' The default widths must hold at least three comma-separated integers. For example,
            ' "200,80,60" gives Title 200, Artist 80 and Time 60, the same format FormClosing
            ' writes to the registry.
            Dim sWidths() As String = psDefaultlvTracksColumnWidths.Split(","c)
            lvTracks.Columns.Add("Title", CInt(sWidths(0)))
            lvTracks.Columns.Add("Artist", CInt(sWidths(1)))
            lvTracks.Columns.Add("Time", CInt(sWidths(2)))

            InitializeTrayIcon()
            BuildExtrasMenu()

            ' A CatalogID above zero is used as it stands. Otherwise the registry value
            ' "CatalogID" is read, with 0 as its default, unless AlwaysChooseCatalog is set. For
            ' example, an ID of 0 with the option off and a stored 3 loads catalog 3.
            Dim iCatalogID As Integer = goOptions.CatalogID
            If iCatalogID <= 0 AndAlso Not goOptions.AlwaysChooseCatalog Then iCatalogID = Registry.GetKeyI("CatalogID", 0)
            ' LoadCatalog saves the current catalog first whenever CatalogID is set, and none is
            ' loaded yet.
            goOptions.CatalogID = 0
            ' If the catalog fails to load, the form closes and the button setup below is skipped.
            ' The Finally block still clears pbFormLoading.
            If Not LoadCatalog(iCatalogID) Then
                Close()
                Exit Sub
            End If

            ' Both buttons take their image and tooltip from the saved modes. For example, a
            ' RepeatMode of True shows "Repeat Mode [On]".
            btnRepeat.Image = If(goOptions.RepeatMode, My.Resources.Repeat_On_24x24, My.Resources.Repeat_Off_24x24)
            btnRepeat.ToolTipText = $"Repeat Mode [{If(goOptions.RepeatMode, "On", "Off")}]"
            btnShuffle.Image = If(goOptions.ShuffleMode, My.Resources.Shuffle_On_24x24, My.Resources.Shuffle_Off_24x24)
            btnShuffle.ToolTipText = $"Shuffle Mode [{If(goOptions.ShuffleMode, "On", "Off")}]"
            ' This runs after the catalog has loaded, so the buttons reflect its track count.
            SetButtonStates()

            goLog.StopProc()
        Catch ex As Exception
            goLog.StopProc("", ex)
            If gbIsIDE Then Stop
        Finally
            pbFormLoading = False
        End Try
    End Sub

#End Region

#Region " Player buttons "

    ''' <summary>
    ''' The one entry for the toolbar, keys, tray and menus: Play resumes a paused track or starts
    ''' the selected one, Next and Previous move through the list and history, Restart replays the
    ''' playing track.
    ''' </summary>
    Public Sub ControlButtonsClick(ByVal eButton As ToolbuttonIndexes)
        Try
            goLog.StartProc($"frmMain.ControlButtonsClick({eButton})")

            Select Case eButton
                ' The order decides what Play does. A paused track resumes through the Pause
                ' branch, a selected row starts that track, and otherwise Next picks one. Stopped
                ' with no tracks does nothing.
                Case ToolbuttonIndexes.Play
                    If goPlayer.State = Player.PlayStates.Paused Then
                        ControlButtonsClick(ToolbuttonIndexes.Pause)
                    ElseIf lvTracks.SelectedItems.Count > 0 Then
                        StartTrack(goTracks(lvTracks.SelectedItems(0).sID).Copy)
                    ElseIf goTracks.Count > 0 Then
                        ControlButtonsClick(ToolbuttonIndexes.Next)
                    End If

                Case ToolbuttonIndexes.Pause
                    ' Pause does nothing while stopped. The state is read after Pause() returns.
                    ' When paused, the blink timer runs and the position timer stops; when
                    ' resumed, the reverse happens, and the normal icon is restored because the
                    ' blink may have left the disabled image showing.
                    If goPlayer.State <> Player.PlayStates.Stopped Then
                        goPlayer.Pause()
                        tmrPauseIcon.Enabled = (goPlayer.State = Player.PlayStates.Paused)
                        tmrPosition.Enabled = Not tmrPauseIcon.Enabled
                        If Not tmrPauseIcon.Enabled Then btnPause.Image = My.Resources.Control_Pause_24x24
                        lblStatus.Text = If(tmrPauseIcon.Enabled, "Paused:", "Playing:")
                    End If

                Case ToolbuttonIndexes.Stop
                    StopTrack()

                Case ToolbuttonIndexes.Next
                    ' When there is no next track, playback stops rather than leaving the previous
                    ' state in place.
                    Dim oTrack As Track = GetNextTrack()
                    If oTrack Is Nothing Then
                        StopTrack()
                    Else
                        StartTrack(oTrack.Copy)
                    End If

                Case ToolbuttonIndexes.Previous
                    Dim oTrack As Track = GetPreviousTrack()
                    ' A previous track is started only when it exists and has an ID above zero.
                    If oTrack IsNot Nothing AndAlso oTrack.ID > 0 Then StartTrack(oTrack.Copy, True, False)

                Case ToolbuttonIndexes.Restart
                    If goTracks.PlayingTrack.ID > 0 Then StartTrack(goTracks.PlayingTrack.Copy, True, False)
            End Select

            ' Every branch ends here, so the enabled states match the player state the branch just
            ' produced.
            SetButtonStates()
            goLog.StopProc()
        Catch ex As Exception
            goLog.StopProc("", ex)
            If gbIsIDE Then Stop
        End Try
    End Sub

    ''' <summary>
    ''' Enables the player buttons and the position slider by the player state and the track count.
    ''' </summary>
    Public Sub SetButtonStates()
        ' Play stays enabled while something is active even if the list is empty. Previous needs a
        ' History count of two or more, so a single entry disables it.
        Dim bTracks As Boolean = goTracks.Count > 0
        Dim bActive As Boolean = goPlayer.State <> Player.PlayStates.Stopped

        btnPlay.Enabled = bTracks OrElse bActive
        btnPlay.Image = If(bActive, My.Resources.Control_Play_On_24x24, My.Resources.Control_Play_Off_24x24)
        btnPause.Enabled = bActive
        btnStop.Enabled = bActive
        btnNext.Enabled = bTracks
        btnPrevious.Enabled = goTracks.History.Count > 1
        slPosition.Enabled = bActive
    End Sub

#End Region

#Region " Import "

    ''' <summary>
    ''' Imports dropped or pasted files: folders are searched by the catalog's extensions, files
    ''' with one of them are taken as they are. The tracks go into the open playlist.
    ''' </summary>
    Private Sub ParseFileDrop(ByVal saFiles() As String)
        Try
            goLog.StartProc("frmMain.ParseFileDrop()")

            ' A Nothing array, such as a drop carrying no paths, imports nothing.
            If saFiles IsNot Nothing Then
                Dim oFiles As New List(Of String)
                ' Extensions are compared in lower case without the dot. For example, "Song.MP3"
                ' gives "mp3", which matches a list of "mp3,wma".
                Dim saExtensions() As String = goOptions.Extensions.ToLower.Split(","c)

                For Each sFile As String In saFiles
                    ' A folder is tested first, so its name is never checked against the
                    ' extensions. Its files come from SearchFolder instead.
                    If IO.Directory.Exists(sFile) Then
                        oFiles.AddRange(SearchFolder(sFile))
                    ElseIf saExtensions.Contains(IO.Path.GetExtension(sFile).TrimStart("."c).ToLower) Then
                        oFiles.Add(sFile)
                    End If
                Next

                ' The progress form is shown only when at least one file qualifies, and
                ' InsertTracks receives it to report on.
                If oFiles.Count > 0 Then
                    Dim oProgress As New frmProgress
                    oProgress.Show(Me)
                    ' Tracks go into the open playlist only while the Tracks play group is shown;
                    ' otherwise 0 is passed.
                    InsertTracks(oFiles, If(goTracks.PlayGroupID = PlayGroups.Tracks, goTracks.PlayListID, 0), False, oProgress)
                End If
            End If

            goLog.StopProc()
        Catch ex As Exception
            goLog.StopProc("", ex)
            If gbIsIDE Then Stop
        End Try
    End Sub

    Private Sub lvTracks_DragEnter(sender As Object, e As DragEventArgs) Handles lvTracks.DragEnter
        ' Only file drops get the Copy effect. Other data keeps the default effect and is not
        ' dropped.
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then e.Effect = DragDropEffects.Copy
    End Sub

    Private Sub lvTracks_DragDrop(sender As Object, e As DragEventArgs) Handles lvTracks.DragDrop
        ParseFileDrop(CType(e.Data.GetData(DataFormats.FileDrop), String()))
    End Sub

    Private Sub btnSearchForFiles_Click(sender As Object, e As EventArgs) Handles btnSearchForFiles.Click
        Dim sFolder As String = New Utility().SelectFolderDialog("SearchFolderMRU", $"Main/{goOptions.CatalogKey}")
        ' A zero-length folder result skips the search.
        If sFolder.Length > 0 Then SearchForTracks(sFolder)
    End Sub

#End Region

#Region " Lists "

    Private Sub lstPlaygroups_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstPlaygroups.SelectedIndexChanged
        ' LoadPlayLists sets the index itself while loading, with pbFormLoading raised.
        If pbFormLoading Then Exit Sub
        LoadPlayLists(CType(lstPlaygroups.SelectedIndex, PlayGroups), -1)
    End Sub

    ''' <summary>
    ''' Left loads the chosen playlist; right on a playlist (not "All Tracks") opens its menu.
    ''' Other code calls this with a Nothing sender.
    ''' </summary>
    Private Sub lvPlaylists_MouseUp(sender As Object, e As MouseEventArgs) Handles lvPlaylists.MouseUp
        Try
            ' With nothing selected, both buttons return here, so a click on empty space does
            ' nothing.
            If lvPlaylists.SelectedItems.Count = 0 Then Exit Sub

            If e.Button = MouseButtons.Left Then
                LoadPlayList(lvPlaylists.SelectedItems(0).ID, ListSortType.ArtistAlbumTrack)
            ElseIf e.Button = MouseButtons.Right AndAlso lvPlaylists.SelectedItems(0).Index > 0 Then
                ' A new menu is built on each right-click. Each item's Tag carries the
                ' LVPlaylistMenuItems value that lvPlaylistsContextMenu_Click switches on.
                Dim oMenu As New ContextMenuStrip With {.ImageScalingSize = New Size(24, 24), .RenderMode = ToolStripRenderMode.Professional, .Renderer = New Normeto.Graphics.ToolStripDropDownRenderer}
                ' Add Tracks is offered only in the Tracks play group, while Delete is always
                ' added.
                If goTracks.PlayGroupID = PlayGroups.Tracks Then
                    oMenu.Items.Add("Add Tracks", My.Resources.Playlist_Add_24x24, AddressOf lvPlaylistsContextMenu_Click).Tag = LVPlaylistMenuItems.AddTracks
                End If
                oMenu.Items.Add("Delete", My.Resources.Delete_24x24, AddressOf lvPlaylistsContextMenu_Click).Tag = LVPlaylistMenuItems.Delete
                oMenu.Show(lvPlaylists, e.Location)
            End If
        Catch ex As Exception
            goLog.StartStopProc("frmMain.lvPlaylists_MouseUp()", "", ex)
            If gbIsIDE Then Stop
        End Try
    End Sub

    Private Sub lvPlaylists_KeyUp(sender As Object, e As KeyEventArgs) Handles lvPlaylists.KeyUp
        Select Case e.KeyCode
            Case Keys.Delete : DeletePlaylist()
            Case Keys.Up, Keys.Down, Keys.PageUp, Keys.PageDown, Keys.Home, Keys.End
                ' Navigation keys go through the left-click path, so moving the selection with the
                ' keyboard loads the newly selected playlist.
                lvPlaylists_MouseUp(Nothing, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
        End Select
    End Sub

    ''' <summary>
    ''' Makes the first selected row the current track and shows the selection. Other code calls
    ''' this with a Nothing sender after changing the selection.
    ''' </summary>
    Private Sub lvTracks_MouseClick(sender As Object, e As MouseEventArgs) Handles lvTracks.MouseClick
        Try
            Dim iSelected As Integer = lvTracks.SelectedItems.Count

            If iSelected > 0 Then
                goTracks.CurrentTrack = goTracks(lvTracks.SelectedItems(0).sID).Copy
                ' The count is formatted with group separators, so 1 shows "1 track selected" and
                ' 1500 shows "1,500 tracks selected".
                StatusBar.Items(2).Text = $"{iSelected:N0} track{If(iSelected = 1, "", "s")} selected"

                ' The label shows the selection only while stopped. During playback it keeps
                ' showing the playing track.
                If goPlayer.State = Player.PlayStates.Stopped Then
                    lblStatus.Text = "Stopped:"
                    ' The artist prefix is added only when the artist is not empty. Ampersands are
                    ' doubled so the label shows them literally instead of as mnemonics; for
                    ' example, "Rock & Roll" stays as it is.
                    lblTrack.Text = String.Concat(If(goTracks.CurrentTrack.Artist.Length > 0, goTracks.CurrentTrack.Artist & " - ", ""), goTracks.CurrentTrack.Title).Replace("&", "&&")
                    lblTrack.Tag = goTracks.CurrentTrack.Album
                    ' Only X changes: the label is moved to sit just after lblStatus, whose text
                    ' width varies.
                    lblTrack.SetBounds(lblStatus.Bounds.Right + lblTrack.Margin.Left, 0, 0, 0, BoundsSpecified.X)
                    TrayIcon.Text = SetTrayIconTooltip(goTracks.CurrentTrack.Artist, goTracks.CurrentTrack.Title)
                End If
            Else
                StatusBar.Items(2).Text = ""
            End If

            ' Go-to is enabled only when playback is active and the current track's ID differs
            ' from the playing one.
            cmdGotoTrack.Enabled = goPlayer.State <> Player.PlayStates.Stopped AndAlso goTracks.CurrentTrack.ID <> goTracks.PlayingTrack.ID
            SetButtonStates()
        Catch ex As Exception
            goLog.StartStopProc("frmMain.lvTracks_MouseClick()", "", ex)
            If gbIsIDE Then Stop
        End Try
    End Sub

    Private Sub lvTracks_KeyUp(sender As Object, e As KeyEventArgs) Handles lvTracks.KeyUp
        ' Enter, Space and Delete are handled by Form_KeyUp; this only follows the keyboard
        ' selection.
        Select Case e.KeyCode
            Case Keys.Up, Keys.Down, Keys.PageUp, Keys.PageDown, Keys.Home, Keys.End
                ' The keyboard selection updates the current track and the status text in the same
                ' way as a click.
                lvTracks_MouseClick(Nothing, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
        End Select
    End Sub

    Private Sub lvTracks_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles lvTracks.MouseDoubleClick
        ' A left double-click starts the first selected row whatever the player state.
        If e.Button = MouseButtons.Left AndAlso lvTracks.SelectedItems.Count > 0 Then
            StartTrack(goTracks(lvTracks.SelectedItems(0).sID).Copy)
        End If
    End Sub

    Private Sub lvTracks_MouseUp(sender As Object, e As MouseEventArgs) Handles lvTracks.MouseUp
        If e.Button = MouseButtons.Right Then BuildLVTracksMenu(e)
    End Sub

    Private Sub cmdGotoTrack_Click(sender As Object, e As EventArgs) Handles cmdGotoTrack.Click
        If goTracks.PlayingTrack.ID > 0 Then
            ' After the playing row is focused, the current track equals the playing track, which
            ' is why the button is disabled just below.
            lvTracks.SetItemFocus(goTracks.PlayingTrack.Index, eControls.TrackView)
            goTracks.CurrentTrack = goTracks.PlayingTrack.Copy
        End If
        cmdGotoTrack.Enabled = False
    End Sub

#End Region

#Region " Toolbar "

    ''' <summary>
    ''' Adds the selected tracks to a playlist chosen or made in frmAdd2Playlist.
    ''' </summary>
    Private Sub btnAddToPlaylist_Click(sender As Object, e As EventArgs) Handles btnAddToPlaylist.Click
        Try
            goLog.StartProc("frmMain.btnAddToPlaylist_Click()")

            ' Without a selection, no dialog opens.
            If lvTracks.SelectedItems.Count > 0 Then
                Using oForm As New frmAdd2Playlist(ViewStates.Default, False) With {.Owner = Me, .StartPosition = FormStartPosition.CenterParent}
                    oForm.ShowDialog()

                    ' A PlaylistID of zero or less skips the inserts.
                    If oForm.PlaylistID > 0 Then
                        For Each oItem As TrackListViewItem In lvTracks.SelectedItems
                            ' Both parameters are added anew for each row, just before that row's
                            ' insert.
                            goDatabase.Parameters.Add("@PlaylistID", oForm.PlaylistID)
                            goDatabase.Parameters.Add("@TrackID", oItem.ID)
                            goDatabase.Execute("INSERT INTO PlaylistTracks_Map (PlaylistID,TrackID) VALUES (@PlaylistID,@TrackID)")
                        Next

                        ' Navigate opens the chosen playlist in the Tracks group. Otherwise, an
                        ' open Tracks group is reloaded with -1 so it reflects the additions.
                        If oForm.Navigate Then
                            LoadPlayLists(PlayGroups.Tracks, oForm.PlaylistID)
                        ElseIf goTracks.PlayGroupID = PlayGroups.Tracks Then
                            LoadPlayLists(PlayGroups.Tracks, -1)
                        End If
                    End If
                End Using
            End If

            goLog.StopProc()
        Catch ex As Exception
            goLog.StopProc("", ex)
            If gbIsIDE Then Stop
        End Try
    End Sub

    ''' <summary>
    ''' Opens the options; after OK the catalog menu, tray menu, IDs and row colours follow them.
    ''' </summary>
    Private Sub btnOptions_Click(sender As Object, e As EventArgs) Handles btnOptions.Click
        Try
            goLog.StartProc("frmMain.btnOptions_Click()")

            Using oOptions As New frmOptions With {.Owner = Me}
                ' Only OK applies the changes. Cancel leaves the menus and the list untouched.
                If oOptions.ShowDialog() = DialogResult.OK Then
                    BuildCatalogMenu(True)
                    ' The registry value is read with pbMinimizeToTray as its default.
                    TrayIcon.Visible = Registry.GetKeyB("MinimizeToTray", pbMinimizeToTray, "Main", BaseKeys.ApplicationForms)
                    lvTracks.ShowID = oOptions.LVShowIDs
                    ' The current playlist is reloaded, sorted as a left click sorts it, so the
                    ' new ID setting and row colours take effect.
                    LoadPlayList(goTracks.PlayListID, ListSortType.ArtistAlbumTrack)
                End If
            End Using

            goLog.StopProc()
        Catch ex As Exception
            goLog.StopProc("", ex)
            If gbIsIDE Then Stop
        End Try
    End Sub

#End Region

End Class
