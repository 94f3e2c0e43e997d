Imports Normeto.Controls

''' <summary>
''' The options dialog: Save, the metadata backups, and the handlers of its Series, Backups and
''' TMDB panels.
''' </summary>
Public Class OptionsTests
    Implements IClassFixture(Of MoviesFixture)

    ''' <summary>
    ''' The shared fixture, used here for its Root folder, its Cache path and the Files helper that
    ''' makes media folders.
    ''' </summary>
    Private ReadOnly poFix As MoviesFixture

    ''' <summary>
    ''' xUnit builds a new instance for each fact, so this runs before every test and leaves the
    ''' watched-sync file empty each time.
    ''' </summary>
    Public Sub New(oFix As MoviesFixture)
        poFix = oFix
        File.WriteAllText(goOptions.WatchedSyncFile, "")
    End Sub

    ''' <summary>
    ''' Returns the single integer the query yields, with -1 passed to GetInt as its second
    ''' argument; callers compare the result with a flag or a count.
    ''' </summary>
    Private Function Rows(sSQL As String) As Integer
        Return goDatabase.GetInt(sSQL, -1)
    End Function

    ''' <summary>
    ''' Two catalogs give the manual order something to reorder. The list holds every catalog
    ''' already in the shared database, so the expected order is read back from the list and not
    ''' written out.
    ''' </summary>
    <Fact>
    Public Sub Save_StoresTheDialog_IncludingRestrictToCacheAndManualOrder()
        NewCatalog("First", poFix.Files("first"), CatalogTypes.Movie)
        NewCatalog("Second", poFix.Files("second"), CatalogTypes.Other)
        Dim aOrder As String()
        Using oForm As New frmOptions
            oForm.Show()
            Ctl(Of CheckBox)(oForm, "chkTMDBCacheOnly").Checked = True
            ' The index is the enum value itself, so this relies on the combo's items following
            ' the order of CatalogSortTypes.
            Ctl(Of ComboBox)(oForm, "lstCatalogSortType").SelectedIndex = CatalogSortTypes.Manual
            ' A drag and drop moves the first catalog to the end.
            Dim oItems = CType(Ctl(Of PKListViewDnD)(oForm, "lvCatalogs"), ListView).Items
            ' Removing the first item and adding it again puts it last, which is the end state of
            ' the drag the comment above describes.
            Dim oFirst As ListViewItem = oItems(0)
            oItems.Remove(oFirst)
            oItems.Add(oFirst)
            aOrder = oItems.Cast(Of ListViewItem).Select(Function(i) i.Text).ToArray
            Assert.True(oForm.Save())
        End Using
        ' string_agg over zorder gives the labels in stored order; they must equal the list order
        ' captured before Save.
        Assert.Equal(String.Join(",", aOrder), goDatabase.GetString("SELECT string_agg(label, ',' ORDER BY zorder) FROM catalogs"))
        Assert.True(goOptions.TMDBCacheOnly)
        Assert.True(Normeto.Registry.GetKeyB("CacheOnly", False, "TMDB"))
        ' goOptions is shared by every later test, so the cache-only flag and the sort type are
        ' put back here.
        goOptions.TMDBCacheOnly = False
        goOptions.CatalogSortType = CatalogSortTypes.TypeLabel
    End Sub

    ''' <summary>
    ''' The first click, with no media player path, must be refused and leave the form undisposed.
    ''' The second click, with valid fields, sets DialogResult to OK and disposes the form.
    ''' </summary>
    <Fact>
    Public Sub SaveButton_ClosesOnlyAfterASave_SearchURLIsReadBack()
        ' The dialog writes into goOptions, so these values are kept for restoring at the end.
        Dim sURL As String = goOptions.MovieSearchURL, sSyncFile As String = goOptions.WatchedSyncFile, bMarkAsWatched As Boolean = goOptions.MarkAsWatched
        Using oForm As New frmOptions
            oForm.Show()
            Dim txtMediaPlayer = Ctl(Of System.Windows.Forms.TextBox)(oForm, "txtMediaPlayer")
            Dim cmdSave = Ctl(Of System.Windows.Forms.Button)(oForm, "cmdSave")
            txtMediaPlayer.Text = ""
            cmdSave.PerformClick()
            Assert.False(oForm.IsDisposed)
            txtMediaPlayer.Text = goOptions.MediaPlayer
            ' With sync and Mark As Watched off, neither a sync file nor a duration is needed.
            Ctl(Of CheckBox)(oForm, "chkWatchedSync").Checked = False
            Ctl(Of System.Windows.Forms.TextBox)(oForm, "txtWatchedSyncFile").Text = ""
            Ctl(Of CheckBox)(oForm, "chkMarkAsWatched").Checked = False
            Ctl(Of System.Windows.Forms.TextBox)(oForm, "txtMarkAsWatchedDuration").Text = ""
            Ctl(Of System.Windows.Forms.TextBox)(oForm, "txtSearchURL").Text = "https://find.example/?q=[MOVIE]"
            cmdSave.PerformClick()
            Assert.Equal(DialogResult.OK, oForm.DialogResult)
            Assert.True(oForm.IsDisposed)
        End Using
        ' A fresh Options filled by Load reads what Save wrote to the settings file, apart from
        ' the in-memory goOptions.
        Dim oRead As New Options
        oRead.Load()
        Assert.Equal("https://find.example/?q=[MOVIE]", oRead.MovieSearchURL)
        Assert.False(oRead.WatchedSync)
        goOptions.MovieSearchURL = sURL
        ' Restores the globals the dialog changed; WatchedSync is set to True outright, not to a
        ' value kept beforehand.
        goOptions.WatchedSync = True : goOptions.WatchedSyncFile = sSyncFile : goOptions.MarkAsWatched = bMarkAsWatched
    End Sub

    ''' <summary>
    ''' The backup has to capture watched = 1, the restore has to bring it back after it is cleared,
    ''' and Delete has to remove both the database rows and the list item by key.
    ''' </summary>
    <Fact>
    Public Sub MetadataBackup_ListsKey_RestoreAndDeleteByKey()
        Dim iID As Integer = NewCatalog("Backed", poFix.Files("backed", "Kept (1990).mkv"), CatalogTypes.Movie)
        ' OpenMain rescans the folder, which adds the movie row; the window is not needed
        ' afterwards, so it is disposed at once.
        OpenMain(iID).Dispose()
        goDatabase.Execute("UPDATE movies SET watched = 1, watchedon = '2024-01-02' WHERE catalogid = " & iID)
        Using oForm As New frmOptions
            oForm.Show()
            Dim lvBackups = Ctl(Of ListView)(oForm, "lvBackups")
            Run(oForm, "cmdMetadataBackup_Click", Nothing, EventArgs.Empty)
            ' The item's Tag holds the backup key, and its text must be the key's characters 4–5,
            ' 6–7 and 0–3 joined by slashes.
            Dim oItem As ListViewItem = lvBackups.Items.Cast(Of ListViewItem).Last()
            Dim sKey As String = oItem.Tag.ToString
            Assert.Equal($"{sKey.Substring(4, 2)}/{sKey.Substring(6, 2)}/{sKey.Substring(0, 4)}", oItem.Text)

            ' Clearing watched gives the restore a visible change to undo.
            goDatabase.Execute("UPDATE movies SET watched = 0 WHERE catalogid = " & iID)
            oItem.Selected = True
            Dim cmdRestore = CType(Prop(oForm, "cmdMetadataRestore"), ToolStripButton)
            ' The Backups panel is shown, as its toolbar button does.
            Dim pnlBackups = Ctl(Of Panel)(oForm, "pnlBackupRestore")
            pnlBackups.Visible = True
            pnlBackups.BringToFront()
            Application.DoEvents()
            oItem.Selected = True
            ' The handler enables the restore button from the list's current selection.
            Run(oForm, "lvBackups_SelectedIndexChanged", lvBackups, EventArgs.Empty)
            Assert.True(cmdRestore.Enabled)
            Run(oForm, "cmdMetadataRestore_Click", Nothing, EventArgs.Empty)
            ' After the restore, watched reads 1 again, the value captured in the backup.
            Assert.Equal(1, Rows("SELECT watched FROM movies WHERE catalogid = " & iID))

            ' The Delete key deletes the selected backup; the rows under its key must go from
            ' utility.metadatabackup.
            Run(oForm, "lvBackups_KeyUp", lvBackups, New KeyEventArgs(Keys.Delete))
            Assert.Equal(0, Rows($"SELECT count(*) FROM utility.metadatabackup WHERE key = '{sKey}'"))
            Assert.DoesNotContain(oItem, lvBackups.Items.Cast(Of ListViewItem))
            ' With the item gone and nothing selected, the same handler must disable restore
            ' again.
            Run(oForm, "lvBackups_SelectedIndexChanged", lvBackups, EventArgs.Empty)
            Assert.False(cmdRestore.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub SeriesAndBackupPanels_FollowTheirControls()
        Using oForm As New frmOptions
            oForm.Show()
            Dim chkHighlightNew = Ctl(Of CheckBox)(oForm, "chkHighlightNew")
            ' WinForms raises CheckedChanged only on a real change, so going on and then off makes
            ' sure the off handler runs whatever the saved state was.
            chkHighlightNew.Checked = True
            chkHighlightNew.Checked = False
            Assert.False(Ctl(Of RadioButton)(oForm, "rdoHighlightNew2").Enabled)
            chkHighlightNew.Checked = True
            Assert.True(Ctl(Of RadioButton)(oForm, "rdoHighlightNew2").Enabled)
            Assert.True(Ctl(Of RadioButton)(oForm, "rdoHighlightNew1").Checked)

            ' The bounded queue option enables the maximum box, and the queue-all option disables
            ' it.
            Ctl(Of RadioButton)(oForm, "rdoSeriesQueue").Checked = True
            Assert.True(Ctl(Of TextBox)(oForm, "txtQueueMax").Enabled)
            Ctl(Of RadioButton)(oForm, "rdoSeriesQueueAll").Checked = True
            Assert.False(Ctl(Of TextBox)(oForm, "txtQueueMax").Enabled)

            Dim lvBackups = Ctl(Of ListView)(oForm, "lvBackups")
            ' The resize handler stretches the list's column to the full client width.
            Run(oForm, "pnlBackupRestore_Resize", Nothing, EventArgs.Empty)
            Assert.Equal(lvBackups.ClientSize.Width, lvBackups.Columns(0).Width)
        End Using
    End Sub

    <Fact>
    Public Sub TMDBPanel_OpenCache_OpensTheCacheFolder()
        ' The log path is returned before any launch; the file appears only once the script runs.
        Dim sLog As String = poFix.ExplorerLog()
        Using oForm As New frmOptions
            oForm.Show()
            Run(oForm, "cmdTMDBOpenCache_Click", Nothing, EventArgs.Empty)
        End Using
        ' The launched process runs apart from this thread, so WaitFor pumps and polls for up to
        ' 10 s before the log is read.
        Assert.True(WaitFor(Function() File.Exists(sLog)))
        ' The script logs its arguments, so the handler must pass "/e," followed by the cache
        ' folder, trailing separator included.
        Assert.Equal("/e," & poFix.Cache, File.ReadAllText(sLog).Trim)
    End Sub

    <Fact>
    Public Sub TMDBPanel_ClearCache_KeepsSearchAndUncheckedKinds()
        Dim aFiles = {"5.json", "Search.json", "5_Poster.jpg", "5_Backdrop.jpg", "9_Actor.jpg"}
        For Each sFile In aFiles : File.WriteAllText(poFix.Cache & sFile, "") : Next
        Using oForm As New frmOptions
            oForm.Show()
            Ctl(Of CheckBox)(oForm, "chkClearJsonCache").Checked = True
            Ctl(Of CheckBox)(oForm, "chkClearImageCache").Checked = True
            Ctl(Of CheckBox)(oForm, "chkClearActorImageCache").Checked = False
            Run(oForm, "cmdTMDBClearCache_Click", Nothing, EventArgs.Empty)
        End Using
        ' The survivors are sorted, so they compare with the expected array in ordinal order.
        Assert.Equal({"9_Actor.jpg", "Search.json"}, aFiles.Where(Function(f) File.Exists(poFix.Cache & f)).OrderBy(Function(f) f).ToArray)
    End Sub

    <Fact>
    Public Sub TMDBPanel_ExportImportTable_MissingSearchAndImport()
        Dim iID As Integer = NewCatalog("Table", poFix.Files("table", "Quiet Field (1979).mkv", "Paper Moons (1982).mkv"), CatalogTypes.Movie)
        OpenMain(iID).Dispose()
        Dim oLinked As Movie = goMovies.Values.First(Function(m) m.Title = "Quiet Field")
        ' The details are set on the in-memory movie only, so the export reads them from goMovies,
        ' not from the database.
        oLinked.TMDB = New MovieDetails With {.MovieID = oLinked.ID, .TMDBID = 101, .Title = "Quiet Field", .Year = 1979,
                                             .Cast = New List(Of MovieCast) From {New MovieCast With {.TMDBID = 11, .Name = "Cora Lind", .zOrder = 0}}}
        Using oForm As New frmOptions
            oForm.Show()
            Run(oForm, "cmdTMDBExportTable_Click", Nothing, EventArgs.Empty)
            ' JSON escapes each backslash, so the URI appears in the export with every "\"
            ' doubled.
            Assert.Contains(oLinked.URI.Replace("\", "\\"), File.ReadAllText(poFix.Cache & "TableExport.json"))
            Run(oForm, "cmdTMDBImportTable_Click", Nothing, EventArgs.Empty)
            ' GetTMDBMovie reads the database, so a match shows that the import saved the exported
            ' details.
            Dim oRead As MovieDetails = GetTMDBMovie(oLinked.ID)
            Assert.Equal("101 Quiet Field Cora Lind", $"{oRead.TMDBID} {oRead.Title} {oRead.Cast.Single().Name}")

            Dim lvMissing = Ctl(Of PKListView)(oForm, "lvTMDBMissing")
            ' Only the unlinked movie is listed, with its year in the second column.
            Run(oForm, "cmdTMDBMissing_Click", Nothing, EventArgs.Empty)
            Assert.Equal("Paper Moons 1982", lvMissing.Items.Cast(Of ListViewItem).Select(Function(i) i.Text & " " & i.SubItems(1).Text).Single())

            Dim aQueries As New List(Of String)
            ' OnDialog's timer records each search dialog's query and year and then closes it;
            ' disposing the timer at the end of the Using stops it.
            Using OnDialog(Of frmTMDBSearch)(Sub(d) aQueries.Add(d.Query & " " & d.Year))
                lvMissing.Items(0).Selected = True
                Run(oForm, "cmdTMDBSearch_Click", Nothing, EventArgs.Empty)
                Run(oForm, "cmdTMDBImport_Click", Nothing, EventArgs.Empty)
            End Using
            ' Search opens the chosen title; Go opens each title still unlinked.
            Assert.Equal({"Paper Moons 1982", "Paper Moons 1982"}, aQueries)
            ' Both dialogs closed without saving, so the movie stays in the missing list.
            Assert.Equal(1, lvMissing.Items.Count)
        End Using
    End Sub

End Class
