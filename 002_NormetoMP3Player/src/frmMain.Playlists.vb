' Loads, deletes and trims playlists for the main form, keeping the shared goTracks collection,
' the lvTracks list view, the status bar and the database in step. LoadPlayList first saves the
' outgoing playlist's ID and column widths to the registry. It then reads the new playlist through
' spGetTracks into both goTracks and the list view, and reattaches the earlier current, playing,
' next, loop and quick-queue tracks wherever their keys still exist. DeletePlaylist changes the
' database, then removes the row and calls LoadPlayList for the entry left at that position.
' DeleteFromPlaylist updates the list and collection first, renumbers indexes, repairs the special
' tracks and counts, and sends the database one table-valued call at the end. Each method logs a
' caught exception and returns False instead of rethrowing.
Imports Normeto.Audio
Imports Normeto.Debugging
Imports System.Data.SqlClient
Imports Normeto.FileHandling

Partial Public Class frmMain
    Inherits Normeto.Inherits.Forms.FormBase

    ''' <summary>
    ''' Returns True when loading finishes and False when an exception was caught. A playlist ID of
    ''' -1 means "reopen the playlist last used for the current play group", as read from the
    ''' registry.
    ''' </summary>
    Public Function LoadPlayList(Optional ByVal iPlaylistID As Integer = -1, Optional ByVal iSortOrder As ListSortType = ListSortType.ArtistAlbumTrack) As Boolean

        Try
            goLog.StartProc($"frmMain_Utility.LoadPlayList({iPlaylistID},{iSortOrder})")
            Cursor = Cursors.WaitCursor

            Dim oDR As DataRow
            Dim oCurrent As New Track
            Dim oPlaying As New Track
            Dim oNext As New Track
            Dim oLoop As New Track
            Dim oQuickQueue As List(Of Track)
            Dim iTrackCount As Integer = 0
            Dim iPlayedCount As Integer = 0
            Dim iBookmarkedCount As Integer = 0
            Dim sColWidths As String = ""

            With goTracks
                goLog.Post("CatalogKey: " & goOptions.CatalogKey)
                goLog.Post("PlayGroupID: " & goTracks.PlayGroupID.ToString)
                goLog.Post("PlayListID: " & goTracks.PlayListID.ToString)
                ' The state of the playlist being left is saved before PlayListID is overwritten
                ' below. Otherwise the widths would be stored under the new playlist's key.
                ' Nothing is saved until both a play group and a playlist have been set.
                If .PlayGroupID <> PlayGroups.None AndAlso .PlayListID <> -1 Then
                    goLog.Post($"Set LastPlaylist{goTracks.PlayGroupID}, {goTracks.PlayListID}, {goOptions.CatalogKey}")
                    goLog.Post($"Set Playlist{goTracks.PlayGroupID}|{goTracks.PlayListID}, ""{lvTracks.Columns(0).Width},{lvTracks.Columns(1).Width},{lvTracks.Columns(2).Width}"", {goOptions.CatalogKey}\ColumnWidths")
                    Registry.SetKeyI($"LastPlaylist{.PlayGroupID}", .PlayListID, goOptions.CatalogKey)
                    Registry.SetKey($"Playlist{.PlayGroupID}{.PlayListID}", $"{lvTracks.Columns(0).Width},{lvTracks.Columns(1).Width},{lvTracks.Columns(2).Width}", goOptions.CatalogKey & "\ColumnWidths")
                End If
                If iPlaylistID = -1 Then
                    ' Reads the last playlist for this play group, with 0 as the default when no
                    ' key exists. A stored -1 is also turned into 0, so the ID is never left at
                    ' -1.
                    iPlaylistID = Registry.GetKeyI($"LastPlaylist{.PlayGroupID}", 0, goOptions.CatalogKey)
                    If iPlaylistID = -1 Then iPlaylistID = 0
                End If
                .PlayListID = iPlaylistID

                ' Copies of the special tracks and the quick queue are taken before ClearAll
                ' empties the collection. They are matched against the new playlist by key once it
                ' has loaded.
                oCurrent = .CurrentTrack.Copy
                oPlaying = .PlayingTrack.Copy
                oNext = .NextTrack.Copy
                oLoop = .LoopTrack.Copy
                oQuickQueue = .QuickQueue.ToList
                .ClearAll()

                ' Played flags are reset in the database before spGetTracks runs, so the rows read
                ' below already carry the reset flags.
                If goOptions.PlayedFlagOnPlaylistLoad Then
                    ResetPlayedFlagDB(goOptions.CatalogID, .PlayGroupID, .PlayListID)
                End If
            End With
            lvTracks.Items.Clear()

            cmdGotoTrack.Enabled = False
            btnPrevious.Enabled = False

            ' The status bar is reset first, so an empty or failed load still shows zero counts
            ' rather than the previous playlist's counts.
            StatusBar.Items(2).Text = ""
            StatusBar.Items(3).Text = "0 tracks Remaining"
            StatusBar.Items(4).Text = "0 tracks"

            goDatabase.Parameters.Add("@CatalogID", goOptions.CatalogID)
            goDatabase.Parameters.Add("@PlayGroupID", goTracks.PlayGroupID)
            goDatabase.Parameters.Add("@PlayListID", goTracks.PlayListID)
            Using oDT As DataTable = goDatabase.GetDataTable("spGetTracks", "Tracks")
                If oDT IsNot Nothing AndAlso oDT.Rows.Count > 0 Then
                    Dim iControlCount As Integer = 0
                    ' =================================================================================================================
                    ' Show the progress bar if there are more than a thousand tracks
                    ' =================================================================================================================
                    ProgressBar.Visible = (oDT.Rows.Count > 1000)
                    ' Maximum equals the row count, so the per-row ProgressBar.Value assignment
                    ' below can never pass it. The value is set even when the bar stays hidden.
                    ProgressBar.Maximum = oDT.Rows.Count
                    lvTracks.BeginUpdate()
                    For Each oDR In oDT.Rows
                        Dim oLocal As New Track
                        With oLocal
                            .Index = iControlCount
                            ' Prefixing "0" lets an empty or null column parse as 0. For example,
                            ' "17" becomes "017", which gives 17, and "" becomes "0".
                            .ID = Convert.ToInt32("0" & oDR("TrackID").ToString)
                            .FileName = If(oDR("Filename").ToString, "")
                            .Artist = If(oDR("Artist").ToString, "")
                            .ArtistID = Convert.ToInt32("0" & oDR("ArtistID").ToString)
                            .Album = If(oDR("Album").ToString, "")
                            .AlbumID = Convert.ToInt32("0" & oDR("AlbumID").ToString)
                            .Bookmarked = Convert.ToBoolean(Convert.ToInt32("0" & oDR("Bookmarked").ToString))
                            .Volume = Convert.ToInt32("0" & oDR("Volume").ToString)
                            .Duration = Convert.ToInt32("0" & oDR("Duration").ToString)
                            .PlayCount = Convert.ToInt32("0" & oDR("PlayCount").ToString)
                            ' A track shows as played only when the database flag is set and the
                            ' MarkPlayed option is on. With the option off, every track counts as
                            ' unplayed.
                            .Played = Convert.ToBoolean(Convert.ToInt32("0" & oDR("Played").ToString)) AndAlso goOptions.MarkPlayed
                            .PlayedOn = If(oDR("PlayedOn").ToString, "")
                            .Title = If(oDR("Title").ToString, "")
                            .TrackNumber = Convert.ToInt32("0" & oDR("Track").ToString)
                            .Genre = If(oDR("Genre").ToString, "")
                            .GenreID = Convert.ToInt32("0" & oDR("GenreID").ToString)
                            goTracks.Add(oLocal)

                            Dim oLVI As Normeto.Controls.PKListViewItem = lvTracks.Items.Add(New TrackListViewItem(oLocal))
                            If .Played Then
                                iPlayedCount += 1
                                oLVI.ForeColor = goOptions.PlayedColor
                            Else
                                oLVI.ForeColor = goOptions.TrackColor
                            End If
                            ' The bookmark colour is applied after the played or unplayed colour,
                            ' so it wins. A bookmarked track that has been played is counted in
                            ' both tallies.
                            If .Bookmarked Then
                                oLVI.ForeColor = goOptions.BookmarkColor
                                iBookmarkedCount += 1
                            End If
                            iControlCount += 1
                            iTrackCount += 1
                            ProgressBar.Value = iTrackCount
                        End With
                    Next
                End If
                lvTracks.EndUpdate()
            End Using
            ' The "0,0,0" default marks a playlist with no saved widths and leads to the computed
            ' layout below.
            sColWidths = Registry.GetKey($"Playlist{goTracks.PlayGroupID}{goTracks.PlayListID}", "0,0,0", goOptions.CatalogKey & "\ColumnWidths")
            goLog.Post($"Playlist{goTracks.PlayGroupID}|{goTracks.PlayListID}\ColumnWidths", sColWidths)
            If sColWidths.Length = 0 OrElse sColWidths = "0,0,0" Then
                With lvTracks
                    ' Splits the client width 60/20/20. For a 500-pixel list the columns become
                    ' 300, 100 and 100, with the third column copying the second.
                    Dim w As Integer = .ClientSize.Width

                    .Columns(0).Width = Convert.ToInt32(Math.Truncate(w * 0.6))
                    .Columns(1).Width = Convert.ToInt32(Math.Truncate(w * 0.2))
                    .Columns(2).Width = .Columns(1).Width
                End With
            Else
                ' The saved value is expected to hold three comma-separated integers, in the same
                ' order written by the registry save above.
                Dim oColWidths() As String = sColWidths.Split(","c)
                lvTracks.Columns(0).Width = Convert.ToInt32(oColWidths(0))
                lvTracks.Columns(1).Width = Convert.ToInt32(oColWidths(1))
                lvTracks.Columns(2).Width = Convert.ToInt32(oColWidths(2))
            End If

            ' Special tracks are restored only when the new playlist has rows. lvTracks.Items is
            ' looked up by the same sID key that goTracks uses, which maps a track back to its row
            ' position.
            If lvTracks.Items.Count > 0 Then
                goTracks.BookmarkCount = iBookmarkedCount
                goTracks.UnplayedCount = iTrackCount - iPlayedCount

                With goTracks
                    If .ContainsKey(oLoop.sID) Then
                        oLoop.Index = lvTracks.Items(oLoop.sID).Index
                        ColorListviewItem(oLoop.Index, goOptions.LoopColor)
                    End If
                    ' LoopTrack is reassigned whether or not the track exists in this playlist.
                    ' Only a track found here gets a fresh Index and colouring.
                    .LoopTrack = oLoop.Copy
                    If .ContainsKey(oNext.sID) Then
                        oNext.Index = lvTracks.Items(oNext.sID).Index
                        ColorListviewItem(oNext.Index, goOptions.NextColor)
                    End If
                    .NextTrack = oNext.Copy
                    ' Quick-queue entries that are absent from this playlist stay in the queue but
                    ' get Index -1, so no row is coloured for them.
                    For Each oQT As Track In oQuickQueue
                        If .ContainsKey(oQT.sID) Then
                            oQT.Index = lvTracks.Items(oQT.sID).Index
                            ColorListviewItem(oQT.Index, goOptions.QuickQueueColor)
                        Else
                            oQT.Index = -1
                        End If
                    Next
                    .QuickQueue.Push(oQuickQueue)
                    ' A current track missing from the new playlist is replaced by an empty Track,
                    ' so later index checks see no valid row.
                    If .ContainsKey(oCurrent.sID) Then
                        oCurrent.Index = lvTracks.Items(oCurrent.sID).Index
                    Else
                        oCurrent = New Track
                    End If
                    .CurrentTrack = oCurrent.Copy
                    If .ContainsKey(oPlaying.sID) Then
                        oPlaying.Index = lvTracks.Items(oPlaying.sID).Index
                        ' The playing row is highlighted only while the player is active. When the
                        ' player is stopped, the first row is selected instead.
                        If goPlayer.State <> Player.PlayStates.Stopped Then
                            ColorListviewItem(oPlaying.Index, goOptions.PlayingColor, True, True)
                            If goOptions.TrackFocus Then lvTracks.SetItemFocus(oPlaying.Index) 'Set the focus on the Playing Track.Index
                        Else
                            lvTracks.Items(0).Selected = True
                        End If
                    Else
                        oPlaying.Index = -1
                        ' With no playing track here, focus falls back to the restored current
                        ' track if it has a valid index, otherwise to the first row.
                        If goTracks.CurrentTrack.Index > -1 Then
                            If goOptions.TrackFocus Then
                                lvTracks.SetItemFocus(goTracks.CurrentTrack.Index) 'Set the focus on the last Playing Track.Index
                            Else
                                lvTracks.Items(goTracks.CurrentTrack.Index).Selected = True
                            End If
                        Else
                            lvTracks.Items(0).Selected = True
                        End If
                    End If

                    .PlayingTrack = oPlaying.Copy
                End With

                ' Simulates a left click with no sender to run the list's click handling for the
                ' row just selected.
                lvTracks_MouseClick(Nothing, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))

                StatusBar.Items(2).Text = "1 track Selected"
                ' Pluralises the counts, so 1 gives "1 track remaining" and 1,234 gives "1,234
                ' tracks remaining".
                StatusBar.Items(3).Text = $"{goTracks.UnplayedCount.ToString("N0")} track{If(goTracks.UnplayedCount = 1, "", "s")} remaining"
                StatusBar.Items(4).Text = $"{iTrackCount.ToString("N0")} track{If(iTrackCount = 1, "", "s")}"
            Else
                If goPlayer.State = Player.PlayStates.Stopped Then
                    lblStatus.Text = "Stopped:"
                    lblTrack.Text = ""
                End If
            End If
            lvTracks.Focus()

            TrayIcon.Text = SetTrayIconTooltip(goTracks.CurrentTrack.Artist, goTracks.CurrentTrack.Title)

            goLog.StopProc()
            Return True

        Catch ex As Exception
            goLog.StopProc("", ex)
            ' Breaks into the debugger only when gbIsIDE is set; otherwise the failure is reported
            ' through the False result.
            If gbIsIDE Then Stop
            Return False

        Finally
            ' The progress bar, cursor and focus are reset on both success and failure.
            ProgressBar.Visible = False
            ProgressBar.Value = 0
            Cursor = Cursors.Default
            lvTracks.Focus()

        End Try

    End Function
    ''' <summary>
    ''' Acts on the playlist selected in lvPlaylists and reloads a neighbouring playlist afterwards.
    ''' </summary>
    Private Function DeletePlaylist() As Boolean
        Try
            goLog.StartProc("frmMain_Utility.DeleteFromPlaylist()")
            With lvPlaylists
                ' Index 0 is excluded, so the first playlist row can never be deleted here.
                If .SelectedItems.Count > 0 AndAlso .SelectedItems(0).Index > 0 Then

                    Dim iPlaylistID = .SelectedItems(0).ID
                    Dim iIndex As Integer = Convert.ToInt32(.SelectedItems(0).Index)
                    ' iMax is the last valid index once the selected row is gone. With 5 rows it
                    ' is 3.
                    Dim iMax As Integer = .Items.Count - 2

                    ' In the first play group the playlist itself is deleted through
                    ' spDeletePlaylist. In other play groups, the tracks that spGetTracks returns
                    ' for it are deleted instead.
                    If lstPlaygroups.SelectedIndex = 0 Then
                        goDatabase.Parameters.Add("@PlaylistID", iPlaylistID)
                        goDatabase.Execute("spDeletePlaylist")
                    Else
                        Dim sTrackIDs = ""
                        goDatabase.Parameters.Add("@CatalogID", goOptions.CatalogID)
                        goDatabase.Parameters.Add("@PlayGroupID", goTracks.PlayGroupID)
                        goDatabase.Parameters.Add("@PlaylistID", iPlaylistID)
                        Using oDR As SqlDataReader = goDatabase.GetDataReader("spGetTracks")
                            If oDR IsNot Nothing AndAlso oDR.HasRows Then
                                While oDR.Read
                                    ' Builds a comma list such as "4,9,12,". The trailing comma is
                                    ' trimmed before the list is passed to spDeleteTrack.
                                    sTrackIDs &= oDR("TrackID").ToString & ","
                                End While
                            End If
                        End Using
                        If sTrackIDs.Length > 0 Then
                            goDatabase.Parameters.Add("@TrackID", sTrackIDs.TrimEnd(","c))
                            goDatabase.Execute("spDeleteTrack")
                        End If
                    End If
                    .SelectedItems(0).Remove()
                    If .Items.Count > 0 Then
                        ' Keeps the same position unless it now falls past the end. Deleting index
                        ' 4 of 5 rows selects index 3, while deleting index 2 selects the row that
                        ' moved up into index 2.
                        .Items(If(iIndex >= iMax, iMax, iIndex)).Selected = True
                        LoadPlayList(.SelectedItems(0).ID)
                    End If
                End If
            End With
            Return True
        Catch ex As Exception
            goLog.StopProc("", ex)
            If gbIsIDE Then Stop
            Return False
        End Try

    End Function
    ''' <summary>
    ''' bShift asks for deletion from the master playlist rather than only from the open playlist.
    ''' bExclude also marks the tracks as excluded.
    ''' </summary>
    Public Function DeleteFromPlaylist(Optional ByVal bShift As Boolean = False, Optional ByVal bExclude As Boolean = False) As Boolean

        Try
            goLog.StartProc($"frmMain_Utility.DeleteFromPlaylist({bShift},{bExclude})")
            Cursor = Cursors.WaitCursor

            Dim iSelectCount As Integer = lvTracks.SelectedItems.Count

            If iSelectCount > 0 Then
                Dim bShowRecyleBin As Boolean = RecycleBin_TrackDeletedHandler IsNot Nothing
                Dim iBookmarkedCount As Integer = 0
                Dim iPlayedCount As Integer = 0
                ' The first selected row's index marks where renumbering must start after removal.
                Dim iMark As Integer = lvTracks.SelectedItems(0).Index
                Dim sSelectedItems = ""
                Dim dtTracks As New DataTable
                dtTracks.Columns.Add("TrackID", GetType(Int32))
                dtTracks.Columns.Add("Deleted", GetType(Int32))
                dtTracks.Columns.Add("Excluded", GetType(Int32))

                ' In playlist 0, or in any play group above 0, every delete is a full delete with
                ' no prompt.
                If bShift OrElse goTracks.PlayListID = 0 OrElse goTracks.PlayGroupID > 0 Then
                    If goTracks.PlayListID = 0 Or goTracks.PlayGroupID > 0 Then
                        bShift = True
                    ElseIf (goOptions.ShowDeleteDlg) Then
                        ' Yes keeps the full delete. No reduces it to removal from the open
                        ' playlist, and any other result leaves without deleting.
                        Select Case MessageBox.Show("Delete selected tracks from the master playlist?" & Environment.NewLine & Environment.NewLine & "This will not remove files from the device.", "Action Confirmation", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                            Case DialogResult.Yes
                                bShift = True
                            Case DialogResult.No
                                bShift = False
                            Case Else
                                goLog.StopProc()
                                Return True
                        End Select
                    End If
                End If
                If iSelectCount > 1000 Then
                    ' =================================================================================================================
                    ' Show progress bar if there are more than 1000 selected tracks.
                    ' =================================================================================================================
                    ProgressBar.Value = 0
                    ProgressBar.Maximum = iSelectCount
                    ProgressBar.Visible = True
                End If
                lvTracks.BeginUpdate()
                Dim sID As String
                Dim oDR As DataRow
                ' Each selected track is recorded in the table and the comma list, its bookmark
                ' and played state is counted, and it is then removed from both goTracks and the
                ' list view.
                For Each L As TrackListViewItem In lvTracks.SelectedItems
                    sID = L.sID
                    sSelectedItems &= sID & ","

                    oDR = dtTracks.NewRow
                    oDR("TrackID") = sID
                    ' Deleted 0 only takes the track out of the open playlist ("remove from playlist only").
                    oDR("Deleted") = Convert.ToByte(bShift OrElse bExclude)
                    oDR("Excluded") = Convert.ToByte(bExclude)
                    dtTracks.Rows.Add(oDR)

                    If goTracks.Item(sID).Bookmarked Then iBookmarkedCount += 1
                    If goTracks.Item(sID).Played Then iPlayedCount += 1
                    ' The recycle bin is notified per track only for fewer than 100 tracks. Larger
                    ' deletions use the single bulk notification further down.
                    If bShowRecyleBin AndAlso iSelectCount < 100 Then RecycleBin_TrackDeletedHandler.Invoke(goTracks.Item(sID))
                    If iSelectCount > 1000 Then ProgressBar.Value += 1
                    goTracks.Remove(goTracks.Item(sID))
                    L.Remove()
                Next
                lvTracks.EndUpdate()

                ' Tracks above iMark keep their indexes, so only positions from iMark onward
                ' are renumbered. Deleting rows 3 and 5 of 10 renumbers the remaining tracks
                ' at 3 through 7. This comes before the new current track is focused by its index.
                For I As Integer = iMark To goTracks.Count - 1
                    goTracks.Item(I).Index = I
                Next

                ' sSelectedItems ends every ID with a comma, so the search appends one to the ID
                ' being checked.
                If sSelectedItems.Contains(goTracks.CurrentTrack.sID & ",") Then
                    If goTracks.Count > 0 Then
                        ' The new current track is the one just above the first deleted row, or
                        ' the first track when deletion started at row 0.
                        goTracks.CurrentTrack = If(iMark > 0, goTracks.Item(iMark - 1), goTracks.Item(0))
                        ' This relies on the renumbering above, so that CurrentTrack.Index matches
                        ' the row's current position.
                        lvTracks.SetItemFocus(lvTracks.Items(goTracks.CurrentTrack.Index))
                    Else
                        goTracks.CurrentTrack = Nothing
                    End If
                    cmdGotoTrack.Enabled = False
                End If
                If sSelectedItems.Contains(goTracks.NextTrack.sID & ",") Then goTracks.NextTrack = Nothing
                If sSelectedItems.Contains(goTracks.LoopTrack.sID & ",") Then goTracks.LoopTrack = Nothing
                ' ToArray takes a copy, so entries can be removed from the queue while looping
                ' over it.
                For Each oTrack As Track In goTracks.QuickQueue.ToArray
                    If sSelectedItems.Contains(oTrack.sID & ",") Then goTracks.QuickQueue.Remove(oTrack)
                Next

                If Bookmarks_TrackDeletedHandler IsNot Nothing Then Bookmarks_TrackDeletedHandler.Invoke()
                If History_TrackDeletedHandler IsNot Nothing Then History_TrackDeletedHandler.Invoke()
                If iSelectCount >= 100 AndAlso RecycleBin_TrackDeletedBulkHandler IsNot Nothing Then RecycleBin_TrackDeletedBulkHandler.Invoke()

                If goTracks.Count > 0 Then
                    goTracks.BookmarkCount -= iBookmarkedCount
                    ' Only unplayed tracks reduce the unplayed count. Deleting 10 tracks, 3 of
                    ' them played, lowers it by 7.
                    goTracks.UnplayedCount -= iSelectCount - iPlayedCount

                    StatusBar.Items(3).Text = $"{goTracks.UnplayedCount.ToString("N0")} track{If(goTracks.UnplayedCount = 1, "", "s")} remaining"
                    StatusBar.Items(4).Text = $"{goTracks.Count.ToString("N0")} track{If(goTracks.Count = 1, "", "s")}"
                Else
                    StatusBar.Items(3).Text = "0 tracks remaining"
                    StatusBar.Items(4).Text = "0 tracks"
                    ' Once no tracks remain, ClearAll empties the collection, including its
                    ' special tracks and quick queue.
                    goTracks.ClearAll()
                End If
                StatusBar.Items(2).Text = ""

                ' Any leftover parameters are cleared before the table is sent as the
                ' ttDeleteTrack table type together with the playlist ID.
                goDatabase.Parameters.Clear()
                goDatabase.Parameters.Add("@T", dtTracks, "ttDeleteTrack")
                goDatabase.Parameters.Add("@PlaylistID", goTracks.PlayListID)
                goDatabase.Execute("spDeleteTrackEx")
            End If
            goLog.StopProc()
            Return True
        Catch ex As Exception
            goLog.StopProc("", ex)
            If gbIsIDE Then Stop
            Return False

        Finally
            ' The progress bar value is not reset here; it is set back to 0 whenever the bar is
            ' next shown for a large deletion.
            ProgressBar.Visible = False
            Cursor = Cursors.Default

        End Try

    End Function

End Class
