Imports Normeto.Debugging

Partial Public Class frmOptions
    Inherits Normeto.[Inherits].Forms.frmOptionsBase

    ''' <summary>
    ''' The tray menu choices being edited; Save copies them into goOptions.
    ''' </summary>
    Private poTrayIconItems As New TrayIconItems

#Region " Load and Save "

    ''' <summary>
    ''' Adds the panels (Catalog at index 1, Database last, as StartPanelIndex and StartPanelDB
    ''' expect) and fills every control from goOptions.
    ''' </summary>
    Private Sub Form_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            goLog.StartProc("frmOptions.Form_Load()")
            ' Subscribing here pairs with the RemoveHandler in the FormClosing handler, so
            ' SQLTested_Event updates goDatabase.Available only while the dialog is open.
            AddHandler SQLTested, AddressOf SQLTested_Event

            ' The order of these calls fixes the order of the panels. The Database panel is added
            ' after all the others, so it stays last.
            AddToolbarItem("Catalog", pnlCatalog, My.Resources.books_preferences_48x48)
            AddToolbarItem("Colors", pnlColors, My.Resources.frmOptions_Colors_48x48)
            AddToolbarItem("Tray Icon", pnlTrayIcon, My.Resources.frmOptions_TrayIcon_48)
            AddApplicationPanel(True, False)
            ' Only the panel is limited to developers. The history list further down is filled
            ' whether or not the panel was added.
            If gbIsDeveloper Then AddDebugPanel()
            ' The Database panel starts from the saved connection. Save reads the edited
            ' connection back through Me.SQL.
            AddDatabasePanel(goOptions.SQL)

            With goOptions
                'General
                chkAlwaysChooseCatalog.Checked = .AlwaysChooseCatalog
                ' The enum names are added in declaration order, and the value is then used
                ' directly as the list index. This relies on CatalogOrderTypes values running 0,
                ' 1, 2 and so on in that order; for example, value 1 selects the second name. Save
                ' reverses the mapping with CType on the index.
                lstCatalogOrder.Items.AddRange([Enum].GetNames(GetType(CatalogOrderTypes)))
                lstCatalogOrder.SelectedIndex = CInt(.CatalogOrder)
                chkShowNotification.Checked = .NotificationOnTrackStart
                chkShowDeleteConfirmationDialog.Checked = .ShowDeleteDlg
                chkShufflePlus.Checked = .ShufflePlus
                ' The count is edited as free text and only turned back into a number by Val in
                ' Save.
                txtShufflePlusCount.Text = .ShufflePlusCount.ToString
                chkShowLyricSearch.Checked = .ShowLyricsSearch
                txtSearchLyricsURL.Text = .SearchLyricsURL
                chkShowTabSearch.Checked = .ShowTabSearch
                txtSearchTabURL.Text = .SearchTabURL

                'Catalog
                lblCatalogName.Text = .CatalogName
                ' The catalog name appears on both the Catalog and Tray Icon panels, so both
                ' labels are filled from the same value.
                lblTrayIconCatalogName.Text = .CatalogName
                chkMarkPlayed.Checked = .MarkPlayed
                chkPlayedFlagOnPlaylistLoad.Checked = .PlayedFlagOnPlaylistLoad
                chkPlayedFlagOnPlaylistComplete.Checked = .PlayedFlagOnPlaylistComplete
                chkTrackFocus.Checked = .TrackFocus
                chkSkipTrackOnDelete.Checked = .SkipTrackOnDelete
                chkAutoSkipMissingTrack.Checked = .AutoSkipMissingTrack
                chkAutoSkipRemoveTrack.Checked = .AutoSkipRemoveTrack
                chkStartupVolume.Checked = .CatalogVolume
                slStartupVolume.Value = .CatalogVolumeValue
                chkSystemVolume.Checked = .SystemVolume
                slSystemVolume.Value = .SystemVolumeValue
                txtExtensions.Text = .Extensions
                ' The list has one column with an empty header, sized to the client width, so each
                ' folder path can use the full row.
                lvExcludedFolders.Columns.Add("", lvExcludedFolders.ClientSize.Width)
                For Each sFolder As String In .ExcludedFolders
                    lvExcludedFolders.Items.Add(sFolder)
                Next
                ' The handlers are called directly because setting Checked raises CheckedChanged
                ' only when the value actually changes. Without these calls, the dependent
                ' controls would keep their designer Enabled state whenever the saved flag matches
                ' the control's initial state. The handlers ignore sender and e, so passing
                ' Nothing is harmless.
                chkMarkPlayed_CheckedChanged(Nothing, Nothing)
                chkStartupVolume_CheckedChanged(Nothing, Nothing)
                chkSystemVolume_CheckedChanged(Nothing, Nothing)

                'Colors
                poColorPanel = New ColorPanel With {.TrackColor = .TrackColor, .PlayingColor = .PlayingColor, .PlayedColor = .PlayedColor,
                    .NextColor = .NextColor, .LoopColor = .LoopColor, .QuickQueueColor = .QuickQueueColor, .BookmarkColor = .BookmarkColor, .ErrorColor = .ErrorColor}
                ' The single "Sample" column spans the list so each coloured label is fully
                ' visible.
                lvColorSample.Columns.Add("Sample", lvColorSample.ClientSize.Width)
                ' These eight labels must stay in the same order as the colour and box arrays in
                ' BuildColorPanel. Row i is painted with colour i.
                For Each sLabel As String In {"Track", "Playing", "Played", "Next", "Looping", "Queued", "Bookmarked", "Missing"}
                    lvColorSample.Items.Add(sLabel)
                Next
                ' BuildColorPanel can only run after poColorPanel exists and the sample rows are
                ' in place, because it reads the one and colours the other.
                BuildColorPanel()

                'Tray Icon
                With .TrayIconItems
                    ' The tray menu clicks toggle this new instance. Save then assigns the
                    ' instance itself to goOptions.TrayIconItems.
                    poTrayIconItems = New TrayIconItems With {.Bookmark = .Bookmark, .Delete = .Delete, .Exclude = .Exclude, .ExcludeAlbum = .ExcludeAlbum,
                        .ExcludeArtist = .ExcludeArtist, .OpenFolder = .OpenFolder, .SkipAlbum = .SkipAlbum, .SkipArtist = .SkipArtist}
                End With
                ' The pictures are set once here; after that, imgTray_Click refreshes them after
                ' every toggle.
                SetTrayIconImages()
            End With

            'Debug
            lvpoHistory.Columns.Add("Track", lvpoHistory.ClientSize.Width)
            ' History holds track IDs, and goTracks is indexed by the ID as a string. The list
            ' therefore shows titles in the order History returns them.
            For Each iTrackID As Integer In goTracks.History.Values
                lvpoHistory.Items.Add(goTracks(iTrackID.ToString).Title)
            Next

            ' Validation on load is optional and depends on the base setting. Save always
            ' validates.
            If ValidateUIOnInit Then ValidateUI()

            goLog.StopProc()
        Catch ex As Exception
            ' An exception ends the load at the point where it was thrown, so any controls after
            ' that point keep their designer values.
            goLog.StopProc("", ex)
            If gbIsIDE Then Stop
        End Try
    End Sub

    ''' <summary>
    ''' Copies every control into goOptions, the connection into goOptions.SQL, and saves both the
    ''' base panels and the options.
    ''' </summary>
    Public Overrides Function Save() As Boolean
        Try
            goLog.StartProc("frmOptions.Save()")

            ' When validation fails, goOptions is left untouched and False is returned. As a
            ' result, cmdSave_Click keeps the dialog open. The notification is shown with a
            ' duration argument of 5 and DarkRed on WhiteSmoke colours.
            If Not ValidateUI() Then
                Call New Normeto.Controls.NotificationManager().Show(Me, "One or more options are invalid", 5, Color.WhiteSmoke, Color.DarkRed, 0)
                goLog.StopProc("False")
                Return False
            End If

            With goOptions
                .AlwaysChooseCatalog = chkAlwaysChooseCatalog.Checked
                ' Math.Max maps a missing selection (SelectedIndex -1) to index 0, the first enum
                ' value, instead of an undefined one.
                .CatalogOrder = CType(Math.Max(0, lstCatalogOrder.SelectedIndex), CatalogOrderTypes)
                .NotificationOnTrackStart = chkShowNotification.Checked
                .ShowDeleteDlg = chkShowDeleteConfirmationDialog.Checked
                .ShufflePlus = chkShufflePlus.Checked
                ' Val reads only the leading number. For example, "12abc" gives 12, "abc" or an
                ' empty box gives 0, and "3.6" gives 3.6, which CInt rounds to 4.
                .ShufflePlusCount = CInt(Val(txtShufflePlusCount.Text))
                .ShowLyricsSearch = chkShowLyricSearch.Checked
                .SearchLyricsURL = txtSearchLyricsURL.Text
                .ShowTabSearch = chkShowTabSearch.Checked
                .SearchTabURL = txtSearchTabURL.Text

                .MarkPlayed = chkMarkPlayed.Checked
                .PlayedFlagOnPlaylistLoad = chkPlayedFlagOnPlaylistLoad.Checked
                .PlayedFlagOnPlaylistComplete = chkPlayedFlagOnPlaylistComplete.Checked
                .TrackFocus = chkTrackFocus.Checked
                .SkipTrackOnDelete = chkSkipTrackOnDelete.Checked
                .AutoSkipMissingTrack = chkAutoSkipMissingTrack.Checked
                .AutoSkipRemoveTrack = chkAutoSkipRemoveTrack.Checked
                .CatalogVolume = chkStartupVolume.Checked
                .CatalogVolumeValue = CInt(slStartupVolume.Value)
                .SystemVolume = chkSystemVolume.Checked
                .SystemVolumeValue = CInt(slSystemVolume.Value)
                .Extensions = txtExtensions.Text
                ' The list is cleared and rebuilt from the ListView, so folders removed with the
                ' Delete key disappear, and the saved order follows the list order.
                .ExcludedFolders.Clear()
                For Each oItem As ListViewItem In lvExcludedFolders.Items
                    .ExcludedFolders.Add(oItem.Text)
                Next

                ' The colours come from the working poColorPanel, which the colour boxes and the
                ' Defaults picture edit. Until this point, goOptions still holds the old colours.
                .TrackColor = poColorPanel.TrackColor
                .PlayingColor = poColorPanel.PlayingColor
                .PlayedColor = poColorPanel.PlayedColor
                .NextColor = poColorPanel.NextColor
                .LoopColor = poColorPanel.LoopColor
                .QuickQueueColor = poColorPanel.QuickQueueColor
                .BookmarkColor = poColorPanel.BookmarkColor
                .ErrorColor = poColorPanel.ErrorColor

                ' This assigns the edited instance itself rather than copying its flags one by
                ' one.
                .TrayIconItems = poTrayIconItems
                ' The connection edited on the Database panel replaces the saved one.
                .SQL = Me.SQL
            End With

            ' The base panels are saved first, then the options. True is returned whenever both
            ' calls finish without throwing.
            MyBase.Save()
            goOptions.Save()

            goLog.StopProc("True")
            Return True
        Catch ex As Exception
            goLog.StopProc("", ex)
            If gbIsIDE Then Stop
            ' On an exception the dialog stays open, because cmdSave_Click only closes on True.
            Return False
        End Try
    End Function

    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        ' DialogResult is set before Close, so the caller sees OK only after a successful Save. A
        ' failed Save leaves the form open with its edits intact.
        If Save() Then
            DialogResult = DialogResult.OK
            Close()
        End If
    End Sub

#End Region

#Region " Catalog panel "

    ''' <summary>
    ''' The played colour and the played-flag resets only apply while tracks are marked played.
    ''' </summary>
    Private Sub chkMarkPlayed_CheckedChanged(sender As Object, e As EventArgs) Handles chkMarkPlayed.CheckedChanged
        ' The handler keeps these controls in step with the checkbox. Form_Load also calls it once
        ' to set their starting state.
        chkPlayedFlagOnPlaylistLoad.Enabled = chkMarkPlayed.Checked
        chkPlayedFlagOnPlaylistComplete.Enabled = chkMarkPlayed.Checked
        imgPlayed.Enabled = chkMarkPlayed.Checked
    End Sub

    Private Sub chkStartupVolume_CheckedChanged(sender As Object, e As EventArgs) Handles chkStartupVolume.CheckedChanged
        ' The volume slider and its copy button are only usable while a startup volume is chosen.
        slStartupVolume.Enabled = chkStartupVolume.Checked
        cmdCopyVolume.Enabled = chkStartupVolume.Checked
    End Sub

    Private Sub chkSystemVolume_CheckedChanged(sender As Object, e As EventArgs) Handles chkSystemVolume.CheckedChanged
        slSystemVolume.Enabled = chkSystemVolume.Checked
        cmdCopySystemVolume.Enabled = chkSystemVolume.Checked
    End Sub

    Private Sub cmdCopyVolume_Click(sender As Object, e As EventArgs) Handles cmdCopyVolume.Click
        ' This takes the main window's current volume slider position as the startup volume.
        slStartupVolume.Value = frmMain.slVolume.Value
    End Sub

    Private Sub cmdCopySystemVolume_Click(sender As Object, e As EventArgs) Handles cmdCopySystemVolume.Click
        ' This takes the current system volume as the value to apply.
        slSystemVolume.Value = SystemVolume.Volume
    End Sub

    ''' <summary>
    ''' Adds the typed folder, or one chosen in the folder dialog when the box is empty.
    ''' </summary>
    Private Sub cmdAddExcludedFolder_Click(sender As Object, e As EventArgs) Handles cmdAddExcludedFolder.Click
        ' Trim makes a box that holds only spaces count as empty, which opens the folder dialog.
        Dim sFolder As String = txtExcludedFolder.Text.Trim
        ' If the dialog yields an empty string, nothing is added. The "ExcludedFolderMRU" argument
        ' is passed to the dialog along with the request.
        If sFolder.Length = 0 Then sFolder = New Utility().SelectFolderDialog("ExcludedFolderMRU")
        If sFolder.Length > 0 Then
            lvExcludedFolders.Items.Add(sFolder)
            ' The column is resized to the current client width after each addition, so it keeps
            ' spanning the list.
            lvExcludedFolders.Columns(0).Width = lvExcludedFolders.ClientSize.Width
        End If
        ' The box is cleared and focused whether or not a folder was added, ready for the next
        ' entry.
        txtExcludedFolder.Text = ""
        txtExcludedFolder.Focus()
    End Sub

    Private Sub lvExcludedFolders_KeyUp(sender As Object, e As KeyEventArgs) Handles lvExcludedFolders.KeyUp
        ' Only the first selected item is removed, even when several are selected.
        If e.KeyCode = Keys.Delete AndAlso lvExcludedFolders.SelectedItems.Count > 0 Then
            lvExcludedFolders.SelectedItems(0).Remove()
        End If
    End Sub

    ''' <summary>
    ''' Playlist widths fall back to the 60/20/20 split once their stored values are gone.
    ''' </summary>
    Private Sub cmdResetPlaylistWidths_Click(sender As Object, e As EventArgs) Handles cmdResetPlaylistWidths.Click
        ' The stored column widths are deleted from the current catalog's key under the
        ' application base key.
        Registry.DeleteKey("ColumnWidths", goOptions.CatalogKey, BaseKeys.Application)
    End Sub

    ''' <summary>
    ''' Re-reads the tags of every track of the catalog from its file, showing the progress.
    ''' </summary>
    Private Sub cmdRefresh_Click(sender As Object, e As EventArgs) Handles cmdRefresh.Click
        Try
            goLog.StartProc("frmOptions.cmdRefresh_Click()")

            ' Filenames are collected first, and the whole list is then passed to InsertTracks in
            ' one call.
            Dim oFiles As New List(Of String)
            ' The parameter is added just before the call, and @CatalogID limits the query to the
            ' current catalog.
            goDatabase.Parameters.Add("@CatalogID", goOptions.CatalogID)
            Using oDT As DataTable = goDatabase.GetDataTable("spGetTracks", "Tracks")
                ' A Nothing result or an empty table leaves oFiles empty, so no progress window is
                ' shown.
                If oDT IsNot Nothing Then
                    For Each oRow As DataRow In oDT.Rows
                        oFiles.Add(oRow("Filename").ToString)
                    Next
                End If
            End Using

            If oFiles.Count > 0 Then
                ' The progress window is owned by the options dialog and is handed to
                ' InsertTracks.
                Dim oProgress As New frmProgress
                oProgress.Show(Me)
                frmMain.InsertTracks(oFiles, 0, False, oProgress)
            End If

            goLog.StopProc()
        Catch ex As Exception
            goLog.StopProc("", ex)
            If gbIsIDE Then Stop
        End Try
    End Sub

    ''' <summary>
    ''' Physically removes the catalog's deleted tracks, once confirmed.
    ''' </summary>
    Private Sub cmdPurgeDB_Click(sender As Object, e As EventArgs) Handles cmdPurgeDB.Click
        ' Nothing is purged unless the user answers Yes.
        If MessageBox.Show("Remove every deleted Track of this Catalog for good?", "Purge Database", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            goDatabase.Parameters.Add("@CatalogID", goOptions.CatalogID)
            goDatabase.Execute("spPurgeTracks")
        End If
    End Sub

#End Region

#Region " Colors panel "

    ''' <summary>
    ''' Paints each colour box and the sample rows from poColorPanel.
    ''' </summary>
    Private Sub BuildColorPanel()
        ' The colours, boxes and sample rows are parallel by index, in the order Track, Playing,
        ' Played, Next, Loop, Quick Queue, Bookmark, Error. Reordering one without the others
        ' paints the wrong colour on a box.
        Dim aColors() As Color = {poColorPanel.TrackColor, poColorPanel.PlayingColor, poColorPanel.PlayedColor, poColorPanel.NextColor,
                                  poColorPanel.LoopColor, poColorPanel.QuickQueueColor, poColorPanel.BookmarkColor, poColorPanel.ErrorColor}
        Dim aBoxes() As PictureBox = {imgDefault, imgPlaying, imgPlayed, imgNext, imgLoop, imgQuickQueue, imgBookmark, imgError}
        For i As Integer = 0 To aBoxes.Length - 1
            aBoxes(i).Image = ColorBox(aColors(i))
            ' The guard skips rows that do not exist, so painting the boxes works even if the
            ' sample list has fewer than eight items.
            If i < lvColorSample.Items.Count Then lvColorSample.Items(i).ForeColor = aColors(i)
        Next
    End Sub

    ''' <summary>
    ''' A 48x48 black square with a 42x42 block of the colour, as in the other parts' colour boxes.
    ''' </summary>
    Private Shared Function ColorBox(cColor As Color) As Bitmap
        ' A new bitmap is created on each call, and the caller takes it as the box's image.
        Dim oBMP As New Bitmap(48, 48)
        Using oGraphics As System.Drawing.Graphics = System.Drawing.Graphics.FromImage(oBMP), oBlack As New SolidBrush(Color.Black), oFill As New SolidBrush(cColor)
            oGraphics.FillRectangle(oBlack, 0, 0, 48, 48)
            ' The fill covers x and y from 2 to 43. That leaves a 2-pixel black edge on the left
            ' and top and a 4-pixel edge on the right and bottom.
            oGraphics.FillRectangle(oFill, 2, 2, 42, 42)
        End Using
        Return oBMP
    End Function

    ''' <summary>
    ''' One handler for the eight colour boxes: the box's Name picks the colour it edits.
    ''' </summary>
    Private Sub ColorBoxes_Click(sender As Object, e As EventArgs) Handles imgDefault.Click, imgPlaying.Click, imgPlayed.Click, imgNext.Click,
                                                                            imgLoop.Click, imgQuickQueue.Click, imgBookmark.Click, imgError.Click
        Using oDialog As New ColorDialog
            ' Color.FromArgb(ToArgb()) rebuilds the chosen colour as a plain ARGB value, dropping
            ' any known-colour name. The box's designer Name decides which setting changes.
            If oDialog.ShowDialog() = DialogResult.OK Then SetColor(CType(sender, PictureBox).Name, Color.FromArgb(oDialog.Color.ToArgb()))
        End Using
    End Sub

    Private Sub SetColor(sBox As String, cColor As Color)
        ' A name that matches no case changes no colour, but the panel is still repainted.
        Select Case sBox
            Case "imgDefault" : poColorPanel.TrackColor = cColor
            Case "imgPlaying" : poColorPanel.PlayingColor = cColor
            Case "imgPlayed" : poColorPanel.PlayedColor = cColor
            Case "imgNext" : poColorPanel.NextColor = cColor
            Case "imgLoop" : poColorPanel.LoopColor = cColor
            Case "imgQuickQueue" : poColorPanel.QuickQueueColor = cColor
            Case "imgBookmark" : poColorPanel.BookmarkColor = cColor
            Case "imgError" : poColorPanel.ErrorColor = cColor
        End Select
        BuildColorPanel()
    End Sub

    Private Sub imgDefaults_Click(sender As Object, e As EventArgs) Handles imgDefaults.Click
        ' A fresh ColorPanel brings back the defaults from its initializers. goOptions keeps its
        ' colours until Save.
        poColorPanel = New ColorPanel
        BuildColorPanel()
    End Sub

#End Region

#Region " Tray Icon panel "

    ''' <summary>
    ''' Each picture shows the selected or unselected image according to its flag in
    ''' poTrayIconItems.
    ''' </summary>
    Private Sub SetTrayIconImages()
        With poTrayIconItems
            imgTrayBookmark.Image = If(.Bookmark, My.Resources.frmOptions_TrayIconMenu_Selected_Bookmark, My.Resources.frmOptions_TrayIconMenu_Unselected_Bookmark)
            imgTrayDelete.Image = If(.Delete, My.Resources.frmOptions_TrayIconMenu_Selected_Delete, My.Resources.frmOptions_TrayIconMenu_Unselected_Delete)
            imgTrayExclude.Image = If(.Exclude, My.Resources.frmOptions_TrayIconMenu_Selected_Exclude, My.Resources.frmOptions_TrayIconMenu_Unselected_Exclude)
            imgTrayExcludeAlbum.Image = If(.ExcludeAlbum, My.Resources.frmOptions_TrayIconMenu_Selected_ExcludeAlbum, My.Resources.frmOptions_TrayIconMenu_Unselected_ExcludeAlbum)
            imgTrayExcludeArtist.Image = If(.ExcludeArtist, My.Resources.frmOptions_TrayIconMenu_Selected_ExcludeArtist, My.Resources.frmOptions_TrayIconMenu_Unselected_ExcludeArtist)
            imgTrayOpenFolder.Image = If(.OpenFolder, My.Resources.frmOptions_TrayIconMenu_Selected_OpenFolder, My.Resources.frmOptions_TrayIconMenu_Unselected_OpenFolder)
            imgTraySkipAlbum.Image = If(.SkipAlbum, My.Resources.frmOptions_TrayIconMenu_Selected_SkipAlbum, My.Resources.frmOptions_TrayIconMenu_Unselected_SkipAlbum)
            imgTraySkipArtist.Image = If(.SkipArtist, My.Resources.frmOptions_TrayIconMenu_Selected_SkipArtist, My.Resources.frmOptions_TrayIconMenu_Unselected_SkipArtist)
        End With
    End Sub

    ''' <summary>
    ''' Each picture of the tray menu turns its item on or off.
    ''' </summary>
    Private Sub imgTray_Click(sender As Object, e As EventArgs) Handles imgTrayBookmark.Click, imgTrayDelete.Click, imgTrayExclude.Click,
                                                                       imgTrayExcludeAlbum.Click, imgTrayExcludeArtist.Click, imgTrayOpenFolder.Click,
                                                                       imgTraySkipAlbum.Click, imgTraySkipArtist.Click
        With poTrayIconItems
            ' The match is on designer control names, so renaming a picture without updating its
            ' case here makes clicks on it do nothing.
            Select Case CType(sender, PictureBox).Name
                Case "imgTrayBookmark" : .Bookmark = Not .Bookmark
                Case "imgTrayDelete" : .Delete = Not .Delete
                Case "imgTrayExclude" : .Exclude = Not .Exclude
                Case "imgTrayExcludeAlbum" : .ExcludeAlbum = Not .ExcludeAlbum
                Case "imgTrayExcludeArtist" : .ExcludeArtist = Not .ExcludeArtist
                Case "imgTrayOpenFolder" : .OpenFolder = Not .OpenFolder
                Case "imgTraySkipAlbum" : .SkipAlbum = Not .SkipAlbum
                Case "imgTraySkipArtist" : .SkipArtist = Not .SkipArtist
            End Select
        End With
        ' The images are repainted after every toggle so they show the new state.
        SetTrayIconImages()
    End Sub

#End Region

End Class
