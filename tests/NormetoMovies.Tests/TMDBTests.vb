Imports Normeto.Controls

''' <summary>
''' TMDB details for a movie: search and link (frmTMDBSearch) on the TMDB stand-in, show and clear
''' (frmTMDBDetails), read back through GetTMDBMovie.
''' </summary>
Public Class TMDBTests
    Implements IClassFixture(Of MoviesFixture)

    ''' <summary>
    ''' The fixture's Cache path is where the poster, backdrop, actor and JSON files are checked.
    ''' </summary>
    Private ReadOnly poFix As MoviesFixture

    Public Sub New(oFix As MoviesFixture)
        poFix = oFix
    End Sub

    <Fact>
    Public Sub SearchSaveShowClear_OneMovie()
        ' The title and year parsed from the file name are the ones frmTMDBSearch is opened with
        ' below.
        Dim iID As Integer = NewCatalog("Linked", poFix.Files("linked", "Night Harbor (1982).mkv"), CatalogTypes.Movie)
        Using oMain As frmMain = OpenMain(iID)
            Dim oMovie As Movie = goMovies.Values.Single()
            Using oSearch As New frmTMDBSearch(oMovie.ID, oMovie.Title, oMovie.Year)
                oSearch.Show()
                Dim lvResults = Ctl(Of PKListView)(oSearch, "lvResults")
                ' Results arrive asynchronously; WaitFor pumps messages until the single result is
                ' listed.
                Assert.True(WaitFor(Function() lvResults.Items.Count = 1))
                Assert.Equal({"78", "Night Harbor", "1982"}, lvResults.Items(0).SubItems.Cast(Of ListViewItem.ListViewSubItem).Take(3).Select(Function(s) s.Text).ToArray)
                lvResults.Items(0).Selected = True
                ' A left click loads the chosen result's details, and lblTitle shows its title
                ' once they have arrived.
                Run(oSearch, "lvResults_MouseClick", lvResults, New MouseEventArgs(MouseButtons.Left, 1, 1, 1, 0))
                Assert.True(WaitFor(Function() Ctl(Of Label)(oSearch, "lblTitle").Text = "Night Harbor"))
                Run(oSearch, "cmdSave_Click", Nothing, EventArgs.Empty)
            End Using

            Dim oDetails As MovieDetails = GetTMDBMovie(oMovie.ID)
            ' The ID, year and running time come back from the database after cmdSave_Click wrote
            ' them.
            Assert.Equal({78, 1982, 117}, {oDetails.TMDBID, oDetails.Year, oDetails.Duration})
            ' The cast member without a picture is dropped.
            Assert.Equal("Ada Quill as Mara Vance", oDetails.Cast.Select(Function(c) $"{c.Name} as {c.Character}").Single())
            Assert.Equal(poFix.Cache & "78_Poster.jpg", oDetails.PosterPath)
            Assert.True({"78_Poster.jpg", "78_Backdrop.jpg", "3_Actor.jpg", "78.json"}.All(Function(f) File.Exists(poFix.Cache & f)))
            Assert.False(File.Exists(poFix.Cache & "78_poster.png"))

            Dim iTiles As Integer = -1
            Using OnDialog(Of frmTMDBDetails)(Sub(d) iTiles = Ctl(Of PKListView)(d, "lvCast").Items.Count)
                Ctl(Of PKListView)(oMain, "lvMovies").Items(0).Selected = True
                ' With the in-memory details cleared, the menu handler cannot reuse them, yet the
                ' dialog still has to show one cast tile.
                goMovies(oMovie.sID).TMDB = Nothing
                Run(oMain, "lvMoviesContextMenuItems_TMDB")
            End Using
            Assert.Equal(1, iTiles)

            Using oDetailsForm As New frmTMDBDetails(oDetails)
                oDetailsForm.Show()
                ' The menu item's Tag selects the action. With this one, the asserts below require
                ' the details to be gone from the database, from goMovies and from the JSON cache.
                Run(oDetailsForm, "lblTitleContextMenu_Click", New ToolStripMenuItem With {.Tag = 2}, EventArgs.Empty)
            End Using
            Assert.Null(GetTMDBMovie(oMovie.ID))
            Assert.Null(goMovies(oMovie.sID).TMDB)
            Assert.False(File.Exists(poFix.Cache & "78.json"))
        End Using
    End Sub

    <Fact>
    Public Sub MovieDetails_UnknownMovieIsNothing_CacheOnlyStaysOffline()
        ' An ID the service does not know gives Nothing. With CacheOnly on, the search and the
        ' details both give Nothing and no JSON file is written.
        Dim oTMDB As New TMDB
        Assert.Null(Done(oTMDB.GetMovieDetails(99)))
        oTMDB.CacheOnly = True
        Assert.Null(Done(oTMDB.SearchForMovie("Night Harbor")))
        Assert.Null(Done(oTMDB.GetMovieDetails(103)))
        Assert.False(File.Exists(poFix.Cache & "103.json"))
    End Sub

End Class
