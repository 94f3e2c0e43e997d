Imports Normeto.Debugging

''' <summary>
''' Lists the deleted tracks of the current catalogue and restores the selected ones. frmMain reports
''' deletions and catalogue changes through the RecycleBin handlers while the form is open.
''' </summary>
Public Class frmRecycleBin

    Private Sub Form_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Try
            goLog.StartProc("frmRecycleBin.Form_Load()")

            SetFormTitle("Recycle Bin", goOptions.CatalogName)
            With lvTracks.Columns
                .Add("Title", 220)
                .Add("Album", 150)
                .Add("Artist", 150)
            End With
            AddSavedListview(lvTracks)

            ' These three handlers let frmMain update this form while it is open. A single
            ' deletion adds one row, and a bulk deletion reloads the whole list. The Closing
            ' handler clears all three, so any handler added here must also be cleared there.
            frmMain.RecycleBin_TrackDeletedHandler = AddressOf TrackDeletedEvent
            frmMain.RecycleBin_TrackDeletedBulkHandler = AddressOf LoadItems
            frmMain.RecycleBin_CatalogChangedHandler = AddressOf CatalogChangedEvent

            LoadItems()

            goLog.StopProc()
        Catch ex As Exception
            goLog.StopProc(, ex)
            If gbIsIDE Then Debugger.Break()
        End Try
    End Sub

    Private Sub LoadItems()
        Try
            goLog.StartProc("frmRecycleBin.LoadItems()")
            lvTracks.Items.Clear()

            ' The catalogue ID is added to goDatabase's shared Parameters right before the query
            ' that uses it.
            goDatabase.Parameters.Add("@CatalogID", goOptions.CatalogID)
            Using dt As DataTable = goDatabase.GetDataTable("spGetRecycleBin", "DT")
                ' A Nothing table leaves the list empty, because it was already cleared above.
                If dt IsNot Nothing Then
                    lvTracks.BeginUpdate()
                    For Each row As DataRow In dt.Rows
                        lvTracks.Items.Add(New TrackListViewItem(row.Item("TrackID").ToString, row.Item("Title").ToString, row.Item("Album").ToString, row.Item("Artist").ToString))
                    Next
                    lvTracks.EndUpdate()
                End If
            End Using

            goLog.StopProc()
        Catch ex As Exception
            goLog.StopProc(, ex)
            If gbIsIDE Then Debugger.Break()
        Finally
            lblItems.Text = lvTracks.Items.Count & " Tracks"
            btnRestore.Enabled = lvTracks.SelectedItems.Count > 0
        End Try
    End Sub

    ''' <summary>
    ''' Undeletes the selected tracks and reloads the main list so they show there again.
    ''' </summary>
    Private Sub btnRestore_Click(sender As Object, e As EventArgs) Handles btnRestore.Click
        Try
            goLog.StartProc("frmRecycleBin.btnRestore_Click()")

            ' The selected IDs are joined into one list for a single procedure call. For example,
            ' IDs 12 and 40 give "12,40,", and TrimEnd turns that into "12,40". An empty selection
            ' makes no database call.
            Dim sTrackIDs As String = ""
            For Each oItem As TrackListViewItem In lvTracks.SelectedItems
                sTrackIDs &= oItem.sID & ","
            Next
            If sTrackIDs.Length > 0 Then
                goDatabase.Parameters.Add("@TrackID", sTrackIDs.TrimEnd(","c))
                goDatabase.Execute("spRestoreTrack")
                ' Both lists reload, so restored tracks leave the bin and appear again in the
                ' current playlist.
                LoadItems()
                frmMain.LoadPlayList(goTracks.PlayListID)
            End If

            goLog.StopProc()
        Catch ex As Exception
            goLog.StopProc(, ex)
            If gbIsIDE Then Debugger.Break()
        End Try
    End Sub

    Private Sub lvTracks_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lvTracks.SelectedIndexChanged
        btnRestore.Enabled = lvTracks.SelectedItems.Count > 0
    End Sub

    Private Sub TrackDeletedEvent(ByVal oTrack As Track)
        ' This ignores Nothing, IDs of 0 or less, and tracks already listed. ContainsKey searches
        ' items by Name, so the duplicate check works only where an item's Name is its sID.
        If oTrack IsNot Nothing AndAlso oTrack.ID > 0 AndAlso Not lvTracks.Items.ContainsKey(oTrack.sID) Then
            lvTracks.Items.Add(New TrackListViewItem(oTrack.sID, oTrack.Title, oTrack.Album, oTrack.Artist))
            lblItems.Text = lvTracks.Items.Count & " Tracks"
        End If
    End Sub

    ''' <summary>
    ''' The list follows goOptions.CatalogID, not iCatalogID.
    ''' </summary>
    Private Sub CatalogChangedEvent(ByVal iCatalogID As Integer)
        SetFormTitle("Recycle Bin", goOptions.CatalogName)
        LoadItems()
    End Sub

    Private Sub frmRecycleBin_Closing(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' With the handlers cleared, frmMain no longer calls into this form once it closes.
        frmMain.RecycleBin_TrackDeletedHandler = Nothing
        frmMain.RecycleBin_TrackDeletedBulkHandler = Nothing
        frmMain.RecycleBin_CatalogChangedHandler = Nothing
    End Sub

End Class
