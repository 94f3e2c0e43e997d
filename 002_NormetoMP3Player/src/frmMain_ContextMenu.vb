' Builds and shows the right-click menu for the track list view, then carries out the chosen
' action. The menu is rebuilt on every call from the current selection, the state of goTracks
' (played, next, loop, QuickQueue, bookmarks), the options and the clipboard. Each action item
' carries an LVTracksMenuItems value in its Tag, and lvTracksContextMenu_Click switches on that
' value to call one method per action; QuickQueue and bookmark items go to their own handlers. The
' strip and its private font are disposed after it closes, through the Closed handler. Delete and
' Exclude follow one pattern: note whether the playing track is selected, remove the rows, then
' skip ahead or re-run the list's click handling.
Imports System
Imports System.Security.Permissions
Imports System.Windows
Imports System.Windows.Forms
Imports System.Math


Imports Normeto.Controls
Imports Normeto.Debugging
Imports Normeto.Debugging.ErrorState
Imports Normeto.Genres
Imports Normeto.Graphics
Imports Normeto.IO.FileReaders.ID3
Imports Normeto.SQLServer
Imports Normeto.Extensions
Imports Normeto.Sockets
Imports Normeto.Validation
Imports Normeto.Windows

Imports Normeto.Audio.Player

Partial Public Class frmMain
    Inherits Normeto.[Inherits].Forms.FormBase

#Region " Private Methods "
#Region " Track Listview Context Menu "
    ''' <summary>
    ''' Creates a new ContextMenuStrip on every right-click and shows it at the mouse point, given
    ''' in lvTracks coordinates. The font is a new copy of the form's font, so lvTracksMenu_Closed
    ''' can dispose it without disposing the form's own Font. Items with a Tag route to a click
    ''' handler. Info rows have no handler, so clicking them does nothing.
    ''' </summary>
    <DebuggerStepThrough()>
    Private Sub BuildLVTracksMenu(e As MouseEventArgs)

        'Build the base context menu object
        Dim cmList As New ContextMenuStrip() With {
            .Font = New Font(Font.FontFamily, Font.Size),
            .ImageScalingSize = New System.Drawing.Size(24, 24),
            .RenderMode = ToolStripRenderMode.Professional,
            .Renderer = New ToolStripDropDownRenderer() With {.TextColor = Color.LightGray}}
        ' The submenu holders are created up front so the Finally block can release them on every
        ' path. Each is added to the strip only when its section's condition holds.
        Dim tsdiQuickQueue As New ToolStripMenuItem
        Dim tsdiBookmarks As New ToolStripMenuItem
        Dim tsdiApplication As New ToolStripMenuItem
        Dim tsdiCurrentTrack As New ToolStripMenuItem
        Dim tsdiPlayingTrack As New ToolStripMenuItem
        Dim tsdiLoopTrack As New ToolStripMenuItem
        Dim tsdiNextTrack As New ToolStripMenuItem
        Try

            ' Every StartProc here is matched by a StopProc, on both the success path and the
            ' Catch path.
            goLog.StartProc("frmMain_ContextMenu.BuildLVTracksMenu()")

            ' This separator is used once, in the bookmark submenu. The second separator there is
            ' a new instance, because one item can belong to only one item collection at a time.
            Dim oTSSRenderer = New ToolStripSeparatorRenderer

            'Determine number of tracks selected for context menu selection
            Dim iSelectedTracks As Integer = lvTracks.SelectedItems.Count()

            'if we have tracks selected
            If (iSelectedTracks > 0) Then

                ' Only the first selected row supplies the ID. With several rows selected, the
                ' bookmark icon, QuickQueue check and play info all describe that first track. sID
                ' is the string key used for goTracks lookups.
                Dim iID As Integer = lvTracks.SelectedItems(0).ID  'Get the track ID# from the item tag
                Dim sID As String = iID.ToString

                'Add menu items to the list depending on track state
                If goTracks.CurrentTrack.Played Then
                    ' The label comes from goTracks.CurrentTrack.Played, not from the selected
                    ' row. Both labels carry the MarkAsPlayed tag, so only the text and icon
                    ' differ, and the click is dispatched the same way.
                    With cmList.Items.Add("&Mark as Unplayed", My.Resources.Control_Play_Checked_24x24, AddressOf lvTracksContextMenu_Click)
                        .Tag = LVTracksMenuItems.MarkAsPlayed
                    End With
                Else
                    With cmList.Items.Add("&Mark as Played", My.Resources.Control_Play_Off_24x24, AddressOf lvTracksContextMenu_Click)
                        .Tag = LVTracksMenuItems.MarkAsPlayed
                    End With
                End If

                'If only one track selected...
                If iSelectedTracks = 1 Then
                    ' Next and loop toggles appear only for a single selection. "Clear" is offered
                    ' only when NextTrack's key still exists in goTracks and its ID equals the
                    ' selected ID. Otherwise "Set" is offered, under the same tag. Because And is
                    ' not short-circuiting, both tests are always evaluated.
                    If (goTracks.ContainsKey(goTracks.NextTrack.sID) And iID = goTracks.NextTrack.ID) Then
                        With cmList.Items.Add("&Clear Next Track", My.Resources.Control_Next_Checked_24x24, AddressOf lvTracksContextMenu_Click)
                            .Tag = LVTracksMenuItems.SetNextTrack
                        End With
                    Else
                        With cmList.Items.Add("&Set As Next Track", My.Resources.Control_Next_24x24, AddressOf lvTracksContextMenu_Click)
                            .Tag = LVTracksMenuItems.SetNextTrack
                        End With
                    End If

                    ' Same rule for the loop track. Either label sends SetLoopTrack, and the click
                    ' handler passes the selected ID on.
                    If (goTracks.ContainsKey(goTracks.LoopTrack.sID) And iID = goTracks.LoopTrack.ID) Then
                        With cmList.Items.Add("&Clear Loop Track", My.Resources.Repeat_On_24x24, AddressOf lvTracksContextMenu_Click)
                            .Tag = LVTracksMenuItems.SetLoopTrack
                        End With
                    Else
                        With cmList.Items.Add("&Loop Track", My.Resources.Repeat_Disabled_24x24, AddressOf lvTracksContextMenu_Click)
                            .Tag = LVTracksMenuItems.SetLoopTrack
                        End With
                    End If
                    ' A lone "-" text item becomes a separator in a drop-down menu. The same
                    ' applies to every "-" below.
                    cmList.Items.Add("-")
                End If

                'Add menu items to the list depending on track state
                If goTracks.QuickQueue.Count > 0 Then

                    ' With a non-empty queue, the first selected track is looked up by key and
                    ' tested for membership. That picks Remove or Add, each with its own tag.
                    If goTracks.QuickQueue.Contains(goTracks(sID)) Then
                        With cmList.Items.Add("&Remove from QuickQueue", My.Resources.QuickQueue_Delete_24x24, AddressOf lvTracksContextMenuQuickQueue_Click)
                            .Tag = LVTracksMenuItems.QueueRemove
                        End With
                    Else
                        With cmList.Items.Add("&Add to QuickQueue", My.Resources.QuickQueue_Add_24x24, AddressOf lvTracksContextMenuQuickQueue_Click)
                            .Tag = LVTracksMenuItems.QueueAdd
                        End With
                    End If

                    'QuickQueue based submenu items----------------------------------------------------
                    With tsdiQuickQueue
                        ' The submenu header shows the queue size, for example "QuickQueue (3)".
                        .Text = "QuickQueue (" & goTracks.QuickQueue.Count & ")"
                        .Image = My.Resources.QuickQueue_24x24
                    End With

                    Dim sText As String
                    Dim iCount As Integer = 0

                    ' Iterates a ToArray snapshot of the queue. Each title row's Tag holds the
                    ' track ID for lvTracksContextMenuQuickQueueItems_Click.
                    For Each oTrack As Track In goTracks.QuickQueue.ToArray
                        ' Titles longer than 27 characters are cut to the first 26 plus "...". A
                        ' 30-character title shows as 29 characters, and a 27-character title is
                        ' shown whole.
                        If oTrack.Title.Length > 27 Then
                            sText = oTrack.Title.Substring(0, 26) & "..."

                        Else
                            sText = oTrack.Title
                        End If

                        With tsdiQuickQueue.DropDownItems.Add(sText, My.Resources.music_24x24, AddressOf lvTracksContextMenuQuickQueueItems_Click)
                            .Tag = oTrack.ID
                        End With

                        ' The submenu lists at most 10 titles. After the tenth, a disabled row
                        ' shows how many remain: 14 queued shows 10 titles plus "4 more...".
                        ' With exactly 10 queued, no such row is added.
                        iCount += 1
                        If iCount = 10 AndAlso goTracks.QuickQueue.Count > 10 Then
                            With tsdiQuickQueue.DropDownItems
                                .Add((goTracks.QuickQueue.Count - 10).ToString & " more...").Enabled = False
                            End With
                            Exit For
                        End If

                    Next

                    'QuickQueue sub menu item
                    cmList.Items.Add(tsdiQuickQueue)

                Else
                    ' With an empty queue, there is nothing to remove and no submenu to list, so
                    ' only Add is offered.
                    With cmList.Items.Add("&Add to QuickQueue", My.Resources.QuickQueue_Add_24x24, AddressOf lvTracksContextMenuQuickQueue_Click)
                        .Tag = LVTracksMenuItems.QueueAdd
                    End With
                End If
                cmList.Items.Add("-")

                'Bookmark Menu Items
                With cmList.Items.Add("&Bookmark", If(goTracks(sID).Bookmarked, My.Resources.bookmark_delete_24x24, My.Resources.bookmark_add_24x24), AddressOf lvTracksContextMenuBookmark_Click)
                    ' The icon shows the first selected track's Bookmarked flag: the delete icon
                    ' if it is bookmarked, the add icon if not. The tag is the same either way.
                    .Tag = LVTracksBookmarkMenuItems.Bookmark
                End With

                'Bookmark Submenu items '---------------------------------------
                If goTracks.BookmarkCount > 0 Then
                    ' The bookmark submenu appears only when at least one bookmark exists. Its
                    ' actions work on the bookmark set rather than the selection, and each sends a
                    ' distinct LVTracksBookmarkMenuItems tag to lvTracksContextMenuBookmark_Click.
                    With tsdiBookmarks
                        .Text = "Bookmarks (" & goTracks.BookmarkCount & ")"
                        .Image = My.Resources.bookmark_24x24

                        With .DropDownItems
                            'To Playlist
                            .Add("&Copy to Playlist", My.Resources.Add_to_Playlist_24x24, AddressOf lvTracksContextMenuBookmark_Click).Tag = LVTracksBookmarkMenuItems.Add2Playlist
                            'Highlight
                            .Add("&Highlight", My.Resources.Highlight_Tracks_24x24, AddressOf lvTracksContextMenuBookmark_Click).Tag = LVTracksBookmarkMenuItems.Highlight
                            'Delete
                            .Add("&Delete", My.Resources.Delete_24x24, AddressOf lvTracksContextMenuBookmark_Click).Tag = LVTracksBookmarkMenuItems.Delete
                            .Add(oTSSRenderer)
                            'View
                            .Add("&View...", My.Resources.Highlight_Tracks_24x24, AddressOf lvTracksContextMenuBookmark_Click).Tag = LVTracksBookmarkMenuItems.View
                            .Add(New ToolStripSeparatorRenderer)
                            'Clear
                            .Add("C&lear All", My.Resources.bookmark_delete_24x24, AddressOf lvTracksContextMenuBookmark_Click).Tag = LVTracksBookmarkMenuItems.ClearAll
                        End With
                    End With
                    ' The finished submenu is attached only inside this branch, so it is absent
                    ' when BookmarkCount is zero.
                    cmList.Items.Add(tsdiBookmarks)
                End If
                ' This separator is added whether or not the bookmark submenu was.
                cmList.Items.Add("-")

                'Open Collection Playlist Menu Items
                cmList.Items.Add("Open Artist Playlist", My.Resources.Artists_24x24, AddressOf lvTracksContextMenu_Click).Tag = LVTracksMenuItems.OpenArtistPlaylist
                ' These open-playlist and folder items all go through lvTracksContextMenu_Click.
                ' Each dispatches to its own method, which works from state not passed in here.
                cmList.Items.Add("Open Album Playlist", My.Resources.Album_24x24, AddressOf lvTracksContextMenu_Click).Tag = LVTracksMenuItems.OpenAlbumPlaylist
                cmList.Items.Add("Open Genre Playlist", My.Resources.Album_24x24, AddressOf lvTracksContextMenu_Click).Tag = LVTracksMenuItems.OpenGenrePlaylist
                cmList.Items.Add("Open Containing Folder", My.Resources.Folder_Open_24x24, AddressOf lvTracksContextMenu_Click).Tag = LVTracksMenuItems.OpenFolder
                cmList.Items.Add("-")

                'Search Items
                If goOptions.ShowTabSearch Then
                    ' Each web search item is gated by its own option. The separator after them is
                    ' added if either option is on.
                    cmList.Items.Add("Search Web for Tablature", My.Resources.Search_Tab_24x24, AddressOf lvTracksContextMenu_Click).Tag = LVTracksMenuItems.SearchForTablature
                End If

                If goOptions.ShowLyricsSearch Then
                    cmList.Items.Add("Search Web for Lyrics", My.Resources.Search_Lyrics_24x24, AddressOf lvTracksContextMenu_Click).Tag = LVTracksMenuItems.SearchForLyrics
                End If

                'If tab or lyric search is "on" then add a separator.
                '  This check is successful if any of the two are true.
                If (goOptions.ShowTabSearch OrElse goOptions.ShowLyricsSearch) Then cmList.Items.Add("-")

                'Clipboard copy/paste
                cmList.Items.Add("&Copy", My.Resources.copy_24x24, AddressOf lvTracksContextMenu_Click).Tag = LVTracksMenuItems.Copy
                ' Paste is offered only when the clipboard holds a file drop list, which is the
                ' format the Copy action writes.
                If Clipboard.ContainsData(DataFormats.FileDrop) Then
                    cmList.Items.Add("&Paste", My.Resources.paste_24x24, AddressOf lvTracksContextMenu_Click).Tag = LVTracksMenuItems.Paste
                End If
                cmList.Items.Add("-")

                'Delete menu items
                cmList.Items.Add("&Delete", My.Resources.Delete_24x24, AddressOf lvTracksContextMenu_Click).Tag = LVTracksMenuItems.Delete
                ' Delete and Exclude both end in DeleteFromPlaylist, with different arguments. See
                ' the two methods at the end.
                cmList.Items.Add("&Exclude", My.Resources.flag_red_24x24, AddressOf lvTracksContextMenu_Click).Tag = LVTracksMenuItems.Exclude

                'Add Track Information Menu Items
                If goTracks(sID).PlayCount > 0 Then
                    ' The play history rows appear only for tracks played at least once. They have
                    ' no click handler.
                    cmList.Items.Add("-")
                    cmList.Items.Add(String.Concat("Times Played: ", goTracks(sID).PlayCount.ToString), My.Resources.information_24x24)
                    ' The first 10 characters of PlayedOn are shown. A PlayedOn value shorter than
                    ' 10 characters makes Substring throw, which lands in the Catch, and the menu
                    ' is then not shown.
                    cmList.Items.Add(String.Concat("Last Played: ", goTracks(sID).PlayedOn.Substring(0, 10)), My.Resources.information_24x24)
                End If
            End If

            'Dev menu items
            If gbIsDeveloper AndAlso (goTracks.Count > 0) Then
                ' The developer section does not depend on the selection. It appears whenever the
                ' developer flag is set and goTracks is non-empty, even if no row is selected.
                ' With no selection and no developer flag, an empty strip is still shown.
                cmList.Items.Add("-")
                'Add application state menu items
                With tsdiApplication
                    .Text = "Application Details"
                    .Image = My.Resources.bug_green_24x24

                    With .DropDownItems
                        ' These rows are read-only diagnostics without handlers. Their text is
                        ' built by string concatenation of the counts.
                        .Add("Track Count: " & goTracks.Count)
                        .Add("Bookmark Count: " & goTracks.BookmarkCount)
                        .Add("Unplayed Count: " & goTracks.UnplayedCount)

                        ' Each of these tests whether the loop, next or playing track's key is
                        ' still present in goTracks, which shows whether those references point at
                        ' a listed track.
                        .Add("IsLoopTrackInList: " & goTracks.ContainsKey(goTracks.LoopTrack.sID))
                        .Add("IsNextTrackInList: " & goTracks.ContainsKey(goTracks.NextTrack.sID))
                        .Add("IsPlayingTrackInList: " & goTracks.ContainsKey(goTracks.PlayingTrack.sID))
                    End With
                End With
                cmList.Items.Add(tsdiApplication)

                'Add selected track tree item-----------------------------------------------------------------
                With tsdiCurrentTrack
                    .Text = "Current Track Details"
                    .Image = My.Resources.bug_green_24x24

                    With .DropDownItems
                        ' The Filename row is the only developer row with a handler. Its tag makes
                        ' the dispatcher copy CurrentTrack.FileName to the clipboard.
                        .Add(String.Concat("Filename: ", goTracks.CurrentTrack.FileName), My.Resources.copy_24x24, AddressOf lvTracksContextMenu_Click).Tag = LVTracksMenuItems.CurrentTrackCopyFilename
                        .Add(String.Concat("Artist ", goTracks.CurrentTrack.ArtistID.ToString, ": ", goTracks.CurrentTrack.Artist))
                        .Add(String.Concat("Album ", goTracks.CurrentTrack.AlbumID.ToString, ": ", goTracks.CurrentTrack.Album))
                        ' TrackNumber is formatted with "D2", so track 7 shows as "07" and track
                        ' 12 as "12".
                        .Add(String.Concat("Track ", goTracks.CurrentTrack.sID, " (Index: ", goTracks.CurrentTrack.Index.ToString, "): ", goTracks.CurrentTrack.TrackNumber.ToString("D2"), " - ", goTracks.CurrentTrack.Title))
                        .Add(String.Concat("Genre: ", goTracks.CurrentTrack.Genre))
                        .Add(String.Concat("Bookmarked: ", goTracks.CurrentTrack.Bookmarked.ToString))
                        .Add("Duration: " & goTracks.CurrentTrack.Duration & " - Volume: " & goTracks.CurrentTrack.Volume)
                        .Add(String.Concat("Played: ", goTracks.CurrentTrack.Played.ToString, " - PlayedOn: ", goTracks.CurrentTrack.PlayedOn.ToString, " - PlayCount: ", goTracks.CurrentTrack.PlayCount.ToString))
                    End With
                End With
                'Add items to main menu item
                cmList.Items.Add(tsdiCurrentTrack)

                ' The playing-track tree is built only while the player is not stopped.
                If (goPlayer.State() <> PlayStates.Stopped) Then
                    'Add playing track tree item------------------------------------------------------------------
                    With tsdiPlayingTrack
                        .Text = "Playing Track Details"
                        .Image = My.Resources.bug_green_24x24


                        With .DropDownItems
                            .Add(String.Concat("Filename: ", goTracks.PlayingTrack.FileName))
                            .Add(String.Concat("Artist ", goTracks.PlayingTrack.ArtistID.ToString, ": ", goTracks.PlayingTrack.Artist))
                            .Add(String.Concat("Album ", goTracks.PlayingTrack.AlbumID.ToString, ": ", goTracks.PlayingTrack.Album))
                            .Add(String.Concat("Track ", goTracks.PlayingTrack.sID, " (Index: ", goTracks.PlayingTrack.Index.ToString, "): ", goTracks.PlayingTrack.TrackNumber.ToString("D2"), " - ", goTracks.PlayingTrack.Title))
                            .Add(String.Concat("Genre: ", goTracks.PlayingTrack.Genre))
                            .Add(String.Concat("Bookmarked: ", goTracks.PlayingTrack.Bookmarked.ToString))
                            .Add("Duration: " & goTracks.PlayingTrack.Duration & " - Volume: " & goTracks.PlayingTrack.Volume)
                            .Add(String.Concat("Played: ", goTracks.PlayingTrack.Played.ToString, " - PlayedOn: ", goTracks.PlayingTrack.PlayedOn.ToString, " - PlayCount: ", goTracks.PlayingTrack.PlayCount.ToString))
                        End With
                    End With
                    'Add items to the Playing Track menu item
                    cmList.Items.Add(tsdiPlayingTrack)
                End If

                'Add loop track information tree
                If (goTracks.LoopTrack.Index >= 0) Then
                    ' The loop-track tree is built only when LoopTrack.Index is zero or more; a
                    ' negative Index skips it.
                    With tsdiLoopTrack
                        .Text = "Loop Track Details"
                        .Image = My.Resources.bug_green_24x24


                        With .DropDownItems
                            .Add(String.Concat("Filename: ", goTracks.LoopTrack.FileName))
                            .Add(String.Concat("Artist ", goTracks.LoopTrack.ArtistID.ToString, ": ", goTracks.LoopTrack.Artist))
                            .Add(String.Concat("Album ", goTracks.LoopTrack.AlbumID.ToString, ": ", goTracks.LoopTrack.Album))
                            .Add(String.Concat("Track ", goTracks.LoopTrack.sID, " (Index: ", goTracks.LoopTrack.Index.ToString, "): ", goTracks.LoopTrack.TrackNumber.ToString("D2"), " - ", goTracks.LoopTrack.Title))
                            .Add(String.Concat("Genre: ", goTracks.LoopTrack.Genre))
                            .Add(String.Concat("Bookmarked: ", goTracks.LoopTrack.Bookmarked.ToString))
                            .Add("Duration: " & goTracks.LoopTrack.Duration & " - Volume: " & goTracks.LoopTrack.Volume)
                            .Add(String.Concat("Played: ", goTracks.LoopTrack.Played.ToString, " - PlayedOn: ", goTracks.LoopTrack.PlayedOn.ToString, " - PlayCount: ", goTracks.LoopTrack.PlayCount.ToString))
                        End With
                    End With
                    cmList.Items.Add(tsdiLoopTrack)
                End If

                'Add next track information tree
                If (goTracks.NextTrack.Index >= 0) Then
                    ' Same rule for the next track: a negative NextTrack.Index leaves this tree
                    ' out.
                    With tsdiNextTrack
                        .Text = "Next Track Details"
                        .Image = My.Resources.bug_green_24x24

                        With .DropDownItems
                            .Add(String.Concat("Filename: ", goTracks.NextTrack.FileName))
                            .Add(String.Concat("Artist ", goTracks.NextTrack.ArtistID.ToString, ": ", goTracks.NextTrack.Artist))
                            .Add(String.Concat("Album ", goTracks.NextTrack.AlbumID.ToString, ": ", goTracks.NextTrack.Album))
                            .Add(String.Concat("Track ", goTracks.NextTrack.sID, " (Index: ", goTracks.NextTrack.Index.ToString, "): ", goTracks.NextTrack.TrackNumber.ToString("D2"), " - ", goTracks.NextTrack.Title))
                            .Add(String.Concat("Genre: ", goTracks.NextTrack.Genre))
                            .Add(String.Concat("Bookmarked: ", goTracks.NextTrack.Bookmarked.ToString))
                            .Add("Duration: " & goTracks.NextTrack.Duration & " - Volume: " & goTracks.NextTrack.Volume)
                            .Add(String.Concat("Played: ", goTracks.NextTrack.Played.ToString, " - PlayedOn: ", goTracks.NextTrack.PlayedOn.ToString, " - PlayCount: ", goTracks.NextTrack.PlayCount.ToString))
                        End With
                    End With
                    'Add items to the Next Track menu item
                    cmList.Items.Add(tsdiNextTrack)
                End If

            End If

            'Show the context menu to the user.
            AddHandler cmList.Closed, AddressOf lvTracksMenu_Closed
            ' The Closed handler is attached before Show. That way the strip and its font are
            ' disposed when the menu closes, whether or not an item was clicked.
            cmList.Show(lvTracks, New System.Drawing.Point(e.X, e.Y))
            goLog.StopProc("", Nothing, ErrorState.None, True)

        Catch ex As Exception

            ' Any failure is logged with its exception. If it happens before Show, no menu
            ' appears. When running in the IDE, Stop breaks into the debugger.
            goLog.StopProc("", ex, ErrorState.None, True)
            If gbIsIDE Then Stop

        Finally
            'Clean up
            cmList = Nothing
            ' Only the local references are cleared here. The displayed strip is released later by
            ' lvTracksMenu_Closed, not by this block.
            tsdiApplication = Nothing
            tsdiBookmarks = Nothing
            tsdiCurrentTrack = Nothing
            tsdiLoopTrack = Nothing
            tsdiNextTrack = Nothing
            tsdiPlayingTrack = Nothing
            tsdiQuickQueue = Nothing
        End Try

    End Sub

    ''' <summary>
    ''' Disposes the closed strip and the font copy made in BuildLVTracksMenu. The work is posted
    ''' with BeginInvoke, so it runs from the message queue after the Closed event has finished
    ''' rather than inside it.
    ''' </summary>
    Private Sub lvTracksMenu_Closed(sender As Object, e As ToolStripDropDownClosedEventArgs)
        Dim cmMenu As ContextMenuStrip = CType(sender, ContextMenuStrip)
        BeginInvoke(New MethodInvoker(Sub()
                                          ' The font is read before the strip is disposed, then
                                          ' disposed separately, because it was created for this
                                          ' strip alone.
                                          Dim oMenuFont As Font = cmMenu.Font
                                          cmMenu.Dispose()
                                          oMenuFont.Dispose()
                                      End Sub))
    End Sub

    ''' <summary>
    ''' Dispatches every item whose Tag is an LVTracksMenuItems value to its action. The cast of the
    ''' sender's Tag decides the case, and a value with no matching Case does nothing.
    ''' </summary>
    <DebuggerStepThrough()>
    Private Sub lvTracksContextMenu_Click(sender As Object, e As EventArgs)
        ' New on an enum yields its zero value. It is replaced by the Tag cast below.
        Dim oKind As New LVTracksMenuItems
        Dim iID As Integer = 0

        Try

            goLog.StartProc("frmMain_ContextMenu.lvTracksContextMenu_Click()")

            oKind = CType(CType(sender, ToolStripItem).Tag, LVTracksMenuItems)

            ' iID stays 0 when nothing is selected. Only the loop and next track cases pass it on.
            If lvTracks.SelectedItems.Count > 0 Then
                iID = lvTracks.SelectedItems(0).ID  'Get the track ID# from the item tag
            End If

            Select Case oKind

                Case LVTracksMenuItems.Copy
                    LVTracksMenuItemsCopy()

                Case LVTracksMenuItems.Delete
                    LVTracksMenuItemsDelete()

                Case LVTracksMenuItems.Exclude
                    LVTracksMenuItemsExclude()

                Case LVTracksMenuItems.MarkAsPlayed
                    LVTracksMenuItemsMarkAsPlayed()

                Case LVTracksMenuItems.OpenArtistPlaylist
                    LVTracksMenuItemsOpenArtistPlaylist()

                Case LVTracksMenuItems.OpenAlbumPlaylist
                    LVTracksMenuItemsOpenAlbumPlaylist()

                Case LVTracksMenuItems.OpenGenrePlaylist
                    LVTracksMenuItemsOpenGenrePlaylist()

                Case LVTracksMenuItems.OpenFolder
                    LVTracksMenuItemsOpenFolder()

                Case LVTracksMenuItems.Paste
                    LVTracksMenuItemsPaste()

                Case LVTracksMenuItems.SearchForLyrics
                    LVTracksMenuItemsSearchForLyrics()

                Case LVTracksMenuItems.SearchForTablature
                    LVTracksMenuItemsSearchForTablature()

                Case LVTracksMenuItems.SetLoopTrack
                    LVTracksMenuItemsSetLoopTrack(iID)

                Case LVTracksMenuItems.SetNextTrack
                    LVTracksMenuItemsSetNextTrack(iID)

                Case LVTracksMenuItems.CurrentTrackCopyFilename
                    ' The clipboard is cleared first, so only the file name text remains on it.
                    Clipboard.Clear()
                    Clipboard.SetText(goTracks.CurrentTrack.FileName)

            End Select

            goLog.StopProc("", Nothing, ErrorState.None, True)

        Catch ex As Exception

            goLog.StopProc("", ex, ErrorState.None, True)
            If gbIsIDE Then Stop

        End Try
    End Sub

    ''' <summary>
    ''' Gathers the file name of every selected row, looking each one up in goTracks by the row's
    ''' sID, and puts them on the clipboard as one file drop list.
    ''' </summary>
    <DebuggerStepThrough()>
    Private Sub LVTracksMenuItemsCopy()

        Try
            goLog.StartProc("frmMain_ContextMenu.LVTracksMenuItemsCopy()")

            ' The files go to the clipboard as a file drop, which Paste (here or in another
            ' catalog) imports again.
            Dim oFiles As New Specialized.StringCollection
            For Each oItem As TrackListViewItem In lvTracks.SelectedItems
                oFiles.Add(goTracks(oItem.sID).FileName)
            Next
            ' The collection is checked first because Clipboard.SetFileDropList throws on an empty
            ' collection.
            If oFiles.Count > 0 Then Clipboard.SetFileDropList(oFiles)

            goLog.StopProc("", Nothing, ErrorState.None, True)

        Catch ex As Exception

            goLog.StopProc("", ex, ErrorState.None, True)
            If gbIsIDE Then Stop

        End Try
    End Sub

    ''' <summary>
    ''' Removes the selected rows through DeleteFromPlaylist. The first argument is True when Shift
    ''' is held at the moment the action runs, and the second is False. If the option is on and the
    ''' playing track's row was among those removed, playback moves to the next track.
    ''' </summary>
    Private Sub LVTracksMenuItemsDelete()
        Dim bSkipTrack As Boolean
        Dim iIndex As Integer

        Try
            goLog.StartProc("frmMain_ContextMenu.LVTracksMenuItemsDelete()")

            'We are actually only using SkipTrackOnActon, but we can use SkipTrackOnDelete to track it
            If goOptions.SkipTrackOnDelete Then

                ' While the player is not stopped, the selection is scanned for a row whose Index
                ' equals PlayingTrack.Index. This must happen before the deletion, because the
                ' deletion changes the rows being scanned.
                If goPlayer.State <> PlayStates.Stopped Then
                    bSkipTrack = False
                    iIndex = goTracks.PlayingTrack.Index

                    For Each oItem As TrackListViewItem In lvTracks.SelectedItems
                        If oItem.Index = iIndex Then
                            'Make sure we aren't deleting the index of the playing track.  If so, skip
                            bSkipTrack = True
                            Exit For
                        End If
                    Next

                    'Delete the items from the list
                    DeleteFromPlaylist(My.Computer.Keyboard.ShiftKeyDown(), False)

                    'Skip to the next track
                    If bSkipTrack Then
                        ' Next is pressed only after the removal, so it acts on the updated list.
                        ControlButtonsClick(ToolbuttonIndexes.Next)
                    End If

                Else
                    'The player isn't playing so delete the files like normal
                    DeleteFromPlaylist(My.Computer.Keyboard.ShiftKeyDown(), False)
                    ' After removal, the list's own click handler is re-run with a synthetic
                    ' left-button event at 0,0 and a Nothing sender, so that handler must accept a
                    ' null sender. The playing-with-skip branch above does not make this call.
                    lvTracks_MouseClick(Nothing, New MouseEventArgs(MouseButtons.Left, 0, 0, 0, 0))

                End If

            Else
                'We aren't skipping tracks
                DeleteFromPlaylist(My.Computer.Keyboard.ShiftKeyDown(), False)
                ' Same re-run of the list's click handling when the skip option is off, whatever
                ' the player state.
                lvTracks_MouseClick(Nothing, New MouseEventArgs(MouseButtons.Left, 0, 0, 0, 0))

            End If

            goLog.StopProc("", Nothing, ErrorState.None, True)

        Catch ex As Exception

            goLog.StopProc("", ex, ErrorState.None, True)
            If gbIsIDE Then Stop

        End Try
    End Sub

    ''' <summary>
    ''' Mirrors the Delete flow step for step. The difference is that DeleteFromPlaylist always gets
    ''' False then True, so the Shift key has no effect here.
    ''' </summary>
    <DebuggerStepThrough()>
    Private Sub LVTracksMenuItemsExclude()
        Dim bSkipTrack As Boolean
        Dim iIndex As Integer

        Try
            goLog.StartProc("frmMain_ContextMenu.LVTracksMenuItemsExclude()")

            'We are actually only using SkipTrackOnActon, but we can use SkipTrackOnDelete to track it
            If goOptions.SkipTrackOnDelete Then

                ' The playing track's row is found before the removal, just as in Delete, because
                ' the rows change once DeleteFromPlaylist runs.
                If goPlayer.State <> PlayStates.Stopped Then
                    bSkipTrack = False
                    iIndex = goTracks.PlayingTrack.Index

                    For Each oItem As TrackListViewItem In lvTracks.SelectedItems
                        If oItem.Index = iIndex Then
                            'Make sure we aren't deleting the index of the playing track.  If so, skip
                            bSkipTrack = True
                            Exit For
                        End If
                    Next

                    'Delete the items from the list
                    DeleteFromPlaylist(False, True)

                    'Skip to the next track
                    If bSkipTrack Then
                        ' Skips only when the excluded rows included the playing track, after the
                        ' list has been updated.
                        ControlButtonsClick(ToolbuttonIndexes.Next)
                    End If

                Else
                    'The player isn't playing so delete the files like normal
                    DeleteFromPlaylist(False, True)
                    ' With the player stopped, the list's click handler is re-run after the
                    ' exclusion, using the same synthetic left-button event as in Delete.
                    lvTracks_MouseClick(Nothing, New MouseEventArgs(MouseButtons.Left, 0, 0, 0, 0))

                End If

            Else
                'We aren't skipping tracks
                DeleteFromPlaylist(False, True)
                lvTracks_MouseClick(Nothing, New MouseEventArgs(MouseButtons.Left, 0, 0, 0, 0))

            End If

            goLog.StopProc("", Nothing, ErrorState.None, True)

        Catch ex As Exception

            goLog.StopProc("", ex, ErrorState.None, True)
            If gbIsIDE Then Stop

        End Try
    End Sub

#End Region
#End Region

End Class
