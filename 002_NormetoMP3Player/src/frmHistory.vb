''' <summary>
''' Shows the play history for the current catalog, filtered by a date range picked in lstDates.
''' Picking a range stores it in peView, and LoadItems fills lvTracks from spGetHistory using the
''' catalog and the range's number. The Delete and Exclude buttons, the Delete key and the
''' right-click menu act on the selected rows and send them as a table parameter to spDeleteTrackEx.
''' Delete also removes the tracks from frmMain's list and goTracks. On load the form stores three
''' callbacks on frmMain so the main form can report plays, deletions and catalog switches. Closing
''' clears those callbacks and saves the chosen range.
''' </summary>
Public Class frmHistory
    Inherits Normeto.Inherits.Forms.FormBase

    Private Enum ViewStates
        All
        Today
        Yesterday
        ThisWeek
        ThisMonth
        ThisYear
    End Enum

    ''' <summary>
    ''' Each context-menu item carries one of these values in its Tag, and lvTracksContextMenu_Click
    ''' switches on it to choose the action.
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

    ''' <summary>
    ''' Current date filter. It defaults to Today, is replaced on load by the saved setting, is
    ''' updated whenever lstDates changes, and is written back on close.
    ''' </summary>
    Private peView As ViewStates = ViewStates.Today


    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub Form_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles Me.Load
        Try

            goLog.StartProc("frmHistory.Form_Load()")

            ''Title
            Me.SetFormTitle("History", goOptions.CatalogName)

            ''Buildings a List of Dates.
            With Me.lstDates.Items
                ' Both the value and the list position of each entry equal its ViewStates number.
                ' That lets Form_Load select by peView and lets lstDates_SelectedIndexChanged cast
                ' Value straight back to the enum.
                .Add(New Normeto.Controls.ListItem("All", 0))
                .Add(New Normeto.Controls.ListItem("Today", 1))
                .Add(New Normeto.Controls.ListItem("Yesterday", 2))
                .Add(New Normeto.Controls.ListItem("This week", 3))
                .Add(New Normeto.Controls.ListItem("This Month", 4))
                .Add(New Normeto.Controls.ListItem("This Year", 5))
            End With

            With Me.lvTracks
                .Columns.Add("Title")
                .Columns.Add("Album")
                .Columns.Add("Artist")
                ' Played and Last Played get fixed widths. Filename gets width 0 so it is hidden,
                ' but it is still subitem 5, which Copy Filename and Open Containing Folder read.
                .Columns.Add("Played", 45)
                .Columns.Add("Last Played", 120)
                .Columns.Add("Filename", 0)

                ' Title takes 60% and Album and Artist 20% each of the client width, truncated.
                ' For example, a width of 333 gives 199, 66 and 66.
                Dim ivWidth As Integer = .ClientSize.Width
                .Columns(0).Width = Convert.ToInt32(Math.Truncate(ivWidth * 0.6))
                .Columns(1).Width = Convert.ToInt32(Math.Truncate(ivWidth * 0.2))
                .Columns(2).Width = .Columns(1).Width
            End With
            Me.AddSavedListview(Me.lvTracks)


            ''Add Event Handlers.
            frmMain.History_TrackPlayedHandler = AddressOf Me.TrackPlayedEvent
            frmMain.History_TrackDeletedHandler = AddressOf Me.TrackDeletedEvent
            frmMain.History_CatalogChangedHandler = AddressOf Me.CatalogChangedEvent

            ' Setting SelectedIndex raises lstDates_SelectedIndexChanged, which performs the first
            ' LoadItems. This works because each entry's index equals its enum value.
            Me.peView = Registry.GetKeyE(Of ViewStates)("ViewID", ViewStates.Today, "History")
            Me.lstDates.SelectedIndex = Me.peView

            goLog.StopProc()

        Catch ex As Exception
            goLog.StopProc(oError:=ex)
            ' Errors are logged by passing the exception to StopProc, and the debugger breaks only
            ' when gbIsIDE is set. Every handler here follows this pattern.
            If gbIsIDE Then Debugger.Break()
        Finally
            ' Runs whether loading succeeded or failed, so the list always ends up with focus.
            Me.lvTracks.Focus()
        End Try
    End Sub

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub LoadItems()
        Try

            goLog.StartProc("frmHistory.LoadItems()")
            Me.Cursor = Cursors.WaitCursor

            ' Clearing first means an empty or failed query leaves no stale rows from the previous
            ' range.
            Me.lvTracks.Items.Clear()
            goDatabase.Parameters.Add("@CatalogID", goOptions.CatalogID)
            ' Format "d" sends the enum's number as text. For example, ThisWeek becomes "3".
            goDatabase.Parameters.Add("@Method", Me.peView.ToString("d"))
            ' The Using block disposes the table once its rows have been copied into the list.
            Using dt As DataTable = goDatabase.GetDataTable("spGetHistory", "DT")
                ' A null or empty result adds nothing. The Finally block still sets the label to
                ' "0 Tracks" and lets SetButtons disable the buttons.
                If Not dt Is Nothing AndAlso dt.Rows.Count > 0 Then
                    With Me.lvTracks
                        .BeginUpdate()
                        For Each dr As DataRow In dt.Rows
                            ' The constructor fills the ID, title, album and artist. The three
                            ' subitems added after it follow the column order, which puts the
                            ' filename at subitem 5.
                            Dim olvi As System.Windows.Forms.ListViewItem = .Items.Add(
                                New TrackListViewItem(
                                        dr("TrackID").ToString,
                                        dr("Title").ToString,
                                        dr("Album").ToString,
                                        dr("Artist").ToString))
                            olvi.SubItems.Add(dr("PlayCount").ToString)
                            ' Shows the play time on a 12-hour clock. For example, a row created
                            ' at 14:05 shows "02:05 PM" after its date.
                            olvi.SubItems.Add(Convert.ToDateTime(dr("Created")).ToString("MM/dd/yyyy hh:mm tt"))
                            olvi.SubItems.Add(dr("Filename").ToString)
                        Next
                        .EndUpdate()
                    End With
                End If
            End Using


            goLog.StopProc()

        Catch ex As Exception
            goLog.StopProc(oError:=ex)
            If gbIsIDE Then Debugger.Break()
        Finally
            ' The cursor, count label and button states are refreshed here, so the UI reflects
            ' whatever rows were loaded even if an error occurred.
            Me.Cursor = Cursors.Default

            Me.lblItems.Text = Me.lvTracks.Items.Count & " Tracks"

            Me.SetButtons()

            Me.lvTracks.Focus()
        End Try
    End Sub

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles btnDelete.Click
        Try

            goLog.StartProc("frmHistory.btnDelete_Click()")
            Me.Cursor = Cursors.WaitCursor

            ' The check runs once before the loop. The recycle-bin callback then receives each
            ' deleted Track.
            Dim lbHasHandler As Boolean =
                (frmMain.RecycleBin_TrackDeletedHandler IsNot Nothing)

            ''Build a datatable to send to a procedure.
            Dim dt As New DataTable
            ' This column layout is what the "ttDeleteTrack" table type passed to spDeleteTrackEx
            ' expects. Delete sends Deleted=1 with Excluded null, while Exclude sends 1 for both.
            dt.Columns.Add("TrackID", GetType(Integer))
            dt.Columns.Add("Deleted", GetType(Integer))
            dt.Columns.Add("Excluded", GetType(Integer))

            Me.lvTracks.BeginUpdate()
            For Each olvi As TrackListViewItem In Me.lvTracks.SelectedItems

                Dim IDs As String = olvi.sID

                ''Build the DataRow for the datatable parameter.
                Dim dr As DataRow = dt.NewRow
                ' The string ID is stored in an Integer column, so the DataRow converts it when it
                ' is assigned.
                dr("TrackID") = IDs
                dr("Deleted") = 1
                dr("Excluded") = DBNull.Value
                dt.Rows.Add(dr)

                ''Invoke RecycleBin event.
                If lbHasHandler Then
                    ' This call runs before the track leaves goTracks, because it looks the Track
                    ' up there by its ID.
                    frmMain.RecycleBin_TrackDeletedHandler.Invoke(goTracks.Item(IDs))
                End If

                ''Remove from other listview & collection.
                If frmMain.lvTracks.Items.ContainsKey(IDs) Then CType(frmMain.lvTracks.Items.Item(IDs), ListViewItem).Remove()
                If goTracks.ContainsKey(IDs) Then goTracks.Remove(goTracks.Item(IDs))

                ''Remove from this listview.
                olvi.Remove()

                ''Check if the track being removed is the 'Current' track.
                If IDs = goTracks.PlayingTrack.sID Then
                    goTracks.PlayingTrack = Nothing
                End If
                If IDs = goTracks.CurrentTrack.sID Then
                    goTracks.CurrentTrack = Nothing
                End If
                If IDs = goTracks.NextTrack.sID Then
                    goTracks.NextTrack = Nothing
                End If
                If IDs = goTracks.LoopTrack.sID Then
                    goTracks.LoopTrack = Nothing
                End If
            Next
            Me.lvTracks.EndUpdate()

            ''Reindex the tracks
            For i As Integer = 0 To goTracks.Count - 1
                goTracks.Item(i).Index = i
            Next
            ' A slot that still holds a track (ID above 0) gets its Index refreshed from the
            ' collection entry with the same ID, so it matches the renumbering.
            If goTracks.PlayingTrack.ID > 0 Then goTracks.PlayingTrack.Index = goTracks.Item(goTracks.PlayingTrack.sID).Index
            If goTracks.CurrentTrack.ID > 0 Then goTracks.CurrentTrack.Index = goTracks.Item(goTracks.CurrentTrack.sID).Index
            If goTracks.NextTrack.ID > 0 Then goTracks.NextTrack.Index = goTracks.Item(goTracks.NextTrack.sID).Index
            If goTracks.LoopTrack.ID > 0 Then goTracks.LoopTrack.Index = goTracks.Item(goTracks.LoopTrack.sID).Index

            ''Delete tracks from database
            If dt.Rows.Count > 0 Then
                goDatabase.Parameters.Add("@T", dt, "ttDeleteTrack")
                goDatabase.Execute("spDeleteTrackEx")
            End If

            goLog.StopProc()

        Catch ex As Exception
            goLog.StopProc(oError:=ex)
            If gbIsIDE Then Debugger.Break()
        Finally
            Me.Cursor = Cursors.Default

            ' Runs even after an error, so the count and the buttons match the rows that are left.
            Me.lblItems.Text = Me.lvTracks.Items.Count & " Tracks"

            Me.SetButtons()
        End Try
        ' Focus is returned after the Try block, once the Finally cleanup has run.
        Me.lvTracks.Focus()
    End Sub

    ''' <summary>
    ''' Sends Deleted=1 and Excluded=1 for each selected row and removes it from this list. Unlike
    ''' Delete, it does not touch frmMain's list, goTracks or the playing, current, next and loop
    ''' slots.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub btnExclude_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles btnExclude.Click
        Try

            goLog.StartProc("frmHistory.btnExclude_Click()")
            Me.Cursor = Cursors.WaitCursor

            Dim lbHasHandler As Boolean =
                (frmMain.RecycleBin_TrackDeletedHandler IsNot Nothing)

            Dim dt As New DataTable
            dt.Columns.Add("TrackID", GetType(Integer))
            dt.Columns.Add("Deleted", GetType(Integer))
            dt.Columns.Add("Excluded", GetType(Integer))

            Me.lvTracks.BeginUpdate()
            For Each olvi As TrackListViewItem In Me.lvTracks.SelectedItems
                Dim IDs As String = olvi.sID

                Dim dr As DataRow = dt.NewRow
                dr("TrackID") = IDs
                dr("Deleted") = 1
                dr("Excluded") = 1
                dt.Rows.Add(dr)

                olvi.Remove()

                ''Invoke RecycleBin event.
                If lbHasHandler Then
                    ' The Track is still in goTracks here, so the lookup by ID works even though
                    ' the row has already left this list.
                    frmMain.RecycleBin_TrackDeletedHandler.Invoke(goTracks.Item(IDs))
                End If
            Next
            Me.lvTracks.EndUpdate()

            ''Delete track from database
            If dt.Rows.Count > 0 Then
                goDatabase.Parameters.Add("@T", dt, "ttDeleteTrack")
                goDatabase.Execute("spDeleteTrackEx")
            End If

            goLog.StopProc()

        Catch ex As Exception
            goLog.StopProc(oError:=ex)
            If gbIsIDE Then Debugger.Break()
        Finally
            Me.Cursor = Cursors.Default

            Me.lblItems.Text = Me.lvTracks.Items.Count & " Tracks"

            Me.SetButtons()
        End Try
        Me.lvTracks.Focus()
    End Sub

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub btnAdd2Playlist_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles btnAdd2Playlist.Click
        Try

            goLog.StartProc("frmHistory.btnAdd2Playlist_Click()")
            Me.Cursor = Cursors.WaitCursor

            ' Opens the playlist picker modally over this form. Inserts happen only when it
            ' returns a PlaylistID above zero.
            Using f As New frmAdd2Playlist(Global.Normeto.MP3Player.ViewStates.NewOnly, False)
                With f
                    .Owner = Me
                    .StartPosition = FormStartPosition.CenterParent
                    .ShowDialog()
                    If .PlaylistID > 0 Then
                        ' Builds one INSERT per selected row into a single batch. CInt forces both
                        ' values to integers before they enter the SQL text. For example, playlist
                        ' 7 with tracks 12 and 15 gives two statements.
                        Dim sb As New Text.StringBuilder
                        For Each olvi As TrackListViewItem In Me.lvTracks.SelectedItems
                            sb.Append(String.Format("INSERT INTO PlaylistTracks_Map " &
                                                    "(PlaylistID,TrackID) VALUES ({0},{1});", CInt(.PlaylistID), CInt(olvi.sID)))
                        Next
                        ' An empty batch, meaning no selection, skips Execute.
                        If sb.ToString.Length > 0 Then goDatabase.Execute(sb.ToString)
                    End If
                End With
            End Using

            goLog.StopProc()

        Catch ex As Exception
            goLog.StopProc(oError:=ex)
            If gbIsIDE Then Debugger.Break()
        Finally
            Me.Cursor = Cursors.Default
        End Try
        Me.lvTracks.Focus()
    End Sub

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub SetButtons()
        Try
            goLog.StartProc("frmHistory.SetButtons()")

            ' The three action buttons are enabled only while at least one row is selected.
            If Me.lvTracks.Items.Count > 0 AndAlso Me.lvTracks.SelectedItems.Count > 0 Then
                Me.btnDelete.Enabled = True
                Me.btnExclude.Enabled = True
                Me.btnAdd2Playlist.Enabled = True
            Else
                Me.btnDelete.Enabled = False
                Me.btnExclude.Enabled = False
                Me.btnAdd2Playlist.Enabled = False
            End If

            goLog.StopProc()
        Catch ex As Exception
            goLog.StopProc(oError:=ex)
            If gbIsIDE Then Debugger.Break()
        End Try
    End Sub

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub lvTracks_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) _
        Handles lvTracks.KeyUp
        Try

            goLog.StartProc("frmHistory.lvTracks_KeyUp()")
            Me.Cursor = Cursors.WaitCursor

            With Me.lvTracks
                Select Case e.KeyCode
                    Case Keys.Delete
                        ' Passes Nothing for sender and e, which btnDelete_Click does not read.
                        ' The same call is made from the context menu.
                        btnDelete_Click(Nothing, Nothing)
                End Select
            End With

            goLog.StopProc()

        Catch ex As Exception
            goLog.StopProc(oError:=ex)
            If gbIsIDE Then Debugger.Break()
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub lvTracks_MouseDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) _
        Handles lvTracks.MouseDoubleClick
        Try
            goLog.StartProc("frmHistory.lvTracks_MouseDoubleClick()")

            ' Only a left double-click plays a track. It takes the first selected row, finds the
            ' Track in goTracks by ID and hands it to frmMain.StartTrack.
            If e.Button = Windows.Forms.MouseButtons.Left Then
                Me.Cursor = Cursors.WaitCursor

                Dim oTrack As Track =
                    goTracks.Item(Me.lvTracks.SelectedItems.Item(0).sID)

                frmMain.StartTrack(oTrack, True, False)

            End If

            goLog.StopProc()
        Catch ex As Exception
            goLog.StopProc(oError:=ex)
            If gbIsIDE Then Debugger.Break()
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub lvTracks_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) _
        Handles lvTracks.SelectedIndexChanged
        ' Runs only when something is selected, so clearing the selection does not change the
        ' button states here.
        If Me.lvTracks.SelectedItems.Count > 0 Then
            Try
                goLog.StartProc("frmHistory.lvTracks_SelectedIndexChanged()")

                SetButtons()

                goLog.StopProc()
            Catch ex As Exception
                goLog.StopProc(oError:=ex)
                If gbIsIDE Then Debugger.Break()
            End Try
        End If
    End Sub

    Private Sub lvTracks_MouseUp(sender As Object, e As MouseEventArgs) _
        Handles lvTracks.MouseUp
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Try
                Select Case Me.lvTracks.SelectedItems.Count
                    Case Is > 0
                        With New ContextMenuStrip
                            ' A new menu is built on every right-click. Its Closed handler queues
                            ' Dispose through BeginInvoke, so the menu is disposed after the close
                            ' event has finished.
                            AddHandler .Closed, Sub(s As Object, a As ToolStripDropDownClosedEventArgs) BeginInvoke(New MethodInvoker(AddressOf CType(s, ContextMenuStrip).Dispose))
                            .ImageScalingSize = New Size(24, 24)
                            .RenderMode = ToolStripRenderMode.Professional
                            .Renderer = New Graphics.ToolStripDropDownRenderer

                            ' Open Containing Folder appears only for a single selection, since
                            ' its action reads SelectedItems(0).
                            If Me.lvTracks.SelectedItems.Count = 1 Then
                                .Items.Add("Open Containing Folder",
                                           My.Resources.Resources.Folder_Open_24x24,
                                           AddressOf lvTracksContextMenu_Click).Tag = lvTracksContextMenu.OpenFolder
                                .Items.Add("-")
                            End If
                            .Items.Add("&Delete",
                                       My.Resources.Resources.Delete_24x24,
                                       AddressOf lvTracksContextMenu_Click).Tag = lvTracksContextMenu.Delete
                            .Items.Add("&Exclude",
                                       My.Resources.Resources.flag_red_24x24,
                                       AddressOf lvTracksContextMenu_Click).Tag = lvTracksContextMenu.Exclude
                            .Items.Add("&Add to Playlist",
                                       My.Resources.Resources.Add_to_Playlist_24x24,
                                       AddressOf lvTracksContextMenu_Click).Tag = lvTracksContextMenu.Add2Playlist
                            .Items.Add("-")
                            .Items.Add("Copy Title - Artist - Album",
                                       My.Resources.Resources.copy_24x24,
                                       AddressOf lvTracksContextMenu_Click).Tag = lvTracksContextMenu.CopyAAT
                            .Items.Add("Copy Title - Artist",
                                       My.Resources.Resources.copy_24x24,
                                       AddressOf lvTracksContextMenu_Click).Tag = lvTracksContextMenu.CopyAT
                            .Items.Add("Copy Filename",
                                       My.Resources.Resources.copy_24x24,
                                       AddressOf lvTracksContextMenu_Click).Tag = lvTracksContextMenu.CopyF
                            .Show(Me.lvTracks, New Point(e.X, e.Y))
                        End With
                End Select
            Catch ex As Exception
                goLog.StartStopProc("frmHistory.lvTracks_MouseUp()", "", ex)
                If gbIsIDE Then Debugger.Break()
            End Try
        End If
    End Sub

    Public Sub lvTracksContextMenu_Click(sender As Object, e As EventArgs)
        Try
            goLog.StartProc("frmHistory.lvTracksContextMenu_Click()")

            ' Reads back the enum value stored in the clicked item's Tag.
            Dim iAction As lvTracksContextMenu = CType(sender, ToolStripItem).Tag
            Select Case iAction
                Case lvTracksContextMenu.Add2Playlist
                    btnAdd2Playlist_Click(Nothing, Nothing)
                Case lvTracksContextMenu.CopyAT
                    ' Builds one line per selected row as "Artist - Title", or just whichever of
                    ' the two is non-empty. Rows with both empty are skipped. For example, artist
                    ' "A" and title "T" give "A - T".
                    Clipboard.Clear()

                    Dim sCopy As String = ""
                    Dim sTemp As String = ""
                    For i As Integer = 0 To Me.lvTracks.SelectedItems.Count - 1
                        With CType(Me.lvTracks.SelectedItems(i), TrackListViewItem)
                            sTemp = .Artist

                            If .Text.Length > 0 Then
                                If sTemp.Length > 0 Then
                                    sTemp &= " - " & .Text
                                Else
                                    sTemp = .Text
                                End If
                            End If
                        End With
                        If sTemp.Length > 0 Then
                            sCopy &= sTemp & Environment.NewLine
                        End If
                    Next
                    If sCopy.Length = 0 Then
                        ' There is no text to copy.
                    ElseIf Me.lvTracks.SelectedItems.Count = 1 Then
                        ' With one row selected, the final Environment.NewLine is cut off (two
                        ' characters on Windows). With several rows, every line, including the
                        ' last, keeps its line break.
                        Clipboard.SetText(sCopy.Remove(sCopy.Length - 2))
                    Else
                        Clipboard.SetText(sCopy)
                    End If
                Case lvTracksContextMenu.CopyAAT
                    Clipboard.Clear()

                    Dim sCopy As String = ""
                    Dim sTemp As String = ""
                    For i As Integer = 0 To Me.lvTracks.SelectedItems.Count - 1
                        With CType(Me.lvTracks.SelectedItems(i), TrackListViewItem)
                            ' Builds the text in the order artist, album, title. For example, "A",
                            ' "B" and "T" give "A - B - T", and an empty album gives "A - T".
                            sTemp = .Artist

                            If .Album.Length > 0 Then
                                sTemp &= " - " & .Album
                            End If
                            If .Text.Length > 0 Then
                                If sTemp.Length > 0 Then
                                    sTemp &= " - " & .Text
                                Else
                                    sTemp = .Text
                                End If
                            End If
                        End With
                        If sTemp.Length > 0 Then
                            sCopy &= sTemp & Environment.NewLine
                        End If
                    Next
                    If sCopy.Length = 0 Then
                        ' There is no text to copy.
                    ElseIf Me.lvTracks.SelectedItems.Count = 1 Then
                        Clipboard.SetText(sCopy.Remove(sCopy.Length - 2))
                    Else
                        Clipboard.SetText(sCopy)
                    End If
                Case lvTracksContextMenu.CopyF
                    Clipboard.Clear()

                    Dim sCopy As String = ""
                    For Each olvi As ListViewItem In Me.lvTracks.SelectedItems
                        ' Subitem 5 is the hidden Filename column, and each selected row
                        ' contributes one line.
                        sCopy &= olvi.SubItems(5).Text & Environment.NewLine
                    Next
                    If Me.lvTracks.SelectedItems.Count = 1 Then
                        Clipboard.SetText(sCopy.Remove(sCopy.Length - 2))
                    Else
                        Clipboard.SetText(sCopy)
                    End If
                Case lvTracksContextMenu.Delete
                    btnDelete_Click(Nothing, Nothing)
                Case lvTracksContextMenu.Exclude
                    btnExclude_Click(Nothing, Nothing)
                Case lvTracksContextMenu.OpenFolder
                    Dim u As Utility = New Utility
                    ' Passes the first selected row's file path to Utility.OpenExplorerToFile. The
                    ' menu offers this only for a single selection.
                    u.OpenExplorerToFile(CType(Me.lvTracks.SelectedItems(0), ListViewItem).SubItems(5).Text)
            End Select

            goLog.StopProc()
        Catch ex As Exception
            goLog.StopProc(oError:=ex)
            If gbIsIDE Then Debugger.Break()
        End Try
    End Sub


    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub lstDates_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles lstDates.SelectedIndexChanged
        ' An index of -1 means nothing is selected, and no load is attempted.
        If Me.lstDates.SelectedIndex > -1 Then
            Try
                goLog.StartProc("frmHistory.lstDates_SelectedIndexChanged()")
                Me.Cursor = Cursors.WaitCursor

                ''View is an Integer.
                Me.peView = CType(Me.lstDates.SelectedItem, Normeto.Controls.ListItem).Value

                ''Load the items for the selected View
                Me.LoadItems()

                goLog.StopProc()

            Catch ex As Exception
                goLog.StopProc(oError:=ex)
                If gbIsIDE Then Debugger.Break()
            Finally
                Me.Cursor = Cursors.Default
            End Try
        End If
    End Sub

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub TrackPlayedEvent(ByVal oTrack As Track)
        Try

            goLog.StartProc("frmHistory.TrackPlayedEvent()")

            Dim oLVI As TrackListViewItem = New TrackListViewItem(oTrack.ID, oTrack.Title, oTrack.Album, oTrack.Artist)

            With CType(oLVI, ListViewItem)

                oLVI.SubItems.Add(oTrack.PlayCount.ToString)
                ' Uses the same format as the Last Played column filled by LoadItems.
                .SubItems.Add(Convert.ToDateTime(oTrack.PlayedOn).ToString("MM/dd/yyyy hh:mm tt"))
                .SubItems.Add(oTrack.FileName)

            End With

            ''Insert the new TrackListViewItem
            Me.lvTracks.Items.Insert(0, oLVI)


            ''Enable any disabled buttons.
            Me.btnDelete.Enabled = True
            ' Delete and Add to Playlist are enabled here directly, without a selection check or
            ' SetButtons.
            Me.btnAdd2Playlist.Enabled = True

            ''Tack count label below the listview.
            Me.lblItems.Text = Me.lvTracks.Items.Count & " Tracks"

            goLog.StopProc()
        Catch ex As Exception
            goLog.StopProc(oError:=ex)
            If gbIsIDE Then Debugger.Break()
        End Try
    End Sub

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub TrackDeletedEvent()
        Try
            goLog.StartProc("frmHistory.TrackDeletedEvent()")
            Me.Cursor = Cursors.WaitCursor

            ' The callback receives no track, so the whole list is reloaded from the database for
            ' the current filter.
            Me.LoadItems()

            goLog.StopProc()

        Catch ex As Exception
            goLog.StopProc(oError:=ex)
            If gbIsIDE Then Debugger.Break()
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub CatalogChangedEvent(ByVal iCatalogID As Integer)
        Try
            goLog.StartProc("frmHistory.CatalogChangedEvent()")
            Me.Cursor = Cursors.WaitCursor

            Me.SetFormTitle("History", goOptions.CatalogName)

            Me.LoadItems()

            goLog.StopProc()
        Catch ex As Exception
            goLog.StopProc(oError:=ex)
            If gbIsIDE Then Debugger.Break()
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub frmHistory_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) _
        Handles Me.Closing
        Try
            goLog.StartProc("frmHistory.frmHistory_Closing()")

            ' Saves the numeric view, which Form_Load reads back on the next open with Today as
            ' the default.
            Registry.SetKeyI("ViewID", Me.peView, "History")

            ''Clear all handlers.
            frmMain.History_TrackPlayedHandler = Nothing
            frmMain.History_TrackDeletedHandler = Nothing
            frmMain.History_CatalogChangedHandler = Nothing

            goLog.StopProc()
        Catch ex As Exception
            goLog.StopProc(oError:=ex)
            If gbIsIDE Then Debugger.Break()
        End Try
    End Sub

End Class
