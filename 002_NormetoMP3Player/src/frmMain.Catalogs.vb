' Handles catalogs on the main form: creating a catalog record, switching the form to a catalog,
' and rebuilding the playgroup and playlist panes for it. CreateCatalog saves a record through
' spSaveCatalog and then calls LoadCatalog. LoadCatalog writes the outgoing catalog's layout to
' the registry, binds goOptions to the new catalog, refreshes the volume and title UI, and then
' calls LoadPlayLists. LoadPlayLists restores the last playgroup, playlist and column widths saved
' under goOptions.CatalogKey. goTracks.PlayGroupID and PlayListID act as a storage switch: None
' and -1 stop the next save block from writing, and LoadPlayLists turns it back on. Each method
' logs through StartProc/StopProc and returns a failure value instead of throwing.
Option Explicit On
Option Infer Off
Option Strict On

Imports VB = Microsoft.VisualBasic
Imports Normeto.Controls
Imports Normeto.Debugging
Imports Normeto.Audio

Partial Public Class frmMain
    Inherits Normeto.[Inherits].Forms.FormBase

    ''' <summary>
    ''' Returns the new catalog ID, or -1 when the dialog is cancelled or any step fails. Passing
    ''' Nothing as sName makes the Length check throw, and the Catch turns that into -1.
    ''' </summary>
    Private Function CreateCatalog(Optional ByVal sName As String = "", Optional ByVal iBookID As Integer = 0, Optional ByVal bLoadCatalog As Boolean = True) As Integer
        Try
            goLog.StartProc(String.Format("frmMain_Utility.CreateCatalog({0},{1})", sName, bLoadCatalog))
            Me.Cursor = Cursors.WaitCursor

            ' Stays -1 when the user cancels the dialog, so the method returns -1 without touching
            ' the database.
            Dim iCatalogID As Integer = -1

            If sName.Length = 0 Then
                ' When the dialog is accepted, its BookID replaces whatever iBookID the caller
                ' passed.
                Using frm As New frmCatalog With {.Action = frmCatalog.Actions.Create}
                    If frm.ShowDialog = DialogResult.OK Then
                        sName = frm.CatalogName
                        iBookID = frm.CatalogBookID
                    End If
                End Using
            End If

            If sName.Length > 0 Then
                ' A CatalogID of 0 asks spSaveCatalog to insert rather than update. The three
                ' parameters are added directly before the GetInt call that consumes them.
                goDatabase.Parameters.Add("@CatalogID", 0)            'Add
                goDatabase.Parameters.Add("@Label", sName)
                goDatabase.Parameters.Add("@BookID", iBookID)
                iCatalogID = goDatabase.GetInt("spSaveCatalog", 0)

                ' If this load fails, the catalog row has already been saved, yet the exception
                ' below still makes the method return -1.
                If bLoadCatalog Then
                    'Load the new Catalog
                    If Not LoadCatalog(iCatalogID, False) Then
                        Throw New Exception(String.Format("Catalog ""{0}"" failed to load", sName))
                    End If
                End If
            End If

            ' Also reached after a cancelled dialog, in which case it logs ID -1 with an empty
            ' name.
            goLog.StopProc(String.Format("New Catalog ID/Name: {0}, {1}", iCatalogID, sName), Nothing, ErrorState.None, True)
            Return iCatalogID
        Catch Ex As Exception
            goLog.StopProc("", Ex, ErrorState.None, True)
            If gbIsIDE Then Debugger.Break()
            Return -1
        Finally
            ' The cursor is restored on every path, including the early -1 returns.
            Me.Cursor = Cursors.Arrow
        End Try
    End Function


    ''' <summary>
    ''' Returns True once a catalog is bound, or when the picker closes with ID 0. It returns False
    ''' on any exception. With iCatalogID 0, the picker opens first. For example, on a fresh install
    ''' the user picks catalog 5, and the next loop pass binds it.
    ''' </summary>
    Public Function LoadCatalog(ByVal iCatalogID As Integer, Optional bDisableCancelButton As Boolean = False) As Boolean
        Try
            goLog.StartProc(String.Format("frmMain_Utility.LoadCatalog({0},{1})", iCatalogID, bDisableCancelButton))
            Me.Cursor = Cursors.WaitCursor

            Dim iCatalogCount As Integer = 0
            Dim bContinue As Boolean = True

            'Is there an existing Catalog loaded? NO: Fresh/New App installation, Yes: Catalog change
            If goOptions.CatalogID > 0 Then
                'Yes, There is a Catalog loaded.
                'Save Current Catalog information
                goOptions.Save()

                'Save catalog specific player properties
                goLog.Post("CatalogKey: " & goOptions.CatalogKey, "", Nothing)
                goLog.Post("PlayGroupID: " & goTracks.PlayGroupID.ToString, "", Nothing)
                goLog.Post("PlayListID: " & goTracks.PlayListID.ToString, "", Nothing)

                ' goOptions.CatalogKey still refers to the outgoing catalog here, because
                ' CatalogID is replaced only further down. These writes therefore land under the
                ' old catalog's key.
                If goTracks.PlayGroupID > PlayGroups.None AndAlso goTracks.PlayListID > -1 Then
                    'Save last properties specific to the current playgroup
                    goLog.Post(String.Format("Set LastPlayGroup, {0}, {1}", goTracks.PlayGroupID, goOptions.CatalogKey), "", Nothing)
                    goLog.Post(String.Format("Set LastPlaylist{0}, {1}, {2}", goTracks.PlayGroupID, goTracks.PlayListID, goOptions.CatalogKey), "", Nothing)
                    goLog.Post(String.Format("Set PlayGroup{0}, {1}, {2}\SplitterWidths", goTracks.PlayGroupID, pnlSplit.SplitterDistance, goOptions.CatalogKey), "", Nothing)
                    goLog.Post(String.Format("Set Playlist{0}{1}, ""{2},{3}"",{4}, {5}\ColumnWidths", goTracks.PlayGroupID, goTracks.PlayListID, lvTracks.Columns(0).Width, lvTracks.Columns(1).Width, lvTracks.Columns(2).Width, goOptions.CatalogKey), "", Nothing)

                    ' Value names embed the enum name. For example, group Artist with list 7
                    ' writes LastPlaylistArtist=7 and Playlist Artist7 column widths as
                    ' "w0,w1,w2".
                    Registry.SetKeyI("LastPlayGroup", goTracks.PlayGroupID, goOptions.CatalogKey, BaseKeys.Application)
                    Registry.SetKeyI(String.Format("LastPlaylist{0}", goTracks.PlayGroupID), goTracks.PlayListID, goOptions.CatalogKey, BaseKeys.Application)
                    Registry.SetKeyI(String.Format("PlayGroup{0}", goTracks.PlayGroupID), pnlSplit.SplitterDistance, String.Format("{0}\SplitterWidths", goOptions.CatalogKey), BaseKeys.Application)
                    Registry.SetKey(String.Format("Playlist{0}{1}", goTracks.PlayGroupID, goTracks.PlayListID), String.Format("{0},{1},{2}", lvTracks.Columns(0).Width, lvTracks.Columns(1).Width, lvTracks.Columns(2).Width), String.Format("{0}\ColumnWidths", goOptions.CatalogKey), BaseKeys.Application)

                    'Turn off storage
                    goTracks.PlayGroupID = PlayGroups.None
                    ' Resetting to None/-1 makes the save block in LoadPlayLists (called below)
                    ' skip. Otherwise it would write the old catalog's layout under the new
                    ' catalog's key.
                    goTracks.PlayListID = -1
                End If
            End If

            Do
                ' Positive IDs are bound directly. Otherwise the picker below supplies the next
                ' ID, and the loop repeats until an ID binds or the picker returns 0.
                If iCatalogID > 0 Then
                    goDatabase.Parameters.Add("@Catalog", iCatalogID)
                    ' An empty or missing result throws. The method then returns False, with the
                    ' outgoing catalog's storage switch already turned off.
                    Using dt As DataTable = goDatabase.GetDataTable("spGetCatalog", "DT")
                        'Catalog centric changes
                        If (dt IsNot Nothing) AndAlso (dt.Rows.Count > 0) Then
                            'Yes, bind it
                            If bContinue Then
                                ' All catalog fields are assigned before goOptions.Load() is
                                ' called.
                                goOptions.CatalogID = iCatalogID
                                goOptions.CatalogName = dt.Rows(0)!Label.ToString
                                goOptions.CatalogPassword = dt.Rows(0)!Password.ToString
                                ' The "0" prefix lets an empty BookID parse as 0. For example, "2"
                                ' becomes "02", which parses to 2.
                                goOptions.CatalogBookID = Convert.ToInt32("0" & dt.Rows(0)!BookID.ToString)
                                goOptions.Load()

                                'Set the form title
                                MyBase.SetFormTitle(goOptions.CatalogName, True)
                                BuildCatalogMenu(True)

                                ' BookID values outside 0 to 3 leave the button's previous image
                                ' in place.
                                Select Case goOptions.CatalogBookID
                                    Case 0 : btnCatalogs.Image = My.Resources.books_blue_green_24x24
                                    Case 1 : btnCatalogs.Image = My.Resources.books_green_blue_24x24
                                    Case 2 : btnCatalogs.Image = My.Resources.books_yellow_red_24x24
                                    Case 3 : btnCatalogs.Image = My.Resources.books_red_yellow_24x24
                                End Select

                                'Set the volume to use when the catalog loads
                                slVolume.Tag = If(goOptions.CatalogVolume, goOptions.CatalogVolumeValue, goOptions.Volume)

                                'Set the player volume to use when not playing a track
                                If goTracks.PlayingTrack.ID > 0 Then
                                    If goTracks.PlayingTrack.Volume > 0 Then
                                        slVolume.TrackerColor = Color.Green
                                    Else
                                        slVolume.TrackerColor = Color.Gray
                                    End If
                                Else
                                    slVolume.Value = Convert.ToInt32(slVolume.Tag)
                                    slVolume.TrackerColor = Color.Gray
                                End If

                                'Set the system volume?
                                If goOptions.SystemVolume Then SystemVolume.SetVolume(goOptions.SystemVolumeValue)

                                ' The queue and history are emptied so nothing from the previous
                                ' catalog carries over.
                                goTracks.QuickQueue.Clear()
                                goTracks.History.Clear()
                                ' None/-1 makes LoadPlayLists pick the playgroup and playlist last
                                ' saved for this catalog.
                                LoadPlayLists(PlayGroups.None, -1)

                                'Notify registered clients
                                If History_CatalogChangedHandler IsNot Nothing Then History_CatalogChangedHandler.Invoke(iCatalogID)
                                ' Each handler is checked for Nothing, so either may be
                                ' unregistered. Both receive the newly bound ID.
                                If RecycleBin_CatalogChangedHandler IsNot Nothing Then RecycleBin_CatalogChangedHandler.Invoke(iCatalogID)
                                ' Leaving here skips the picker, so a successful bind returns
                                ' True.
                                Exit Do
                            End If
                            iCatalogID = 0
                        Else
                            'No Tracks to catalog.  Prompt to load another Catalog?
                            Throw New Exception("No catalogs are available. Please create a new one.")
                        End If
                    End Using
                End If

                ' Counts only catalogs not marked deleted. With none left, the picker's cancel
                ' button is disabled.
                iCatalogCount = goDatabase.GetInt("SELECT COUNT(CatalogID) FROM Catalogs WHERE Deleted=0", 0)
                Using frm As New frmCatalogs
                    frm.DisableCancelButton = (iCatalogCount = 0)
                    frm.ShowDialog()
                    ' A returned 0 ends the loop and returns True without binding anything new. A
                    ' positive ID loops back to bind it.
                    iCatalogID = frm.CatalogID
                End Using
            Loop Until iCatalogID = 0

            goLog.StopProc("CatalogID: " & iCatalogID.ToString, Nothing, ErrorState.None, True)
            Return True
        Catch Ex As Exception
            goLog.StopProc("", Ex, ErrorState.None, False)
            If gbIsIDE Then Debugger.Break()
            Return False
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Function


    ''' <summary>
    ''' Saves the current playgroup layout when storage is on, then fills lvPlaylists for the chosen
    ''' group. It restores column widths and loads the chosen playlist. Returns False on any
    ''' exception.
    ''' </summary>
    Public Function LoadPlayLists(Optional ePlayGroupID As PlayGroups = PlayGroups.None, Optional iPlayListID As Integer = -1) As Boolean
        Try
            goLog.StartProc(String.Format("frmMain_Utility.LoadPlayLists({0}, {1})", ePlayGroupID.ToString, iPlayListID))
            Me.Cursor = Cursors.WaitCursor

            'Save playgroup settings before we change loading
            Dim sKey As String = ""

            'Save catalog specific player properties
            goLog.Post("CatalogKey: " & goOptions.CatalogKey, "", Nothing)
            goLog.Post("PlayGroupID: " & goTracks.PlayGroupID.ToString, "", Nothing)
            goLog.Post("PlayListID: " & goTracks.PlayListID.ToString, "", Nothing)

            ' Runs only while storage is on. LoadCatalog switches it off beforehand so a catalog
            ' change saves nothing here.
            If goTracks.PlayGroupID <> PlayGroups.None Then
                'Save last properties specific to the current playgroup
                goLog.Post(String.Format("Set LastPlayGroup, {0}, {1}", goTracks.PlayGroupID, goOptions.CatalogKey), "", Nothing)
                goLog.Post(String.Format("Set LastPlaylist{0}, {1}, {2}", goTracks.PlayGroupID, goTracks.PlayListID, goOptions.CatalogKey), "", Nothing)
                goLog.Post(String.Format("Set PlayGroup{0}, {1}, {2}\SplitterWidths", goTracks.PlayGroupID, pnlSplit.SplitterDistance, goOptions.CatalogKey), "", Nothing)
                goLog.Post(String.Format("Set Playlist{0}|{1}, ""{2},{3},{4}"", {5}\ColumnWidths", goTracks.PlayGroupID, goTracks.PlayListID, lvTracks.Columns(0).Width, lvTracks.Columns(1).Width, lvTracks.Columns(2).Width, goOptions.CatalogKey), "", Nothing)

                Registry.SetKeyI("LastPlayGroup", goTracks.PlayGroupID, goOptions.CatalogKey, BaseKeys.Application)

                'Save last properties specific to the current playgroup AND playlist
                Registry.SetKeyI(String.Format("PlayGroup{0}", goTracks.PlayGroupID), pnlSplit.SplitterDistance, String.Format("{0}\SplitterWidths", goOptions.CatalogKey), BaseKeys.Application)

                ' List-specific keys are written only when a playlist is current. PlayListID is
                ' then reset to -1.
                If goTracks.PlayListID <> -1 Then
                    Registry.SetKeyI(String.Format("LastPlaylist{0}", goTracks.PlayGroupID), goTracks.PlayListID, goOptions.CatalogKey, BaseKeys.Application)
                    Registry.SetKey("Playlist" & goTracks.PlayGroupID.ToString & goTracks.PlayListID.ToString, String.Format("{0},{1},{2}", lvTracks.Columns(0).Width, lvTracks.Columns(1).Width, lvTracks.Columns(2).Width), goOptions.CatalogKey & "\ColumnWidths", BaseKeys.Application)
                    goTracks.PlayListID = -1
                End If

                'Save properties specific to the current playgroup AND playlist so we can restore it later
                Registry.SetKeyI(String.Format("PlayGroup{0}", goTracks.PlayGroupID), pnlSplit.SplitterDistance, String.Format("{0}\SplitterWidths", goOptions.CatalogKey), BaseKeys.Application)

                'Turn off storage
                goTracks.PlayGroupID = PlayGroups.None
            End If

            ' A stored or default None falls back to Tracks, so a valid group is always selected
            ' below.
            If ePlayGroupID = PlayGroups.None Then
                'Yes, Set to last playgroup used)
                ePlayGroupID = Registry.GetKeyE(Of PlayGroups)("LastPlayGroup", PlayGroups.Tracks, goOptions.CatalogKey, BaseKeys.Application)
                If ePlayGroupID = PlayGroups.None Then ePlayGroupID = PlayGroups.Tracks
                ' SelectedIndex is set from the enum's integer value, so the list's item order
                ' must match the PlayGroups values.
                If pbFormLoading Then
                    'Autoload
                    lstPlaygroups.SelectedIndex = CInt(ePlayGroupID)
                Else
                    'We changed catalogs after a form is loaded
                    pbFormLoading = True    'Hack: Stops cbo_SelectedIndexChanged code
                    lstPlaygroups.SelectedIndex = CInt(ePlayGroupID)
                    pbFormLoading = False
                End If
            End If

            'Load the playlists
            pnlSplit.SplitterDistance = Registry.GetKeyI(String.Format("PlayGroup{0}", ePlayGroupID), pnlSplit.SplitterDistance, String.Format("{0}\SplitterWidths", goOptions.CatalogKey), BaseKeys.Application)

            ' With nothing stored, the registry default 0 selects All Tracks. A stored -1 is also
            ' mapped to 0.
            If iPlayListID = -1 Then
                'We didn't get one so load the last one used for THIS playgroup
                iPlayListID = Registry.GetKeyI("LastPlaylist" & ePlayGroupID.ToString, 0, goOptions.CatalogKey, BaseKeys.Application)
                If iPlayListID = -1 Then iPlayListID = 0    'There is no such list. Set to 0.
            End If

            'Start saving player properties again
            goTracks.PlayGroupID = ePlayGroupID
            goLog.Post("goTracks.PlayGroupID", goTracks.PlayGroupID.ToString, Nothing)

            ' Item key "0" is always added first. Its image index is BookID+3, so BookID 2 shows
            ' image 5.
            With lvPlaylists.Items
                .Clear()
                .Add(0, "All Tracks", goOptions.CatalogBookID + 3)

                Dim sID As String = ""
                Select Case ePlayGroupID
                    Case PlayGroups.Tracks : sID = "Playlist"
                    Case PlayGroups.Artist : sID = "Artist"
                    Case PlayGroups.Album : sID = "Album"
                    Case PlayGroups.Genre : sID = "Genre"
                End Select
                goLog.Post("Loading " & sID & " List", "", Nothing)

                goDatabase.Parameters.Add("@CatalogID", goOptions.CatalogID)
                goDatabase.Parameters.Add("@GroupID", ePlayGroupID)
                Using dt As DataTable = goDatabase.GetDataTable("spGetPlaylists", "DT")
                    If dt IsNot Nothing AndAlso dt.Rows.Count > 0 Then
                        For Each oRow As DataRow In dt.Rows
                            ' Genre rows reuse the Tracks image index. Other groups use their own
                            ' enum value as the image index.
                            With .Add(oRow(sID & "ID").ToString, oRow!Label.ToString, CInt(If(ePlayGroupID = PlayGroups.Genre, PlayGroups.Tracks, ePlayGroupID)))
                                .ToolTipText = oRow!Label.ToString

                                ' The item whose ID equals the requested playlist is preselected.
                                If Convert.ToInt32(oRow(sID & "ID")) = iPlayListID Then .Selected = True
                            End With
                        Next
                    End If
                End Using
            End With

            'Now load the list data
            sKey = Registry.GetKey("Playlist" & ePlayGroupID.ToString & iPlayListID.ToString, "0,0,0", goOptions.CatalogKey & "\ColumnWidths", BaseKeys.Application)
            ' With no saved widths, the columns take 60/20/20 percent of the client width. For
            ' example, 500 pixels gives 300, 100 and 100. A saved string with fewer than three
            ' parts throws, and the method returns False.
            If sKey.Length = 0 OrElse sKey = "0,0,0" Then
                With lvTracks
                    Dim iWidth As Integer = .ClientSize.Width
                    .Columns(0).Width = Convert.ToInt32(Math.Truncate(iWidth * 0.6))
                    .Columns(1).Width = Convert.ToInt32(Math.Truncate(iWidth * 0.2))
                    .Columns(2).Width = .Columns(1).Width
                End With
            Else
                Dim sTemp() As String = sKey.Split(","c)
                lvTracks.Columns(0).Width = Convert.ToInt32(sTemp(0))
                lvTracks.Columns(1).Width = Convert.ToInt32(sTemp(1))
                lvTracks.Columns(2).Width = Convert.ToInt32(sTemp(2))
            End If

            'Load either the last playlist or playlist 0 if the last playlist does not exist
            LoadPlayList(iPlayListID, ListSortType.ArtistAlbumTrack)
            ' Passing Nothing reuses the resize handler to relayout the panes for the new lists.
            Form_ResizeEnd_pnlSplit_SplitterMoved(Nothing, Nothing)

            'Set focus to the selected list and make sure the selected item is still visible
            If Not lvPlaylists.Items.ContainsKey(iPlayListID.ToString) Then iPlayListID = 0
            ' LoadPlayList above already ran with the requested ID. Only the focus falls back to
            ' the All Tracks item (key "0") when that ID has no list item.
            lvPlaylists.SetItemFocus(lvPlaylists.Items(iPlayListID.ToString), 3, False)

            goLog.StopProc("", Nothing, ErrorState.None, True)
            Return True
        Catch Ex As Exception
            goLog.StopProc("", Ex, ErrorState.None, True)
            If gbIsIDE Then Debugger.Break()
            Return False
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Function
End Class
