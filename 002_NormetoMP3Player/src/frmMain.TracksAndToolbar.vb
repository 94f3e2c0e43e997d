' Imports audio files into the catalog database, finds audio files under a folder, exports track
' lists, and handles the main form's playback and playlist toolbar buttons. InsertTracks reads
' each file's tags and resolves artist, album and genre to IDs through in-memory caches loaded
' once from the database. It then inserts or updates the track row and, optionally, maps the track
' to a playlist, reporting progress to an optional frmProgress. Toolbar handlers mostly pass a
' ToolbuttonIndexes value to ControlButtonsClick, or flip a flag in Common.goOptions and refresh
' the button image. Every method pairs goLog.StartProc with StopProc and logs failures instead of
' letting them reach the caller.
Imports System.Data.SqlClient
Imports System.Diagnostics.Eventing.Reader
Imports System.Drawing.Drawing2D
Imports System.IO
Imports Microsoft.Win32
Imports Normeto.AmazonWebServices
Imports Normeto.Audio
Imports Normeto.Configuration
Imports Normeto.Controls
Imports Normeto.Data
Imports Normeto.Debugging
Imports Normeto.Diagnostics
Imports Normeto.FileIO
Imports Normeto.Formatting
Imports Normeto.Framework
Imports Normeto.Graphics
Imports Normeto.Inherits.Forms
Imports Normeto.MP3Player.My.Resources

Partial Public Class frmMain
    Inherits Normeto.Inherits.Forms.FormBase

#Region " Methods "

#Region " Track Methods "

    ''' <summary>
    ''' Imports each path in saFiles into the current catalog; when iPlaylistID is positive, each
    ''' imported file that isn't skipped is also mapped into that playlist. Progress goes to oForm
    ''' only if one is passed and bSupressUI is False. Afterwards the track lists are reloaded, so
    ''' the caller doesn't have to refresh them. A Nothing list returns at once, without logging.
    ''' </summary>
    Public Sub InsertTracks(ByVal saFiles As List(Of String), Optional ByVal iPlaylistID As Long = 0, Optional ByVal bSupressUI As Boolean = False, Optional ByRef oForm As frmProgress = Nothing, Optional ByVal bAllowCancel As Boolean = True, Optional ByVal bCancel As Boolean = False)

        If saFiles Is Nothing Then Exit Sub

        Try
            ' Each method brackets its work with StartProc and StopProc, and passes the exception
            ' to StopProc on failure, so every entry has a matching exit in the log.
            Common.goLog.StartProc($"frmMain_Utility.InsertTracks({iPlaylistID},{bSupressUI},[oForm],{bAllowCancel},{bCancel})")

            Dim oArtists As New DataTable
            Dim oAlbums As New DataTable
            Dim oGenres As New DataTable
            Dim oTracks As New DataTable

            Dim iArtistID As Integer
            Dim iAlbumID As Integer
            Dim iGenreID As Integer
            Dim iTrackID As Integer
            Dim iCounter As Integer
            Dim iFiles As Integer = saFiles.Count
            Dim oRow As DataRow
            Dim iSkipped As Integer
            Dim oTrack As Track = Nothing
            Dim bUpdateUI As Boolean
            Dim oRows() As DataRow
            Dim bSkipped As Boolean
            Dim sSkipped As String
            Dim sb As New Text.StringBuilder

            ' With no progress form, the import still runs but nothing is displayed, and iCounter
            ' stays at zero.
            bUpdateUI = oForm IsNot Nothing

            If Not bSupressUI Then
                If bUpdateUI Then
                    With oForm
                        .lblTitle.Text = $"Importing {iFiles.ToString} audio files. This operation make take several minutes if there are a lot of files found, the files are on a network share, or the file has embedded objects (such as album art)"
                        .ProgressBar.Minimum = 0
                        .ProgressBar.Value = 0
                        ' Maximum equals the file count, so the value set after each file reaches
                        ' Maximum exactly when the last file is done.
                        .ProgressBar.Maximum = iFiles
                        .cmdCancel.Enabled = bAllowCancel
                        .lvItems.Columns.Clear()
                        ' The two columns are filled through ProgressUpdatedHandler with the file
                        ' path and the skip reason.
                        .lvItems.Columns.Add("", 300)
                        .lvItems.Columns.Add("", 55)
                        .Cursor = Cursors.WaitCursor
                    End With
                End If
            End If

            ' A negative playlist ID is treated as "no playlist", so the mapping step further down
            ' is skipped.
            If iPlaylistID < 0 Then iPlaylistID = 0

            ' Track other objects to reduce db hits
            goDatabase.Parameters.Add("@CatalogID", goOptions.CatalogID)

            ' One call loads four caches in a fixed table order: artists, albums, genres, tracks.
            ' Rows added later in the loop go into these tables too, so a second file with the
            ' same artist in the same batch finds the new row instead of saving the artist again.
            Using oDS As DataSet = goDatabase.GetDataSet("spGetInsertTracksCache", "DS")
                oArtists = oDS.Tables(0)
                oAlbums = oDS.Tables(1)
                oGenres = oDS.Tables(2)
                ' The tables outlive the Using block, which disposes only the DataSet. They are
                ' disposed in the Finally below.
                oTracks = oDS.Tables(3)
            End Using

            Try

                For Each sFilepath As String In saFiles
                    bSkipped = False
                    sSkipped = ""

                    ' Cancel is checked only between files, so the file in progress always
                    ' finishes. Exit For still runs the playlist reload and form handling after
                    ' the loop.
                    If Not bSupressUI Then If bUpdateUI AndAlso oForm.Cancel Then Exit For

                    ' The extension is matched ignoring case. The Else branch never yields Nothing,
                    ' so "Tag Error" only comes from the tag readers.
                    If sFilepath.EndsWith("mp3", StringComparison.OrdinalIgnoreCase) Then
                        oTrack = MP3Tag.ReadID3v2Tag(sFilepath)
                    ElseIf sFilepath.EndsWith("flac", StringComparison.OrdinalIgnoreCase) Then
                        oTrack = FLACTag.ReadFLACTag(sFilepath)
                    Else
                        ' The title is the file name, e.g. "C:\Music\a.wav" gives "a.wav".
                        oTrack = New Track With {.Title = Path.GetFileName(sFilepath), .FileName = sFilepath}
                    End If

                    ' *** Only process if this is a media file
                    If oTrack IsNot Nothing Then

                        ' *** Save the Artist
                        If oTrack.Artist.Length > 0 Then
                            ' Matching uses the lower-cased LabelLow column, so "The Beatles" and
                            ' "the beatles" resolve to one ArtistID. An empty artist gives ID 0
                            ' instead of a lookup.
                            oRows = oArtists.Select("LabelLow = " & goDatabase.SQLText(oTrack.Artist.ToLower))
                            ' An upper bound of -1 means Select returned no rows, so the artist is
                            ' new.
                            If oRows.GetUpperBound(0) = -1 Then
                                goDatabase.Parameters.Add("@Label", oTrack.Artist)
                                ' The integer returned by spSaveArtist becomes the new ArtistID
                                ' and is cached with the label and its lower-case key.
                                iArtistID = goDatabase.GetInt("spSaveArtist", 0)
                                oRow = oArtists.NewRow
                                oRow("ArtistID") = iArtistID
                                oRow("Label") = oTrack.Artist
                                oRow("LabelLow") = oTrack.Artist.ToLower
                                oArtists.Rows.Add(oRow)
                                oRow = Nothing
                            Else
                                iArtistID = Convert.ToInt32(oRows(0).Item("ArtistID"))
                                ' Same artist with different casing, e.g. cached "the beatles" and
                                ' tag "The Beatles": the stored label is overwritten with the
                                ' latest spelling, both in the database and in the cache.
                                If oRows(0).Item("Label").ToString <> oTrack.Artist Then
                                    With goDatabase.Parameters
                                        .Add("@ArtistID", iArtistID)
                                        .Add("@Label", oTrack.Artist)
                                    End With
                                    goDatabase.Execute("spSaveArtist")
                                    oRows(0).Item("Label") = oTrack.Artist
                                End If
                            End If
                            oRows = Nothing
                        Else
                            iArtistID = 0
                        End If

                        ' *** Save the Album
                        If oTrack.Album.Length > 0 Then
                            ' Albums follow the same cache-then-save pattern as artists, keyed on
                            ' the lower-cased label.
                            oRows = oAlbums.Select("LabelLow = " & goDatabase.SQLText(oTrack.Album.ToLower))
                            If oRows.GetUpperBound(0) = -1 Then
                                goDatabase.Parameters.Add("@Label", oTrack.Album)
                                iAlbumID = goDatabase.GetInt("spSaveAlbum", 0)
                                oRow = oAlbums.NewRow
                                oRow("AlbumID") = iAlbumID
                                oRow("Label") = oTrack.Album
                                oRow("LabelLow") = oTrack.Album.ToLower
                                oAlbums.Rows.Add(oRow)
                                oRow = Nothing
                            Else
                                iAlbumID = Convert.ToInt32(oRows(0).Item("AlbumID"))
                                If oRows(0).Item("Label").ToString <> oTrack.Album Then
                                    With goDatabase.Parameters
                                        .Add("@AlbumID", iAlbumID)
                                        .Add("@Label", oTrack.Album)
                                    End With
                                    goDatabase.Execute("spSaveAlbum")
                                    oRows(0).Item("Label") = oTrack.Album
                                End If
                            End If
                            oRows = Nothing
                        Else
                            iAlbumID = 0
                        End If

                        ' *** Save the Genre
                        If oTrack.Genre.Length > 0 Then
                            ' Genres follow the same pattern again; an empty genre leaves iGenreID
                            ' at 0.
                            oRows = oGenres.Select("LabelLow = " & goDatabase.SQLText(oTrack.Genre.ToLower))
                            If oRows.GetUpperBound(0) = -1 Then
                                goDatabase.Parameters.Add("@Label", oTrack.Genre)
                                iGenreID = goDatabase.GetInt("spSaveGenre", 0)
                                oRow = oGenres.NewRow
                                oRow("GenreID") = iGenreID
                                oRow("Label") = oTrack.Genre
                                oRow("LabelLow") = oTrack.Genre.ToLower
                                oGenres.Rows.Add(oRow)
                                oRow = Nothing
                            Else
                                iGenreID = Convert.ToInt32(oRows(0).Item("GenreID"))
                                If oRows(0).Item("Label").ToString <> oTrack.Genre Then
                                    With goDatabase.Parameters
                                        .Add("@GenreID", iGenreID)
                                        .Add("@Label", oTrack.Genre)
                                    End With
                                    goDatabase.Execute("spSaveGenre")
                                    oRows(0).Item("Label") = oTrack.Genre
                                End If
                            End If
                            oRows = Nothing
                        Else
                            iGenreID = 0
                        End If

                        ' Tracks are matched on the lower-cased file name, so a path that differs
                        ' only in case counts as the same track.
                        oRows = oTracks.Select("FilenameLow = " & goDatabase.SQLText(oTrack.FileName.ToLower))

                        If oRows.GetUpperBound(0) = -1 Then
                            With goDatabase.Parameters
                                .Add("@CatalogID", goOptions.CatalogID)
                                .Add("@ArtistID", iArtistID)
                                .Add("@AlbumID", iAlbumID)
                                .Add("@GenreID", iGenreID)
                                .Add("@Label", oTrack.Title)
                                .Add("@FileName", sFilepath)
                                .Add("@Track", oTrack.TrackNumber)
                            End With
                            ' The new TrackID is kept in iTrackID for the playlist mapping below
                            ' and is also cached, so a repeated path in saFiles updates or skips
                            ' instead of inserting twice.
                            iTrackID = goDatabase.GetInt("spSaveTrack", 0)
                            oRow = oTracks.NewRow
                            oRow("CatalogID") = goOptions.CatalogID
                            oRow("ArtistID") = iArtistID
                            oRow("AlbumID") = iAlbumID
                            oRow("GenreID") = iGenreID
                            oRow("TrackID") = iTrackID
                            oRow("Label") = oTrack.Title
                            oRow("Filename") = sFilepath
                            oRow("FilenameLow") = sFilepath.ToLower
                            oRow("Track") = oTrack.TrackNumber
                            oTracks.Rows.Add(oRow)
                            oRow = Nothing
                        Else
                            ' Excluded files aren't updated (preserve the exclusion)
                            If Convert.ToInt32("0" & oRows(0).Item("Excluded").ToString) = 1 Then
                                sSkipped = "Excluded"
                                iSkipped += 1
                                bSkipped = True
                            ElseIf oRows(0).Item("ArtistID").ToString <> iArtistID.ToString OrElse
                                oRows(0).Item("AlbumID").ToString <> iAlbumID.ToString OrElse
                                oRows(0).Item("GenreID").ToString <> iGenreID.ToString OrElse
                                oRows(0).Item("Label").ToString <> oTrack.Title OrElse
                                oRows(0).Item("Track").ToString <> oTrack.TrackNumber.ToString Then

                                With goDatabase.Parameters
                                    .Add("@TrackID", oRows(0).Item("TrackID"))
                                    .Add("@CatalogID", goOptions.CatalogID)
                                    .Add("@ArtistID", iArtistID)
                                    .Add("@AlbumID", iAlbumID)
                                    .Add("@GenreID", iGenreID)
                                    .Add("@Label", oTrack.Title)
                                    .Add("@FileName", sFilepath)
                                    .Add("@Track", oTrack.TrackNumber)
                                End With
                                goDatabase.Execute("spSaveTrack")

                            Else
                                ' Unchanged tracks count as skipped but keep bSkipped False, so
                                ' they are still added to the playlist and get no list entry.
                                iSkipped += 1
                            End If
                        End If

                        ' The tracks also go into the playlist they were imported to.
                        If iPlaylistID > 0 AndAlso Not bSkipped Then
                            goDatabase.Parameters.Add("@PlaylistID", iPlaylistID)
                            ' An existing track keeps the TrackID from its cached row; a new one
                            ' uses the ID just returned. For example, a file already cached as
                            ' TrackID 42 maps 42 even though iTrackID holds a value from an
                            ' earlier file.
                            goDatabase.Parameters.Add("@TrackID", If(oRows.Length > 0, oRows(0).Item("TrackID"), iTrackID))
                            goDatabase.Execute("INSERT INTO PlaylistTracks_Map (PlaylistID,TrackID) VALUES (@PlaylistID,@TrackID)")
                        End If

                        oRows = Nothing

                    Else
                        ' Reached when a tag reader returned Nothing. The file is counted and
                        ' listed with this reason.
                        sSkipped = "Tag Error"
                        iSkipped += 1
                        bSkipped = True
                    End If

                    If Not bSupressUI Then
                        If bUpdateUI Then
                            iCounter += 1
                            oForm.ProgressBar.Value = iCounter
                            ' The status shows processed and skipped totals, e.g. "3 of 10
                            ' (skipped 1 files)". Skipped includes excluded files, unchanged files
                            ' and tag errors.
                            oForm.lblStatus.Text = $"{iCounter.ToString} of {iFiles.ToString} (skipped {iSkipped.ToString} files)"

                            ' Only update a listview if there is an issue
                            If bSkipped AndAlso sSkipped.Length > 0 AndAlso ProgressUpdatedHandler IsNot Nothing Then
                                Dim oItem As New ListViewItem(sFilepath)
                                oItem.SubItems.Add(sSkipped)
                                ProgressUpdatedHandler.Invoke(oItem)
                            End If
                        End If
                    End If

                Next

            Catch ex As Exception
                ' The inner handler logs the full exception and rethrows it. The outer Catch then
                ' closes the log entry and swallows the error, so after a failure the playlist
                ' reload and form closing are skipped.
                If Common.gbIsIDE Then Stop
                Common.goLog.Post(ex.ToString, "", Nothing)
                Throw
            Finally

                ' Clean up objects
                oArtists.Dispose()
                oAlbums.Dispose()
                oGenres.Dispose()
                oTracks.Dispose()

            End Try

            ' The view is refreshed from the database: the current play group if one is selected,
            ' otherwise playlist 0 sorted by artist, album and track.
            If Common.goTracks.PlayGroupID > 0 Then
                LoadPlayLists(goTracks.PlayGroupID, -1)
            Else
                LoadPlayList(0, ListSortType.ArtistAlbumTrack)
            End If

            If Not bSupressUI Then
                If bUpdateUI Then
                    ' KeepOpen leaves the dialog up so the skipped-file list can be read; the
                    ' cancel button is relabelled to close it.
                    If oForm.KeepOpen Then
                        oForm.Cursor = Cursors.Default
                        oForm.lvItems.Enabled = True
                        oForm.cmdCancel.Text = "&Close"
                    Else
                        oForm.Close()
                    End If
                End If
            End If

            Common.goLog.StopProc("", Nothing, ErrorState.None, True)

        Catch ex As Exception
            Common.goLog.StopProc("", ex, ErrorState.None, True)
            If Common.gbIsIDE Then Stop
        End Try

    End Sub

    ''' <summary>
    ''' Returns every file below sFolder, searched recursively, that matches the configured
    ''' extensions. Paths containing any excluded folder mask are dropped. On any error the result
    ''' is an empty list, never Nothing.
    ''' </summary>
    <DebuggerStepThrough>
    Private Function SearchFolder(ByVal sFolder As String) As List(Of String)
        Try

            Common.goLog.StartProc($"frmMain_Utility.SearchFolder({sFolder})")
            Dim oFiles As New List(Of String)
            Dim oList As String() = New Utility().SearchByExtensions(sFolder, goOptions.Extensions, SearchOption.AllDirectories)

            ' A Nothing result from the search leaves the empty list as the result.
            If oList IsNot Nothing Then

                oFiles = oList.ToList

                For Each sFolderMask As String In goOptions.ExcludedFolders
                    ' The mask is matched as a case-sensitive substring anywhere in the path, e.g.
                    ' a mask "\Temp\" removes "D:\Music\Temp\a.mp3".
                    oFiles.RemoveAll(Function(s As String) s.Contains(sFolderMask))
                Next

            End If

            SearchFolder = oFiles

            Common.goLog.StopProc("", Nothing, ErrorState.None, True)

        Catch ex As Exception
            Common.goLog.StopProc("", ex, ErrorState.None, True)
            If Common.gbIsIDE Then Stop
            SearchFolder = New List(Of String)
        End Try

    End Function

#End Region

#Region " Util Methods "

    ''' <summary>
    ''' Writes remaining and total track counts into status bar panels 3 and 4 and clears panel 2.
    ''' Panels are addressed by index, so the status bar must have at least five items.
    ''' </summary>
    <DebuggerStepThrough>
    Private Sub StatusBarUpdate()

        Try
            Common.goLog.StartProc("frmMain_Utility.StatusBarUpdate()")

            ' *** Update the statusbar
            If goTracks.Count > 0 Then
                StatusBar.Items(2).Text = ""
                ' N0 adds the culture's group separator and the plural follows the count, e.g. 1
                ' gives "1 track remaining" and 1234 gives "1,234 tracks remaining" in an English
                ' culture.
                StatusBar.Items(3).Text = $"{goTracks.UnplayedCount.ToString("N0")} track{If(goTracks.UnplayedCount = 1, "", "s")} remaining"
                StatusBar.Items(4).Text = $"{goTracks.Count.ToString("N0")} track{If(goTracks.Count = 1, "", "s")}"
            Else
                StatusBar.Items(2).Text = ""
                StatusBar.Items(3).Text = "0 tracks remaining"
                StatusBar.Items(4).Text = "0 tracks"
            End If

            Common.goLog.StopProc("", Nothing, ErrorState.None, True)

        Catch ex As Exception
            Common.goLog.StopProc("", ex, ErrorState.None, True)
            If Common.gbIsIDE Then Stop
        End Try

    End Sub

    ''' <summary>
    ''' Lets the user pick a destination folder, then either copies the track files into a subfolder
    ''' named sName or writes a pipe-separated text list named sName.txt. The wait cursor is
    ''' restored in Finally even on failure.
    ''' </summary>
    <DebuggerStepThrough>
    Private Sub ExportPlaylist(ByVal oTracks As List(Of Track), ByVal eMode As ExportMode, Optional ByVal sName As String = "Track Export")

        Try

            Common.goLog.StartProc($"frmMain_Utility.ExportPlaylist([oTracks],{eMode},{sName})")
            Cursor = Cursors.WaitCursor

            Dim oUtil As New Utility
            Dim sFolder As String

            sFolder = oUtil.SelectFolderDialog("ExportFolderMRU", $"Main/{goOptions.CatalogKey}", "")
            ' An empty folder means the dialog produced no choice, and nothing is exported.
            If sFolder.Length > 0 Then

                Select Case eMode
                    Case ExportMode.Folder
                        ' The playlist gets its own folder in the chosen one, e.g. "Export/Track Export".
                        sFolder = Path.Combine(sFolder, sName)
                        ' CreateDirectory does nothing if the folder already exists, so exporting
                        ' twice reuses it.
                        Directory.CreateDirectory(sFolder)

                        For Each oTrack As Track In oTracks
                            Dim sTarget As String = Path.Combine(sFolder, Path.GetFileName(oTrack.FileName))
                            ' Existing files are never overwritten. Two tracks with the same file
                            ' name from different folders produce one copy, and the second track
                            ' is skipped.
                            If Not File.Exists(sTarget) Then
                                File.Copy(oTrack.FileName, sTarget)
                            End If
                        Next
                        Call New Normeto.Controls.NotificationManager().Show(lvTracks, "All Tracks copied", 5, 50)

                    Case ExportMode.TextFile
                        ' The StreamWriter replaces any existing file of that name. Each line is
                        ' Artist|Album|Title|FileName, so a pipe inside a value would shift the
                        ' fields.
                        Using oFile As New StreamWriter(Path.Combine(sFolder, $"{sName}.txt"))
                            For Each oTrack As Track In oTracks
                                oFile.WriteLine($"{oTrack.Artist}|{oTrack.Album}|{oTrack.Title}|{oTrack.FileName}")
                            Next
                        End Using

                End Select

            End If

            Common.goLog.StopProc("", Nothing, ErrorState.None, True)

        Catch ex As Exception
            Common.goLog.StopProc("", ex, ErrorState.None, True)
            If Common.gbIsIDE Then Stop
        Finally
            Cursor = Cursors.Default
        End Try

    End Sub

#End Region

#End Region

#Region " Events "

    ''' <summary>
    ''' Opens the playlist dialog restricted to creating a new playlist. A positive PlaylistID
    ''' afterwards means one was created; the lists are then reloaded either at the new playlist or,
    ''' when the current group is 0, at the group with no selection.
    ''' </summary>
    <DebuggerStepThrough>
    Private Sub btnNewPlaylist_Click(sender As Object, e As EventArgs) Handles btnNewPlaylist.Click

        Try
            Common.goLog.StartProc($"frmMain_Toolbar.btnNewPlaylist_Click()")

            Using oPlaylist As New frmAdd2Playlist(ViewStates.Default, False) With {.Owner = Me, .StartPosition = FormStartPosition.CenterParent}

                With oPlaylist
                    .ViewState = ViewStates.NewOnly
                    .ShowDialog()

                    If .PlaylistID > 0 Then

                        If .Navigate And (.PlaylistID <> -1) Then
                            LoadPlayLists(PlayGroups.Tracks, .PlaylistID)
                        Else
                            If Common.goTracks.PlayGroupID = 0 Then LoadPlayLists(PlayGroups.Tracks, -1)
                        End If

                    End If

                End With

            End Using

            Common.goLog.StopProc("", Nothing, ErrorState.None, True)

        Catch ex As Exception
            Common.goLog.StopProc("", ex, ErrorState.None, True)
            If Common.gbIsIDE Then Stop
        End Try

    End Sub

#Region " Toolbar Events "

    ''' <summary>
    ''' While the player is playing or paused, the Play button restarts the track instead of
    ''' starting playback. Focus returns to the track list afterwards.
    ''' </summary>
    <DebuggerStepThrough>
    Private Sub btnPlay_Click(sender As Object, e As EventArgs) Handles btnPlay.Click

        Try
            Common.goLog.StartProc("frmMain_Toolbar.btnPlay_Click()")

            If Common.goPlayer.State <> Player.PlayStates.Stopped Then
                ControlButtonsClick(ToolbuttonIndexes.Restart)
            Else
                ControlButtonsClick(ToolbuttonIndexes.Play)
            End If


            ' Returns keyboard focus to the track list after the toolbar click.
            Me.lvTracks.Focus()

            Common.goLog.StopProc("", Nothing, ErrorState.None, True)

        Catch ex As Exception
            Common.goLog.StopProc("", ex, ErrorState.None, True)
            If Common.gbIsIDE Then Stop
        End Try

    End Sub

    <DebuggerStepThrough>
    Private Sub btnPause_Click(sender As Object, e As EventArgs) Handles btnPause.Click

        Try
            Common.goLog.StartProc("frmMain_Toolbar.btnPause_Click()")

            ControlButtonsClick(ToolbuttonIndexes.Pause)

            Me.lvTracks.Focus()

            Common.goLog.StopProc("", Nothing, ErrorState.None, True)

        Catch ex As Exception
            Common.goLog.StopProc("", ex, ErrorState.None, True)
            If Common.gbIsIDE Then Stop
        End Try

    End Sub

    <DebuggerStepThrough>
    Private Sub btnStop_Click(sender As Object, e As EventArgs) Handles btnStop.Click

        Try
            Common.goLog.StartProc("frmMain_Toolbar.btnStop_Click()")

            ControlButtonsClick(ToolbuttonIndexes.Stop)

            Common.goLog.StopProc("", Nothing, ErrorState.None, True)

        Catch ex As Exception
            Common.goLog.StopProc("", ex, ErrorState.None, True)
            If Common.gbIsIDE Then Stop
        End Try

    End Sub

    ''' <summary>
    ''' A right click shows a menu of history tracks; any other button acts as a normal Previous.
    ''' </summary>
    <DebuggerStepThrough>
    Private Sub btnPrevious_MouseUp(sender As Object, e As MouseEventArgs) Handles btnPrevious.MouseUp

        Try
            Common.goLog.StartProc("frmMain_Toolbar.btnPrevious_MouseUp()")

            If e.Button = Windows.Forms.MouseButtons.Right Then
                Dim oMenu As ContextMenuStrip

                oMenu = New ContextMenuStrip With {.ImageScalingSize = New Size(24, 24)}
                oMenu.RenderMode = ToolStripRenderMode.Professional
                oMenu.Renderer = New Normeto.Graphics.ToolStripDropDownRenderer

                ' History IDs no longer present in goTracks are left out. Each item's Tag holds
                ' the ID for btnPrevious_MouseUp_Click.
                For Each iTrackID As Integer In Common.goTracks.History.Values
                    If Common.goTracks.ContainsKey(iTrackID.ToString) Then
                        With oMenu.Items.Add(Common.goTracks(iTrackID.ToString).Title & " - " & Common.goTracks(iTrackID.ToString).Artist, History_24x24, AddressOf btnPrevious_MouseUp_Click)
                            .Tag = iTrackID
                        End With
                    End If
                Next

                ' When the player isn't stopped, the first menu item is removed.
                If Common.goPlayer.State <> Player.PlayStates.Stopped Then
                    oMenu.Items.RemoveAt(0)
                End If

                ' The menu opens on the toolstrip, 96 pixels to the right of the mouse position.
                oMenu.Show(tsToolstrip, New Point(e.X + 96, e.Y))
                oMenu = Nothing

            Else
                ControlButtonsClick(ToolbuttonIndexes.Previous)
            End If

            Common.goLog.StopProc("", Nothing, ErrorState.None, True)

        Catch ex As Exception
            Common.goLog.StopProc("", ex, ErrorState.None, True)
            If Common.gbIsIDE Then Stop
        End Try

    End Sub

    ''' <summary>
    ''' Plays the history track chosen from the Previous context menu. Its ID comes from the item's
    ''' Tag.
    ''' </summary>
    <DebuggerStepThrough>
    Private Sub btnPrevious_MouseUp_Click(sender As Object, e As EventArgs)

        Try
            Common.goLog.StartProc("frmMain_ContextMenu.lblTrackContextMenu_Click()")

            Dim iTrackID As Integer

            iTrackID = DirectCast(CType(sender, ToolStripItem).Tag, Integer)
            If Common.goTracks.ContainsKey(iTrackID.ToString) Then
                ' iTrackID is removed from History before StartTrack runs, and only if the track
                ' is still in goTracks.
                Common.goTracks.History.Remove(iTrackID)
                StartTrack(Common.goTracks(iTrackID.ToString), True, True)
            End If

            Common.goLog.StopProc("", Nothing, ErrorState.None, True)

        Catch ex As Exception
            Common.goLog.StopProc("", ex, ErrorState.None, True)
            If Common.gbIsIDE Then Stop
        End Try

    End Sub

    <DebuggerStepThrough>
    Private Sub btnNext_Click(sender As Object, e As EventArgs) Handles btnNext.Click

        Try
            Common.goLog.StartProc("frmMain_Toolbar.btnNext_Click()")
            ControlButtonsClick(ToolbuttonIndexes.Next)
            Common.goLog.StopProc("", Nothing, ErrorState.None, True)

        Catch ex As Exception
            Common.goLog.StopProc("", ex, ErrorState.None, True)
            If Common.gbIsIDE Then Stop
        End Try

    End Sub

    ''' <summary>
    ''' Flips RepeatMode in the shared options, then sets the image and tooltip to the new state.
    ''' </summary>
    <DebuggerStepThrough>
    Private Sub btnRepeat_Click(sender As Object, e As EventArgs) Handles btnRepeat.Click

        Try
            Common.goLog.StartProc($"frmMain_Toolbar.btnRepeat_Click()")
            Common.goOptions.RepeatMode = Not Common.goOptions.RepeatMode

            If Common.goOptions.RepeatMode Then
                btnRepeat.Image = Repeat_On_24x24
                btnRepeat.ToolTipText = "Repeat Mode [On]"
            Else
                btnRepeat.Image = Repeat_Off_24x24
                btnRepeat.ToolTipText = "Repeat Mode [Off]"
            End If

            Common.goLog.StopProc("", Nothing, ErrorState.None, True)

        Catch ex As Exception
            Common.goLog.StopProc("", ex, ErrorState.None, True)
            If Common.gbIsIDE Then Stop
        End Try
    End Sub

    ''' <summary>
    ''' Same toggle pattern as Repeat, applied to ShuffleMode.
    ''' </summary>
    <DebuggerStepThrough>
    Private Sub btnShuffle_Click(sender As Object, e As EventArgs) Handles btnShuffle.Click

        Try
            Common.goLog.StartProc($"frmMain_Toolbar.btnShuffle_Click()")
            Common.goOptions.ShuffleMode = Not Common.goOptions.ShuffleMode

            If Common.goOptions.ShuffleMode Then
                btnShuffle.Image = Shuffle_On_24x24
                btnShuffle.ToolTipText = "Shuffle Mode [On]"
            Else
                btnShuffle.Image = Shuffle_Off_24x24
                btnShuffle.ToolTipText = "Shuffle Mode [Off]"
            End If

            Common.goLog.StopProc("", Nothing, ErrorState.None, True)

        Catch ex As Exception
            Common.goLog.StopProc("", ex, ErrorState.None, True)
            If Common.gbIsIDE Then Stop
        End Try
    End Sub

#End Region

#End Region

End Class
