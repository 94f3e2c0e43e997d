' Carries out the track list's context-menu actions on the main form. These actions toggle the
' loop and next-track marks, mark rows played or bookmarked, jump to the current track's artist,
' album or genre playlist, open its folder, paste files, start lyric or tablature web searches,
' and manage bookmarks. All of them share the goTracks collection (CurrentTrack, LoopTrack,
' NextTrack, Bookmarks and the running counts), repaint rows through ColorListviewItem and
' GetTrackColor, and persist flag changes with UPDATE statements through goDatabase. Every method
' except the bookmark viewer wraps its work in goLog.StartProc and StopProc, and a failure goes to
' StopProc instead of propagating. Several actions read CurrentTrack while painting
' lvTracks.SelectedItems(0), so they expect the current track to be the first selected row.
Imports Normeto.Controls
Imports Normeto.Audio
Imports Normeto.Database
Imports Normeto.CDDB
Imports Normeto.Debugging
Imports Normeto.Slider
Imports System.Text

Partial Public Class frmMain
    Inherits Normeto.Inherits.Forms.FormBase

#Region "Controls"

#End Region

#Region "Delegates"
#End Region

#Region "Context Menu"

    ''' <summary>
    ''' Toggles the loop mark. If iID is already the loop track, the mark is cleared and the
    ''' selected row gets its normal color back. Otherwise any earlier loop track's row is repainted
    ''' normally, CurrentTrack becomes the loop track, and the selected row is painted with
    ''' LoopColor.
    ''' </summary>
    <DebuggerStepThrough()> _
    Private Sub LVTracksMenuItemsSetLoopTrack(ByVal iID As Integer)

        Try

            'Components Log
            goLog.StartProc(String.Format("frmMain_ContextMenu.LVTracksMenuItemsLoopTrack({0})", iID))

            If iID = goTracks.LoopTrack.ID Then
                goTracks.LoopTrack = Nothing
                ColorListviewItem(CType(lvTracks.SelectedItems(0), ListViewItem).Index, GetTrackColor(iID), False, False)
            Else
                ' The old row is repainted only while its key is still in goTracks, so a stale
                ' loop track has no row index left to repaint.
                If goTracks.ContainsKey(goTracks.LoopTrack.sID) Then
                    ' Index and ID must be read before LoopTrack is cleared two lines below. iID
                    ' is overwritten here because the new mark comes from CurrentTrack, not from
                    ' the parameter.
                    Dim iIndex As Integer = goTracks.LoopTrack.Index
                    iID = goTracks.LoopTrack.ID
                    goTracks.LoopTrack = Nothing
                    ColorListviewItem(iIndex, GetTrackColor(iID), False, False)
                End If
                ' The new mark is set from CurrentTrack rather than from iID, so the right track
                ' is marked only when the menu was opened on the current row.
                goTracks.LoopTrack = goTracks.CurrentTrack.Copy
                ColorListviewItem(CType(lvTracks.SelectedItems(0), ListViewItem).Index, goOptions.LoopColor, True, False)
            End If

            goLog.StopProc("", Nothing, ErrorState.None, True)

        Catch oEX As Exception
            ' Exceptions are not rethrown; passing them to StopProc closes the log entry on the
            ' failure path too, and the debugger breaks only when gbIsIDE is set.
            goLog.StopProc("", oEX, ErrorState.None, True)
            If gbIsIDE Then System.Diagnostics.Debugger.Break()
        End Try

    End Sub

    ''' <summary>
    ''' Toggles the played flag of every selected row, then writes the new flag for all of them in
    ''' one UPDATE and refreshes the remaining-tracks count in the status bar.
    ''' </summary>
    <DebuggerStepThrough()> _
    Private Sub LVTracksMenuItemsMarkAsPlayed()

        Dim bPlayed As Boolean
        Dim sTracks As String

        Try

            goLog.StartProc("frmMain_ContextMenu.LVTracksMenuItemsMarkAsPlayed()")

            If lvTracks.SelectedItems.Count > 0 Then

                ' The first selected row decides the new state for the whole selection. For
                ' example, if the first row is unplayed and three rows are selected, all three
                ' become played and UnplayedCount drops by one for each row that was unplayed.
                bPlayed = Not goTracks(lvTracks.SelectedItems(0).sID).Played
                ' Collects the selected IDs as a comma-separated list for the IN clause; for IDs 4
                ' and 9 it ends as "4,9," and TrimEnd below leaves "4,9".
                sTracks = ""

                For Each Item As TrackListViewItem In lvTracks.SelectedItems
                    ' The counter moves only when a row's flag actually changes, so rows that
                    ' already had the new state don't skew UnplayedCount.
                    If goTracks(Item.sID).Played <> bPlayed Then goTracks.UnplayedCount += If(bPlayed, -1, 1)
                    goTracks(Item.sID).Played = bPlayed
                    ColorListviewItem(Item.Index, GetTrackColor(Item.ID), False, False)
                    sTracks &= Item.sID & ","
                Next

                ' Convert.ToByte turns True into 1 and False into 0, and Modified is stamped with
                ' the current time through SQLDate. The statement is skipped entirely when nothing
                ' is selected.
                goDatabase.Execute(String.Format("UPDATE Tracks SET Played={0}, Modified={1} WHERE TrackID IN ({2});", Convert.ToByte(bPlayed).ToString, goDatabase.SQLDate(Date.Now), sTracks.TrimEnd(","c)))
            End If

            ' Runs even with no selection. For example, a count of 1 shows "1 track remaining" and
            ' 1234 shows "1,234 tracks remaining", with the group separator taken from the current
            ' culture.
            Me.StatusBar.Items(3).Text = String.Format("{0} track{1} remaining", goTracks.UnplayedCount.ToString("N0"), If(goTracks.UnplayedCount = 1, "", "s"))

            goLog.StopProc("", Nothing, ErrorState.None, True)

        Catch oEX As Exception
            goLog.StopProc("", oEX, ErrorState.None, True)
            If gbIsIDE Then System.Diagnostics.Debugger.Break()
        End Try

    End Sub

    ''' <summary>
    ''' Switches the play-group list to entry 1, finds the playlist row whose ID equals the current
    ''' track's ArtistID, and loads it by simulating a mouse-up. It then scrolls to the same track
    ''' in the reloaded track list and simulates a click on that list.
    ''' </summary>
    <DebuggerStepThrough()> _
    Private Sub LVTracksMenuItemsOpenArtistPlaylist()

        Dim oTrack As Track

        Try

            goLog.StartProc("frmMain_ContextMenu.LVTracksMenuItemsOpenArtistPlaylist()")

            ' The track is captured before the play group changes, because the simulated handler
            ' calls below run while the lists are reloaded.
            oTrack = goTracks.CurrentTrack.Copy

            'Go to the artist playlist
            If lstPlaygroups.SelectedIndex <> 1 Then
                lstPlaygroups.SelectedIndex = 1
            End If

            'Move To Selected Track
            For Each Item As PKListViewItem In lvPlaylists.Items
                If CType(Item, PKListViewItem).ID = oTrack.ArtistID Then
                    Item.Selected = True
                    ' The handler is called directly with a Nothing sender and a synthetic
                    ' left-button event at 0,0, so it must not depend on either value.
                    Me.lvPlaylists_MouseUp(Nothing, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))

                    lvPlaylists.SetItemFocus(Item, 3, False)

                    ' The track is focused only if its key is in the newly loaded list, but the
                    ' click handler still runs whenever the list has rows.
                    If lvTracks.Items.Count > 0 Then
                        If lvTracks.Items.ContainsKey(oTrack.sID) Then
                            lvTracks.SetItemFocus(lvTracks.Items(oTrack.sID), 3, False)
                        End If
                        Me.lvTracks_MouseClick(Nothing, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
                    End If

                    ' Only the first playlist row with a matching ID is used.
                    Exit For
                End If
            Next

            goLog.StopProc("", Nothing, ErrorState.None, True)

        Catch oEX As Exception
            goLog.StopProc("", oEX, ErrorState.None, True)
            If gbIsIDE Then System.Diagnostics.Debugger.Break()
        End Try
    End Sub

    ''' <summary>
    ''' Same steps as the artist jump, but on play-group entry 2, matching the playlist ID against
    ''' the current track's AlbumID.
    ''' </summary>
    <DebuggerStepThrough()> _
    Private Sub LVTracksMenuItemsOpenAlbumPlaylist()

        Dim oTrack As Track

        Try

            goLog.StartProc("frmMain_ContextMenu.LVTracksMenuItemsOpenAlbumPlaylist()")

            oTrack = goTracks.CurrentTrack.Copy

            'Go to the album playlist
            If lstPlaygroups.SelectedIndex <> 2 Then
                lstPlaygroups.SelectedIndex = 2
            End If

            'Move To Selected Track
            For Each Item As PKListViewItem In lvPlaylists.Items
                ' Matches album playlists by AlbumID; the rest mirrors the artist jump, including
                ' the simulated mouse-up and click.
                If CType(Item, PKListViewItem).ID = oTrack.AlbumID Then
                    Item.Selected = True
                    Me.lvPlaylists_MouseUp(Nothing, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))

                    lvPlaylists.SetItemFocus(Item, 3, False)

                    If lvTracks.Items.Count > 0 Then
                        If lvTracks.Items.ContainsKey(oTrack.sID) Then
                            lvTracks.SetItemFocus(lvTracks.Items(oTrack.sID), 3, False)
                        End If
                        Me.lvTracks_MouseClick(Nothing, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
                    End If

                    Exit For
                End If
            Next

            goLog.StopProc("", Nothing, ErrorState.None, True)

        Catch oEX As Exception
            goLog.StopProc("", oEX, ErrorState.None, True)
            If gbIsIDE Then System.Diagnostics.Debugger.Break()
        End Try
    End Sub

    ''' <summary>
    ''' Same steps as the artist jump, but on play-group entry 3, matching the playlist ID against
    ''' the current track's GenreID.
    ''' </summary>
    <DebuggerStepThrough()> _
    Private Sub LVTracksMenuItemsOpenGenrePlaylist()

        Dim oTrack As Track

        Try

            goLog.StartProc("frmMain_ContextMenu.LVTracksMenuItemsOpenGenrePlaylist()")

            oTrack = goTracks.CurrentTrack.Copy

            'Go to the genre playlist
            If lstPlaygroups.SelectedIndex <> 3 Then
                lstPlaygroups.SelectedIndex = 3
            End If

            'Move To Selected Track
            For Each Item As PKListViewItem In lvPlaylists.Items
                ' Matches genre playlists by GenreID; if no row matches, the play group still
                ' changes but nothing is selected.
                If CType(Item, PKListViewItem).ID = oTrack.GenreID Then
                    Item.Selected = True
                    Me.lvPlaylists_MouseUp(Nothing, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))

                    lvPlaylists.SetItemFocus(Item, 3, False)

                    If lvTracks.Items.Count > 0 Then
                        If lvTracks.Items.ContainsKey(oTrack.sID) Then
                            lvTracks.SetItemFocus(lvTracks.Items(oTrack.sID), 3, False)
                        End If
                        Me.lvTracks_MouseClick(Nothing, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
                    End If

                    Exit For
                End If
            Next

            goLog.StopProc("", Nothing, ErrorState.None, True)

        Catch oEX As Exception
            goLog.StopProc("", oEX, ErrorState.None, True)
            If gbIsIDE Then System.Diagnostics.Debugger.Break()
        End Try
    End Sub

    ''' <summary>
    ''' Opens the file location of the current track, not necessarily the right-clicked row, through
    ''' Utility.OpenExplorerToFile.
    ''' </summary>
    <DebuggerStepThrough()> _
    Private Sub LVTracksMenuItemsOpenFolder()

        Try

            'Components Log
            goLog.StartProc("frmMain_ContextMenu.LVTracksMenuItemsOpenFolder()")

            Call New Utility().OpenExplorerToFile(goTracks.CurrentTrack.FileName)

            goLog.StopProc("", Nothing, ErrorState.None, True)

        Catch oEX As Exception
            goLog.StopProc("", oEX, ErrorState.None, True)
            If gbIsIDE Then System.Diagnostics.Debugger.Break()
        End Try

    End Sub

    ''' <summary>
    ''' Feeds the file list currently on the clipboard into ParseFileDrop, which takes the paths as
    ''' a String array.
    ''' </summary>
    <DebuggerStepThrough()> _
    Private Sub LVTracksMenuItemsPaste()

        Try

            'Components Log
            goLog.StartProc("frmMain_ContextMenu.LVTracksMenuItemsPaste()")

            ' A clipboard without file-list data yields Nothing here, which is passed on as is. The
            ' list is a String() or, as SetFileDropList leaves it under Mono, a StringCollection.
            ParseFileDrop(CType(Clipboard.GetDataObject.GetData(DataFormats.FileDrop), IEnumerable)?.Cast(Of String).ToArray)

            goLog.StopProc("", Nothing, ErrorState.None, True)

        Catch oEX As Exception
            goLog.StopProc("", oEX, ErrorState.None, True)
            If gbIsIDE Then System.Diagnostics.Debugger.Break()
        End Try

    End Sub

    ''' <summary>
    ''' Builds a lyrics search URL from the SearchLyricsURL template and starts it as a process. An
    ''' empty template does nothing apart from logging.
    ''' </summary>
    <DebuggerStepThrough()> _
    Private Sub LVTracksMenuItemsSearchForLyrics()

        Try

            Dim sSearchURL As String
            Dim oTrack As Track

            Const sTAG_ARTIST As String = "[ARTIST]"
            Const sTAG_ALBUM As String = "[ALBUM]"
            Const sTAG_TITLE As String = "[TITLE]"

            'Components Log
            goLog.StartProc("frmMain_ContextMenu.LVTracksMenuItemsSearchForLyrics()")

            ' Placeholders not present in the template are simply left alone by Replace, so a
            ' template may use any subset of the three tags.
            sSearchURL = goOptions.SearchLyricsURL

            If sSearchURL.Length > 0 Then
                Using oProcess As New Process()
                    oTrack = goTracks.CurrentTrack

                    ' Spaces become '+' and other reserved characters are percent-escaped. Tags are matched
                    ' case-sensitively. For example, "[ARTIST]" with "Pink Floyd" becomes
                    ' "Pink+Floyd".
                    sSearchURL = sSearchURL.Replace(sTAG_ARTIST, Uri.EscapeDataString(oTrack.Artist).Replace("%20", "+"))
                    ' If Artist, Album or Title is Nothing, Uri.EscapeDataString throws, the catch
                    ' logs it, and no process starts.
                    sSearchURL = sSearchURL.Replace(sTAG_ALBUM, Uri.EscapeDataString(oTrack.Album).Replace("%20", "+"))
                    sSearchURL = sSearchURL.Replace(sTAG_TITLE, Uri.EscapeDataString(oTrack.Title).Replace("%20", "+"))

                    oTrack = Nothing

                    ' The final URL is logged before launch, so the exact address passed to the
                    ' process can be checked in the log.
                    goLog.Post("Search string", sSearchURL, Nothing)

                    With oProcess
                        ' The whole URL is the FileName, so what opens depends on how the system
                        ' handles that address. Disposing the Process object at the end of Using
                        ' does not end the started program.
                        .StartInfo.FileName = sSearchURL
                        .StartInfo.WindowStyle = ProcessWindowStyle.Normal
                        .Start()
                    End With
                End Using

            End If

            'End Components Log
            goLog.StopProc("", Nothing, ErrorState.None, True)

        Catch oEX As Exception
            goLog.StopProc("", oEX, ErrorState.None, True)
            If gbIsIDE Then System.Diagnostics.Debugger.Break()
        End Try

    End Sub

    ''' <summary>
    ''' Same placeholder substitution and launch as the lyrics search, driven by the SearchTabURL
    ''' option instead.
    ''' </summary>
    <DebuggerStepThrough()> _
    Private Sub LVTracksMenuItemsSearchForTablature()

        Try

            Dim sSearchURL As String
            Dim oTrack As Track

            Const sTAG_ARTIST As String = "[ARTIST]"
            Const sTAG_ALBUM As String = "[ALBUM]"
            Const sTAG_TITLE As String = "[TITLE]"

            'Components Log
            goLog.StartProc("frmMain_ContextMenu.LVTracksMenuItemsSearchForTablature()")

            sSearchURL = goOptions.SearchTabURL

            ' An empty tablature template skips the launch; the log entry is still closed below.
            If sSearchURL.Length > 0 Then
                Using oProcess As New Process()
                    oTrack = goTracks.CurrentTrack

                    With oTrack
                        sSearchURL = sSearchURL.Replace(sTAG_ARTIST, Uri.EscapeDataString(.Artist).Replace("%20", "+"))
                        sSearchURL = sSearchURL.Replace(sTAG_ALBUM, Uri.EscapeDataString(.Album).Replace("%20", "+"))
                        sSearchURL = sSearchURL.Replace(sTAG_TITLE, Uri.EscapeDataString(.Title).Replace("%20", "+"))
                    End With

                    oTrack = Nothing

                    goLog.Post("Search string", sSearchURL, Nothing)

                    With oProcess
                        .StartInfo.FileName = sSearchURL
                        .StartInfo.WindowStyle = ProcessWindowStyle.Normal
                        .Start()
                    End With
                End Using

            End If

            'End Components Log
            goLog.StopProc("", Nothing, ErrorState.None, True)

        Catch oEX As Exception
            goLog.StopProc("", oEX, ErrorState.None, True)
            If gbIsIDE Then System.Diagnostics.Debugger.Break()
        End Try

    End Sub

    ''' <summary>
    ''' Toggles the next-track mark with the same steps as the loop toggle, using NextTrack and
    ''' NextColor in place of LoopTrack and LoopColor.
    ''' </summary>
    <DebuggerStepThrough()> _
    Private Sub LVTracksMenuItemsSetNextTrack(ByVal iID As Integer)

        Try

            goLog.StartProc(String.Format("frmMain_ContextMenu.({0})", iID))

            If iID = goTracks.NextTrack.ID Then
                goTracks.NextTrack = Nothing
                ColorListviewItem(CType(lvTracks.SelectedItems(0), ListViewItem).Index, GetTrackColor(iID), False, False)
            Else
                ' As with the loop mark, the previous next-track row is repainted only while its
                ' key is still in goTracks, and its Index and ID are read before it is cleared.
                If goTracks.ContainsKey(goTracks.NextTrack.sID) Then
                    Dim iIndex As Integer = goTracks.NextTrack.Index
                    iID = goTracks.NextTrack.ID
                    goTracks.NextTrack = Nothing
                    ColorListviewItem(iIndex, GetTrackColor(iID), False, False)
                End If
                ' The mark comes from CurrentTrack, and the first selected row gets NextColor.
                goTracks.NextTrack = goTracks.CurrentTrack.Copy
                ColorListviewItem(CType(lvTracks.SelectedItems(0), ListViewItem).Index, goOptions.NextColor, True, False)
            End If

            goLog.StopProc("", Nothing, ErrorState.None, True)

        Catch oEX As Exception
            goLog.StopProc("", oEX, ErrorState.None, True)
            If gbIsIDE Then System.Diagnostics.Debugger.Break()
        End Try

    End Sub

    ''' <summary>
    ''' Dispatches the bookmark submenu by the clicked item's Tag, cast to
    ''' LVTracksBookmarkMenuItems. A value outside the six cases does nothing, and a Tag that cannot
    ''' be converted throws and is logged.
    ''' </summary>
    <DebuggerStepThrough()> _
    Private Sub lvTracksContextMenuBookmark_Click(sender As Object, e As EventArgs)

        Try

            goLog.StartProc("frmMain_ContextMenu.lvTracksContextMenuBookmark_Click()")

            Select Case CType(CType(sender, ToolStripItem).Tag, LVTracksBookmarkMenuItems)
                Case LVTracksBookmarkMenuItems.Bookmark
                    LVTracksMenuItemsBookmark()
                Case LVTracksBookmarkMenuItems.Add2Playlist
                    LVTracksMenuItemsBookmarkAdd2Playlist()
                Case LVTracksBookmarkMenuItems.ClearAll
                    LVTracksMenuItemsBookmarkClearAll()
                Case LVTracksBookmarkMenuItems.Delete
                    LVTracksMenuItemsBookmarkDelete()
                Case LVTracksBookmarkMenuItems.Highlight
                    LVTracksMenuItemsBookmarkHighlight()
                Case LVTracksBookmarkMenuItems.View
                    LVTracksMenuItemsBookmarkView()
            End Select

            goLog.StopProc("", Nothing, ErrorState.None, True)

        Catch oEX As Exception
            goLog.StopProc("", oEX, ErrorState.None, True)
            If gbIsIDE Then System.Diagnostics.Debugger.Break()
        End Try

    End Sub

    ''' <summary>
    ''' Toggles the bookmark flag of the selected rows, saves it in one UPDATE, and then notifies
    ''' any subscriber of Bookmarks_BookmarkedHandler.
    ''' </summary>
    <DebuggerStepThrough()> _
    Private Sub LVTracksMenuItemsBookmark()

        Dim bBookmarked As Boolean
        Dim sTracks As String

        Try

            goLog.StartProc("frmMain_ContextMenu.LVTracksMenuItemsBookmark()")

            If lvTracks.SelectedItems.Count > 0 Then

                ' Same toggle rule as marking played: the first selected row decides, and
                ' BookmarkCount moves by one per selected row whose state changes.
                bBookmarked = Not goTracks(lvTracks.SelectedItems(0).sID).Bookmarked
                sTracks = ""

                For Each Item As TrackListViewItem In lvTracks.SelectedItems
                    ' Bookmarking adds one and unbookmarking subtracts one, and only for rows
                    ' whose flag really changes.
                    If goTracks(Item.sID).Bookmarked <> bBookmarked Then goTracks.BookmarkCount += If(bBookmarked, 1, -1)
                    goTracks(Item.sID).Bookmarked = bBookmarked
                    ColorListviewItem(Item.Index, GetTrackColor(Item.ID), False, False)
                    sTracks &= Item.sID & ","
                Next

                goDatabase.Execute(String.Format("UPDATE Tracks SET Bookmarked={0}, Modified={1} WHERE TrackID IN ({2});", Convert.ToByte(bBookmarked).ToString, goDatabase.SQLDate(Date.Now), sTracks.TrimEnd(","c)))
            End If

            ' The handler is invoked even when nothing was selected and no UPDATE ran.
            If Bookmarks_BookmarkedHandler IsNot Nothing Then
                Bookmarks_BookmarkedHandler.Invoke()
            End If

            goLog.StopProc("", Nothing, ErrorState.None, True)

        Catch oEX As Exception
            goLog.StopProc("", oEX, ErrorState.None, True)
            If gbIsIDE Then System.Diagnostics.Debugger.Break()
        End Try

    End Sub

    ''' <summary>
    ''' Shows the add-to-playlist dialog modally. When a playlist is picked, every bookmarked track
    ''' in goTracks, not just the selection, is inserted into PlaylistTracks_Map, and then the
    ''' playlist list may be reloaded.
    ''' </summary>
    Private Sub LVTracksMenuItemsBookmarkAdd2Playlist()

        Dim oForm As frmAdd2Playlist = Nothing
        Dim oPlaylist As StringBuilder

        Try

            'Components Log
            goLog.StartProc("frmMain_ContextMenu.LVTracksMenuItemsBookmarkAdd2Playlist()")

            'Create the dialog
            oForm = New frmAdd2Playlist(ViewStates.Default, False)
            oForm.Owner = Me
            oForm.StartPosition = FormStartPosition.CenterParent
            oForm.ShowDialog()

            'They selected a playlist
            If oForm.PlaylistID > 0 Then

                'Create the query to update the database
                oPlaylist = New StringBuilder

                ' Each bookmarked track adds one INSERT followed by "|"; for playlist 7 and tracks
                ' 3 and 5 the text becomes two INSERTs joined by "|" once the trailing one is
                ' trimmed.
                For Each Track As Track In goTracks
                    If Track.Bookmarked Then
                        oPlaylist.Append(String.Format( _
                                "INSERT INTO PlaylistTracks_Map (PlaylistID,TrackID) VALUES ({0},{1})|", _
                               oForm.PlaylistID, _
                               Track.sID _
                        ))
                    End If
                Next

                'Update the database
                If oPlaylist.ToString.Length > 0 Then
                    ' The joined statements go to goDatabase.Execute as a single string, and the
                    ' call is skipped when no track is bookmarked.
                    goDatabase.Execute(oPlaylist.ToString.TrimEnd("|"c))
                End If

                'Navigate to the playlist
                If oForm.Navigate And oForm.PlaylistID <> -1 Then
                    'Load the new playlist
                    Me.LoadPlayLists(PlayGroups.Tracks, oForm.PlaylistID)
                Else
                    ' Without navigation, the list is reloaded only when the active play group ID
                    ' is 0.
                    If goTracks.PlayGroupID = 0 Then
                        Me.LoadPlayLists(PlayGroups.Tracks, -1)
                    End If
                End If

            End If

            ' The dialog is disposed and cleared on the normal path so the Finally block doesn't
            ' dispose it again; if anything fails, Finally disposes it instead.
            oForm.Dispose()
            oForm = Nothing

            'End Components Log
            goLog.StopProc("", Nothing, ErrorState.None, True)

        Catch oEX As Exception
            goLog.StopProc("", oEX, ErrorState.None, True)
            If gbIsIDE Then System.Diagnostics.Debugger.Break()
        Finally
            If oForm IsNot Nothing Then oForm.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Removes every bookmark: it clears each track's flag, repaints rows shown in the list,
    ''' empties the Bookmarks collection, zeroes the counter, and resets the flag in the database
    ''' for the current catalog.
    ''' </summary>
    <DebuggerStepThrough()> _
    Private Sub LVTracksMenuItemsBookmarkClearAll()

        Try

            goLog.StartProc("frmMain_ContextMenu.LVTracksMenuItemsBookmarkClearAll()")

            ' The loop changes flags on the goTracks entries while only reading Bookmarks, which
            ' is cleared after the loop so the enumeration stays valid.
            For Each oTrack As Track In goTracks.Bookmarks.Values
                goTracks(oTrack.sID).Bookmarked = False
                If lvTracks.Items.ContainsKey(oTrack.sID) Then
                    ' The row to repaint is found by the bookmark's stored Index, but only after
                    ' ContainsKey confirms the track is in the current list.
                    ColorListviewItem(CType(oTrack, Track).Index, GetTrackColor(CType(oTrack, Track).ID), False, False)
                End If
            Next oTrack

            goTracks.Bookmarks.Clear()
            goTracks.BookmarkCount = 0

            ' The UPDATE covers every bookmarked track in the catalog, including tracks not loaded
            ' in the list.
            goDatabase.Execute(String.Format( _
                "UPDATE Tracks SET Bookmarked = 0, Modified = {0} WHERE CatalogID = {1} AND Bookmarked = 1", _
                goDatabase.SQLDate(Date.Now), _
                goOptions.CatalogID.ToString _
            ))

            ' Bookmark viewers are told through the track-deleted handler, the same notice the
            ' bookmark delete action sends.
            If Bookmarks_TrackDeletedHandler IsNot Nothing Then
                Bookmarks_TrackDeletedHandler.Invoke()
            End If

            goLog.StopProc("", Nothing, ErrorState.None, True)

        Catch oEX As Exception
            goLog.StopProc("", oEX, ErrorState.None, True)
            If gbIsIDE Then System.Diagnostics.Debugger.Break()
        End Try

    End Sub

    ''' <summary>
    ''' Deletes the bookmarked tracks shown in the list. It replaces the selection with those rows,
    ''' hands them to DeleteFromPlaylist, notifies bookmark viewers, and then simulates a click to
    ''' refresh.
    ''' </summary>
    <DebuggerStepThrough()> _
    Private Sub LVTracksMenuItemsBookmarkDelete()

        Try

            Dim oTrack As Track

            goLog.StartProc("frmMain_ContextMenu.LVTracksMenuItemsBookmarkDelete()")

            ' The old selection is dropped first so DeleteFromPlaylist acts only on bookmarked
            ' rows; bookmarks not in the current list are left untouched.
            lvTracks.SelectedItems.Clear()

            'Locate selected tracks and select them in the listview
            For Each oTrack In goTracks.Bookmarks.Values
                If lvTracks.Items.ContainsKey(oTrack.sID) Then
                    lvTracks.Items(oTrack.sID).Selected = True
                End If
            Next oTrack

            ' The Shift key state at the moment of the call is passed through as the first
            ' argument.
            DeleteFromPlaylist(My.Computer.Keyboard.ShiftKeyDown, False)

            If Bookmarks_TrackDeletedHandler IsNot Nothing Then
                Bookmarks_TrackDeletedHandler.Invoke()
            End If

            ' This synthetic click uses a click count of 0, unlike the jump actions, which pass 1.
            lvTracks_MouseClick(Nothing, New MouseEventArgs(MouseButtons.Left, 0, 0, 0, 0))

            goLog.StopProc("", Nothing, ErrorState.None, True)

        Catch oEX As Exception
            goLog.StopProc("", oEX, ErrorState.None, True)
            If gbIsIDE Then System.Diagnostics.Debugger.Break()
        End Try

    End Sub

    ''' <summary>
    ''' Replaces the current selection with the bookmarked tracks that are present in the list,
    ''' leaving everything else unselected.
    ''' </summary>
    <DebuggerStepThrough()> _
    Private Sub LVTracksMenuItemsBookmarkHighlight()

        Try

            Dim oTrack As Track

            goLog.StartProc("frmMain_ContextMenu.LVTracksMenuItemsBookmarkHighlight()")

            lvTracks.SelectedItems.Clear()

            For Each oTrack In goTracks.Bookmarks.Values
                If lvTracks.Items.ContainsKey(oTrack.sID) Then
                    lvTracks.Items(oTrack.sID).Selected = True
                End If
            Next oTrack

            goLog.StopProc("", Nothing, ErrorState.None, True)

        Catch oEX As Exception
            goLog.StopProc("", oEX, ErrorState.None, True)
            If gbIsIDE Then System.Diagnostics.Debugger.Break()
        End Try

    End Sub

    ''' <summary>
    ''' Shows the bookmarks window through its default form instance without blocking, and without
    ''' the logging wrapper the other actions use.
    ''' </summary>
    <DebuggerStepThrough()> _
    Private Sub LVTracksMenuItemsBookmarkView()
        frmBookmarks.Show()
    End Sub

#End Region

End Class
