' Shows the bookmarked tracks of the current catalog in a list view and lets the user select,
' copy, delete, exclude or add them to a playlist from a right-click menu. On load it sizes the
' columns, registers three callbacks on frmMain so the main form can make it reload when tracks
' are deleted, the catalog changes or a track is bookmarked, and it clears those callbacks when
' closing. Every path that changes data ends in LoadItems, which rebuilds the whole list from
' spGetBookmarks instead of editing rows in place. State is shared through the globals goDatabase,
' goOptions, goTracks and frmMain.
Imports System.ComponentModel
Imports System.Drawing.Text

Imports Normeto.Debugging
Imports Normeto.Graphics

Public Class frmBookmarks

#Region "Class variables"
    ''' <summary>
    ''' Each context menu item stores one of these values in its Tag, and lvTracksContextMenu_Click
    ''' reads it back to pick the action.
    ''' </summary>
    Private Enum lvTracksContextMenu
        OpenFolder
        Delete
        Exclude
        Add2Playlist
        CopyAAT
        CopyAT
        CopyF
    End Enum
#End Region

#Region "Form Load Methods..."
    Private Sub Form_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Try
            goLog.StartProc("frmBookmarks.Form_Load()")

            SetFormTitle("Bookmarks", goOptions.CatalogName)

            With lvTracks
                With .Columns
                    .Add("Title")
                    .Add("Album")
                    .Add("Artist")
                    ' Filename gets a fixed 250 pixels, while the other three columns are sized
                    ' below from the list's client width.
                    .Add("Filename", 250)
                End With

                ' For a 1000 pixel client width, Title gets 600, Album 200 and Artist 200, so
                ' together with Filename the columns are wider than the client area.
                Dim iWidth As Integer = .ClientSize.Width
                .Columns(0).Width = CInt(Math.Truncate(iWidth * 0.6))
                .Columns(1).Width = CInt(Math.Truncate(iWidth * 0.2))
                .Columns(2).Width = .Columns(1).Width
            End With

            AddSavedListview(lvTracks)

            ' The callbacks are registered before the first load so that events raised during or
            ' after loading refresh this form; frmBookmarks_Closing sets them back to Nothing.
            frmMain.Bookmarks_TrackDeletedHandler = AddressOf TrackDeletedEvent
            frmMain.Bookmarks_CatalogChangedHandler = AddressOf CatalogChangedEvent
            frmMain.Bookmarks_BookmarkedHandler = AddressOf BookmarkedEvent

            LoadItems()

            goLog.StopProc()
        Catch ex As Exception
            goLog.StopProc(, ex)
            If gbIsIDE Then Debugger.Break()
        Finally
            lvTracks.Focus()
        End Try
    End Sub

    ''' <summary>
    ''' Empties the list and refills it from the database for the current catalog, so callers never
    ''' need to patch individual rows.
    ''' </summary>
    Private Sub LoadItems()
        Try
            goLog.StartProc("frmBookmarks.LoadItems()")
            Me.Cursor = Cursors.WaitCursor
            lvTracks.Items.Clear()

            ' The parameter is added immediately before the call that uses it, as every database
            ' call in this form does.
            goDatabase.Parameters.Add("@CatalogID", goOptions.CatalogID)
            Using dt As DataTable = goDatabase.GetDataTable("spGetBookmarks", "DT")
                If dt IsNot Nothing Then
                    If dt.Rows.Count > 0 Then
                        lvTracks.BeginUpdate()

                        For Each row As DataRow In dt.Rows
                            ' The item holds ID, title, album and artist; the filename added next
                            ' becomes SubItems(3), the index read by the Copy Filename and Open
                            ' Containing Folder actions.
                            With lvTracks.Items.Add(New TrackListViewItem(row.Item("TrackID").ToString(), row.Item("Title").ToString, row.Item("Album").ToString, row.Item("Artist").ToString))
                                .SubItems.Add(row.Item("Filename").ToString())
                            End With
                        Next

                        lvTracks.EndUpdate()
                    End If
                End If
            End Using

            goLog.StopProc()
        Catch ex As Exception
            goLog.StopProc(, ex)
            If gbIsIDE Then Debugger.Break()
        Finally
            Me.Cursor = Cursors.Default
            ' These run in Finally so the cursor is restored and the count is shown even when
            ' loading fails; after a failure the count can be 0 because the list was already
            ' cleared.
            lblItems.Text = lvTracks.Items.Count & " Tracks"
            lvTracks.Focus()
        End Try
    End Sub
#End Region

#Region "Listview..."
    Private Sub lvTracks_KeyUp(sender As Object, e As KeyEventArgs) Handles lvTracks.KeyUp
        Try
            With lvTracks
                Select Case e.KeyCode
                    ' Ctrl+A with no Shift or Alt toggles the selection: if every row is already
                    ' selected it clears them, otherwise it selects all rows.
                    Case Keys.A ' handle ctrl+a 'select all'
                        If My.Computer.Keyboard.CtrlKeyDown And Not (My.Computer.Keyboard.ShiftKeyDown Or My.Computer.Keyboard.AltKeyDown) Then
                            .BeginUpdate()

                            If .SelectedItems.Count = .Items.Count Then
                                .SelectedItems.Clear()
                            Else
                                For i As Integer = 0 To .Items.Count - 1
                                    .Items(i).Selected = True
                                Next
                            End If

                            .EndUpdate()
                        End If
                End Select
            End With
        Catch ex As Exception
            goLog.StartStopProc("frmBookmarks.lvTracks_KeyUp()", , ex)
            If gbIsIDE Then Debugger.Break()
        End Try
    End Sub

    Private Sub lvTracks_MouseUp(sender As Object, e As MouseEventArgs) Handles lvTracks.MouseUp
        If e.Button = MouseButtons.Right Then
            Try
                Dim iCount As Integer = lvTracks.SelectedItems.Count

                ' The menu is built fresh on each right-click and only when at least one row is
                ' selected.
                If iCount > 0 Then
                    Dim oContextMenu As New ContextMenuStrip With {
                        .ImageScalingSize = New Size(24, 24),
                        .RenderMode = ToolStripRenderMode.Professional,
                        .Renderer = New ToolStripDropDownRenderer()
                    }
                    ' Dispose is queued with BeginInvoke so the menu is released after the current
                    ' event handling returns, not from inside its own Closed event.
                    AddHandler oContextMenu.Closed, Sub(s As Object, a As ToolStripDropDownClosedEventArgs) BeginInvoke(New MethodInvoker(AddressOf oContextMenu.Dispose))

                    ' Open Containing Folder is offered only for a single selection, which the
                    ' OpenFolder case relies on when it reads SelectedItems(0).
                    If iCount = 1 Then
                        oContextMenu.Items.Add("Open Containing Folder", My.Resources.Folder_Open_24x24, AddressOf lvTracksContextMenu_Click).Tag = lvTracksContextMenu.OpenFolder
                        oContextMenu.Items.Add("-")
                    End If

                    oContextMenu.Items.Add("&Delete", My.Resources.Delete_24x24, AddressOf lvTracksContextMenu_Click).Tag = lvTracksContextMenu.Delete
                    oContextMenu.Items.Add("&Exclude", My.Resources.flag_red_24x24, AddressOf lvTracksContextMenu_Click).Tag = lvTracksContextMenu.Exclude
                    oContextMenu.Items.Add("&Add to Playlist", My.Resources.Add_to_Playlist_24x24, AddressOf lvTracksContextMenu_Click).Tag = lvTracksContextMenu.Add2Playlist

                    oContextMenu.Items.Add("-")
                    oContextMenu.Items.Add("Copy Title - Artist - Album", My.Resources.copy_24x24, AddressOf lvTracksContextMenu_Click).Tag = lvTracksContextMenu.CopyAAT
                    oContextMenu.Items.Add("Copy Title - Artist", My.Resources.copy_24x24, AddressOf lvTracksContextMenu_Click).Tag = lvTracksContextMenu.CopyAT
                    oContextMenu.Items.Add("Copy Filename", My.Resources.copy_24x24, AddressOf lvTracksContextMenu_Click).Tag = lvTracksContextMenu.CopyF

                    oContextMenu.Show(lvTracks, New Point(e.X, e.Y))
                End If
            Catch ex As Exception
                goLog.StartStopProc("frmBookmarks.lvTracks_MouseUp()", , ex)
                If gbIsIDE Then Debugger.Break()
            End Try
        End If
    End Sub

    Public Sub lvTracksContextMenu_Click(sender As Object, e As EventArgs)
        Try
            goLog.StartProc("frmBookmarks.lvTracksContextMenu_Click()")

            Dim oCtl As lvTracksContextMenu = DirectCast(CType(sender, ToolStripItem).Tag, lvTracksContextMenu)

            Select Case oCtl
                Case lvTracksContextMenu.CopyAT
                    Clipboard.Clear()

                    ' Builds one "Artist - Title" line per selected row; with no artist only the
                    ' title is used, and rows with neither are skipped.
                    Dim sList As String = ""
                    Dim sArtist As String = ""

                    For i As Integer = 0 To lvTracks.SelectedItems.Count - 1
                        With DirectCast(lvTracks.SelectedItems(i), TrackListViewItem)
                            sArtist = .Artist
                            If .Text.Length > 0 Then
                                If sArtist.Length > 0 Then
                                    sArtist &= " - " & .Text
                                Else
                                    sArtist = .Text
                                End If
                            End If
                        End With

                        If sArtist.Length > 0 Then
                            sList &= sArtist & Environment.NewLine
                        End If
                    Next

                    ' When no row produced text, the clipboard is left cleared.
                    If sList.Length = 0 Then
                        ' There is no text to copy.
                    ElseIf lvTracks.SelectedItems.Count = 1 Then
                        ' For one row the trailing two-character newline is dropped so a single
                        ' line is copied; with several rows the last newline is kept.
                        Clipboard.SetText(sList.Remove(sList.Length - 2))
                    Else
                        Clipboard.SetText(sList)
                    End If

                ' Same as the CopyAT case but with the album in between, for example artist "A",
                ' album "B", title "C" gives "A - B - C".
                Case lvTracksContextMenu.CopyAAT
                    Clipboard.Clear()

                    Dim sList As String = ""
                    Dim sArtist As String = ""

                    For i As Integer = 0 To lvTracks.SelectedItems.Count - 1
                        With DirectCast(lvTracks.SelectedItems(i), TrackListViewItem)
                            sArtist = .Artist
                            If .Album.Length > 0 Then
                                sArtist &= " - " & .Album
                            End If
                            If .Text.Length > 0 Then
                                If sArtist.Length > 0 Then
                                    sArtist &= " - " & .Text
                                Else
                                    sArtist = .Text
                                End If
                            End If
                        End With

                        If sArtist.Length > 0 Then
                            sList &= sArtist & Environment.NewLine
                        End If
                    Next

                    If sList.Length = 0 Then
                        ' There is no text to copy.
                    ElseIf lvTracks.SelectedItems.Count = 1 Then
                        Clipboard.SetText(sList.Remove(sList.Length - 2))
                    Else
                        Clipboard.SetText(sList)
                    End If

                Case lvTracksContextMenu.CopyF
                    Clipboard.Clear()

                    Dim sList As String = ""

                    ' Unlike the other copy actions, every selected row adds a line here, even
                    ' when its filename is empty.
                    For Each oItem As ListViewItem In lvTracks.SelectedItems
                        sList &= oItem.SubItems(3).Text() & Environment.NewLine
                    Next

                    If lvTracks.SelectedItems.Count = 1 Then
                        Clipboard.SetText(sList.Remove(sList.Length - 2))
                    Else
                        Clipboard.SetText(sList)
                    End If

                ' Delete and Exclude share one path; the flag is True only for Exclude and sets
                ' the Excluded column in DeleteTracks.
                Case lvTracksContextMenu.Delete, lvTracksContextMenu.Exclude
                    DeleteTracks(oCtl = lvTracksContextMenu.Exclude)

                Case lvTracksContextMenu.Add2Playlist
                    ' The dialog returns a PlaylistID greater than 0 only when a playlist was
                    ' chosen; each selected track is then inserted with its own pair of
                    ' parameters.
                    Using f As New frmAdd2Playlist(ViewStates.Default, False) With {.Owner = Me, .StartPosition = FormStartPosition.CenterParent}
                        f.ShowDialog()
                        If f.PlaylistID > 0 Then
                            For Each oItem As TrackListViewItem In lvTracks.SelectedItems
                                goDatabase.Parameters.Add("@PlaylistID", f.PlaylistID)
                                goDatabase.Parameters.Add("@TrackID", oItem.ID)
                                goDatabase.Execute("INSERT INTO PlaylistTracks_Map (PlaylistID,TrackID) VALUES (@PlaylistID,@TrackID)")
                            Next
                        End If
                    End Using

                Case lvTracksContextMenu.OpenFolder
                    Dim oUtil As New Utility
                    oUtil.OpenExplorerToFile(lvTracks.SelectedItems(0).SubItems(3).Text)

            End Select

            goLog.StopProc()
        Catch ex As Exception
            goLog.StopProc(, ex)
            If gbIsIDE Then Debugger.Break()
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Deletes (or excludes) the selected tracks as frmHistory does: out of both lists, the
    ''' recycle bin told, and spDeleteTrackEx with the ttDeleteTrack rows.
    ''' </summary>
    Private Sub DeleteTracks(ByVal bExclude As Boolean)
        ' Column names and types must match the ttDeleteTrack table type passed to spDeleteTrackEx
        ' as a table-valued parameter.
        Dim dt As New DataTable
        dt.Columns.Add("TrackID", GetType(Integer))
        dt.Columns.Add("Deleted", GetType(Integer))
        dt.Columns.Add("Excluded", GetType(Integer))

        For Each oItem As TrackListViewItem In lvTracks.SelectedItems
            ' Deleted is always 1, and Excluded is 1 only when excluding.
            dt.Rows.Add(oItem.ID, 1, If(bExclude, 1, 0))
            ' The recycle bin is told using the goTracks entry before it is removed a line later,
            ' because the lookup by sID would not find it afterwards.
            If frmMain.RecycleBin_TrackDeletedHandler IsNot Nothing Then frmMain.RecycleBin_TrackDeletedHandler.Invoke(goTracks.Item(oItem.sID))
            If frmMain.lvTracks.Items.ContainsKey(oItem.sID) Then frmMain.lvTracks.Items(oItem.sID).Remove()
            If goTracks.ContainsKey(oItem.sID) Then goTracks.Remove(goTracks.Item(oItem.sID))
        Next
        ' Renumbers the remaining tracks so each Index equals its position again, for example
        ' after removing the track at index 1 of 0, 1, 2, the former 2 becomes 1.
        For i As Integer = 0 To goTracks.Count - 1
            goTracks.Item(i).Index = i
        Next

        ' The table is empty only when nothing was selected, in which case no database call is
        ' made.
        If dt.Rows.Count > 0 Then
            goDatabase.Parameters.Add("@T", dt, "ttDeleteTrack")
            goDatabase.Execute("spDeleteTrackEx")
        End If
        ' Reloads from the database so the list shows the bookmarks left after the procedure ran.
        LoadItems()
    End Sub

#Region "Form Events..."
    ''' <summary>
    ''' Called by frmMain through Bookmarks_BookmarkedHandler; a full reload picks up the new
    ''' bookmark.
    ''' </summary>
    Private Sub BookmarkedEvent()
        Try
            goLog.StartProc("frmBookmarks.BookmarkedEvent()")

            LoadItems()

            goLog.StopProc()
        Catch ex As Exception
            goLog.StopProc(, ex)
            If gbIsIDE Then Debugger.Break()
        End Try
    End Sub

    ''' <summary>
    ''' Called by frmMain through Bookmarks_TrackDeletedHandler so tracks deleted elsewhere
    ''' disappear from this list.
    ''' </summary>
    Private Sub TrackDeletedEvent()
        Try
            goLog.StartProc("frmBookmarks.TrackDeletedEvent()")

            LoadItems()

            goLog.StopProc()
        Catch ex As Exception
            goLog.StopProc(, ex)
            If gbIsIDE Then Debugger.Break()
        End Try
    End Sub

    ''' <summary>
    ''' The title and the reload both read the catalog from goOptions, not from the argument.
    ''' </summary>
    Private Sub CatalogChangedEvent(ByVal iCatalogID As Integer)
        Try
            goLog.StartProc("frmBookmarks.CatalogChangedEvent()")
            SetFormTitle("Bookmarks", goOptions.CatalogName)

            LoadItems()

            goLog.StopProc()
        Catch ex As Exception
            goLog.StopProc(, ex)
            If gbIsIDE Then Debugger.Break()
        End Try
    End Sub

    ''' <summary>
    ''' Clearing the handlers stops frmMain from calling into this form after it has closed.
    ''' </summary>
    Private Sub frmBookmarks_Closing(sender As Object, e As CancelEventArgs) Handles MyBase.Closing
        Try
            goLog.StartProc("frmBookmarks.frmBookmarks_Closing()")

            frmMain.Bookmarks_TrackDeletedHandler = Nothing
            frmMain.Bookmarks_CatalogChangedHandler = Nothing
            frmMain.Bookmarks_BookmarkedHandler = Nothing

            goLog.StopProc()
        Catch ex As Exception
            goLog.StopProc(, ex)
            If gbIsIDE Then Debugger.Break()
        End Try
    End Sub
#End Region

End Class
