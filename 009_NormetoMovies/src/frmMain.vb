' Runs the main window of a media catalog browser. It reads the current catalog's movies, its
' series with their episodes and extras, or a plain folder of files, fills the matching list
' views, and starts the configured media player on the chosen item. Form_Load imports the watched
' list and calls LoadCatalog, which reads the catalog row and its per-catalog settings, rebuilds
' the catalog drop-down and hands off to LoadMovies, LoadSeries or LoadOther. PlayFile starts the
' player and records the playing item in the psPlaying and piPlaying fields. tmrMPC then polls the
' player's window title, moves the highlight when the title changes, marks items watched after a
' set duration and resets that state once the player is gone. A watched flag is kept in step in
' three places (the goMovies or goSeries objects, the row colour and the database), and
' pbCatalogLoading keeps the timer away from lists that are being rebuilt.
Imports System.IO
Imports Normeto.Graphics


Public Class frmMain
    Inherits Normeto.Inherits.Forms.FormBase


    ''' <summary>
    ''' Id of the player process started by PlayFile; 0 means none is tracked. While it is 0 the
    ''' next PlayFile starts a player and stores its id. When it is nonzero, PlayFile only repaints
    ''' the previous row before starting another player. tmrMPC_Tick and lvSeries_KeyUp put it back
    ''' to 0.
    ''' </summary>
    Private piProcessID As Integer = 0
    ''' <summary>
    ''' Moment the current item began playing, set by PlayFile and again each time the timer sees
    ''' the title change. The mark-as-watched rule compares the minutes elapsed since this moment
    ''' with MarkAsWatchedDuration.
    ''' </summary>
    Private pdStart As DateTime = Nothing
    ''' <summary>
    ''' Key (sID) of the playing item in goMovies or in the current series' Episodes or Extras. "0"
    ''' means nothing is playing. For Other catalogs it stays "0", because folder rows have no key.
    ''' </summary>
    Private psPlayingID As String = "0"
    ''' <summary>
    ''' The playing item as last seen by the timer. When the window title names a different file,
    ''' this is the item that gets repainted or marked watched before it is overwritten with the new
    ''' one.
    ''' </summary>
    Private psOldPlayingID As String = "0"
    ''' <summary>
    ''' Row index of the playing item in the visible list, or -1 for none. The Load methods
    ''' recompute it from psPlayingID after refilling a list, because filtering and removal shift
    ''' row positions.
    ''' </summary>
    Private piPlayingIndex As Integer = 0
    Private piOldPlayingIndex As Integer = 0
    ''' <summary>
    ''' Name compared with list item text to find the playing row. PlayFile sets it from the item,
    ''' and tmrMPC_Tick sets it from the cleaned player window title.
    ''' </summary>
    Private psPlayingFile As String = ""
    Private psOldPlayingFile As String = ""
    ''' <summary>
    ''' Watches an Other catalog's folder. SynchronizingObject = Me makes its events run on the UI
    ''' thread, so the handlers can rebuild lvOther directly. Only LoadOther turns raising on; the
    ''' movie, series and None paths turn it off.
    ''' </summary>
    Private poWatch As New FileSystemWatcher() With {.SynchronizingObject = Me}
    ''' <summary>
    ''' True while a Load method rebuilds a list. tmrMPC_Tick skips any tick that finds it set, so
    ''' it never indexes into a half-filled list.
    ''' </summary>
    Private pbCatalogLoading As Boolean = False
    ''' <summary>
    ''' Set once the player's window title reads "null", as it always does under Mono.
    ''' </summary>
    Private pbNoWindowTitle As Boolean = False
    ''' <summary>
    ''' Which of the two series lists is showing; PlayFile and tmrMPC_Tick act on that one.
    ''' </summary>
    Private piSeriesMode As SeriesMode = SeriesMode.Episodes

    ''' <summary>
    ''' Values stored in the Tag of each context menu item; the click handlers cast the Tag back to
    ''' choose the action. The movie, episode, extras and Other menus each add a different subset,
    ''' and SearchMovie is reused for the series web search.
    ''' </summary>
    Private Enum ContextMenuItems As Integer
        MarkAsWatched = 0
        OpenFolder = 1
        SearchMovie = 2
        CopyTitle = 3
        CopyTitleSeries = 4
        CopyURI = 5
        TMDB = 6
    End Enum

    ' CONSTRUCTOR
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

#Region " Startup Methods "

    ''' <summary>
    ''' Builds the list columns and restores the saved checkbox states and splitter, imports the
    ''' watched list and opens the last catalog. It then places the count labels and checkboxes
    ''' relative to pnlSeries, which needs the loaded layout. The Finally always sizes the columns
    ''' through frmMain_Resize, even when loading failed.
    ''' </summary>
    <DebuggerStepThrough()> _
    Private Sub Form_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        Try
            goLog.StartProc("frmMain.Form_Load()")

            tsToolStrip.Renderer = New ToolStripDropDownRenderer

            ' Setup the Movies ListView first:
            With lvMovies.Columns
                .Add("Movie", 700)
                .Add("Year", 100)
            End With

            lvSeries.Columns.Add("Series", lvSeries.Width)
            With lvEpisodes.Columns
                .Add("Title", lvEpisodes.Width - 150)
                .Add("Season")
            End With
            lvExtras.Columns.Add("Title", 700)

            lvOther.Columns.Add("Title", 700)

            ' Show all inital select UI state:
            chkShowWatched.Checked = goOptions.ShowWatched
            chkShowWatchedSeries.Checked = goOptions.ShowWatchedSeries
            chkOtherOrderByDate.Checked = goOptions.OtherOrderByDate
            pnlSeries.SplitterDistance = goOptions.Splitter

            ' The checkbox handlers and frmMain_Resize test pbFormLoading. Clearing it here,
            ' before the catalog loads, lets them act from this point on.
            pbFormLoading = False

            ImportWatchedList()

            ' Load the catalog
            LoadCatalog()

            ' Set some objects locations that needed form be loaded and sized proerly:
            chkSeriesAutoPlay.Location = New Point(pnlSeries.Right - chkSeriesAutoPlay.Width, chkSeriesAutoPlay.Top)
            lblMovieSeriesCount.Location = New Point(pnlSeries.Left, pnlSeries.Bottom + pnlSeries.Margin.Bottom + lblMovieSeriesCount.Margin.Top)
            ' The episode count label sits a little right of the splitter; pnlSeries_SplitterMoved
            ' repeats this formula so the label follows when the splitter is dragged.
            lblEpisodesCount.Location = New Point(pnlSeries.SplitterDistance + (pnlSeries.SplitterWidth * 4), pnlSeries.Bottom + pnlSeries.Margin.Bottom + lblEpisodesCount.Margin.Top)
            chkShowWatched.Location = New Point(pnlSeries.Right - chkShowWatched.Width, pnlSeries.Bottom + pnlSeries.Margin.Bottom + chkShowWatched.Margin.Top)
            chkShowWatchedSeries.Location = New Point(pnlSeries.Left + lvSeries.Right - chkShowWatchedSeries.Width + 8, pnlSeries.Bottom + pnlSeries.Margin.Bottom + chkShowWatchedSeries.Margin.Top)

            ' Created and changed files go to CatalogChanged, deletions to CatalogChangedDel
            ' (which also clears piPlayingIndex) and renames to CatalogChangedEx. Each reloads the
            ' folder list, but only for an Other catalog.
            AddHandler poWatch.Changed, New FileSystemEventHandler(AddressOf CatalogChanged)
            AddHandler poWatch.Created, New FileSystemEventHandler(AddressOf CatalogChanged)
            AddHandler poWatch.Deleted, New FileSystemEventHandler(AddressOf CatalogChangedDel)
            AddHandler poWatch.Renamed, New RenamedEventHandler(AddressOf CatalogChangedEx)

            goLog.StopProc()

        Catch eEx As Exception
            goLog.StopProc(, eEx)

            If gbIsIDE Then Stop

        Finally
            frmMain_Resize(Nothing, Nothing)

        End Try
    End Sub

#End Region

#Region " Form Methods "

#Region " frmMain_Utility.vb "

    ''' <summary>
    ''' Shows the movie view. It switches the toolbar and controls to movie mode, fills goMovies
    ''' from spGetMovies only when the dictionary is empty, rebuilds lvMovies with colours by
    ''' watched and new status, and re-finds the playing rows. Callers force a database read by
    ''' setting goMovies to Nothing first; calls with a filled dictionary, such as the ShowWatched
    ''' toggle, only redraw from memory.
    ''' </summary>
    Private Sub LoadMovies()

        Try
            goLog.StartProc("frmMain_Utility.LoadMovies()")

            Cursor = Cursors.WaitCursor

            pbCatalogLoading = True

            If goOptions.Catalog.Type = CatalogTypes.RestrictedMovie Then
                btnCatalogs.Image = My.Resources.Catalog_Blue_Restricted_24x24
            Else
                btnCatalogs.Image = My.Resources.Catalog_Blue_24x24
            End If
            btnMarkWatched.Enabled = True
            btnOpenFolder.Enabled = True
            btnSearch.Enabled = True
            lvMovies.Visible = True
            pnlSeries.Visible = False
            lvOther.Visible = False
            chkSeriesAutoPlay.Visible = False
            lblMovieSeriesCount.Visible = True
            lblEpisodesCount.Visible = False
            chkShowWatched.Visible = True
            chkShowWatchedSeries.Visible = False
            chkOtherOrderByDate.Visible = False

            ' Movie catalogs are not folder-watched. Turning raising off stops late events from an
            ' earlier Other catalog from rebuilding lvOther.
            poWatch.EnableRaisingEvents = False

            ' Load Movies Collection
            If goMovies Is Nothing Then
                goMovies = New Dictionary(Of String, Movie)
                psPlayingID = "0"
                piPlayingIndex = -1
                psOldPlayingID = "0"
                piOldPlayingIndex = -1
            End If
            If goMovies.Count = 0 Then
                goDatabase.Parameters.Clear()
                goDatabase.Parameters.Add("CatalogID", goOptions.Catalog.ID)
                Using dt As DataTable = goDatabase.GetDataTable("spGetMovies", "DT")
                    If dt IsNot Nothing AndAlso dt.Rows.Count > 0 Then
                        For Each oRow As DataRow In dt.Rows
                            ' A null column gives "" from ToString. Prefixing "0" turns that into
                            ' "0", so Convert.ToInt32 yields 0 instead of throwing, while "12"
                            ' becomes "012" and still parses as 12.
                            Dim oMovie As New Movie With {.ID = Convert.ToInt32("0" + oRow.Item("MovieID").ToString), _
                                                          .Title = If(oRow.Item("Title").ToString Is Nothing, "", oRow.Item("Title").ToString)}
                            oMovie.Year = Convert.ToInt32("0" + oRow.Item("Year").ToString)
                            oMovie.URI = If(oRow.Item("URI").ToString Is Nothing, "", oRow.Item("URI").ToString)
                            oMovie.Watched = ToBoolean("0" + oRow.Item("Watched").ToString)
                            ' Convert.ToDateTime throws on an empty string, so a row with no Added
                            ' value ends the load in the Catch below, with the list left as far as
                            ' it got.
                            oMovie.Added = Convert.ToDateTime(If(oRow.Item("Added").ToString Is Nothing, "", oRow.Item("Added").ToString))
                            ' With TMDB turned off, TMDB stays unset here;
                            ' lvMoviesContextMenuItems_TMDB looks it up on demand when Details is
                            ' chosen.
                            If goOptions.TMDBEnabled Then
                                oMovie.TMDB = GetTMDBMovie(oMovie.ID)
                            End If
                            ' The dictionary is keyed by sID. A duplicate key from the procedure
                            ' makes Add throw and stops the load.
                            goMovies.Add(oMovie.sID, oMovie)
                        Next
                    End If
                End Using
            End If
            ' HighlightNew picks the "new" window. 0 puts the cutoff a day in the future, so
            ' nothing counts as new; 1 is seven days back, 2 fourteen, and 3 and 4 thirty. For
            ' example, with 1, anything added after this moment seven days ago is drawn in
            ' NewColor. A value above 4 leaves dNew at the earliest DateTime, so every dated item
            ' counts as new.
            Dim bIsNew As Boolean = goOptions.HighlightNew > 0

            Dim dNew As DateTime
            Select Case goOptions.HighlightNew
                Case 0
                    dNew = DateTime.Now.AddDays(1)
                Case 1
                    dNew = DateTime.Now.AddDays(-7)
                Case 2
                    dNew = DateTime.Now.AddDays(-14)
                Case 3, 4
                    dNew = DateTime.Now.AddDays(-30)
            End Select

            With lvMovies.Items
                .Clear()
                lvMovies.BeginUpdate()

                ' When watched movies are shown, the new colour takes precedence over the watched
                ' colour. When they are hidden, only unwatched rows are added, and rows that are
                ' not new keep the list's default ForeColor rather than TrackColor.
                If chkShowWatched.Checked Then
                    For Each oMovie As Movie In goMovies.Values
                        Dim lvItem As Controls.PKListViewItem
                        lvItem = .Add(oMovie.sID, oMovie.Title)
                        lvItem.SubItems.Add(If(oMovie.Year <= 0, "", oMovie.Year.ToString))

                        If bIsNew AndAlso oMovie.Added > dNew Then
                            lvItem.ForeColor = goOptions.NewColor

                        Else
                            lvItem.ForeColor = If(oMovie.Watched, goOptions.PlayedColor, goOptions.TrackColor)

                        End If
                        lvItem = Nothing
                    Next
                Else
                    For Each oMovie As Movie In goMovies.Values
                        If oMovie.Watched = False Then
                            Dim lvItem As Controls.PKListViewItem
                            lvItem = .Add(oMovie.sID, oMovie.Title)
                            lvItem.SubItems.Add(If(oMovie.Year <= 0, "", oMovie.Year.ToString))
                            If bIsNew AndAlso oMovie.Added > dNew Then
                                lvItem.ForeColor = goOptions.NewColor
                            End If
                            lvItem = Nothing
                        End If
                    Next
                End If
                lvMovies.EndUpdate()
                lvMovies.Focus()

                lblMovieSeriesCount.Text = lvMovies.Items.Count.ToString("N0") & " Movies"

                ' Row indices are recomputed from the remembered keys because filtering changes
                ' positions. A key that is no longer listed resets to "0" and -1, so the timer
                ' will not repaint some other row.
                If psPlayingID <> "0" AndAlso lvMovies.Items.ContainsKey(psPlayingID) Then
                    piPlayingIndex = lvMovies.Items(psPlayingID).Index
                Else
                    psPlayingID = "0"
                    piPlayingIndex = -1
                End If
                If psOldPlayingID <> "0" AndAlso lvMovies.Items.ContainsKey(psOldPlayingID) Then
                    piOldPlayingIndex = lvMovies.Items(psOldPlayingID).Index
                Else
                    psOldPlayingID = "0"
                    piOldPlayingIndex = -1
                End If
            End With

            goLog.StopProc()

        Catch eEx As Exception
            goLog.StopProc(, eEx)

            If gbIsIDE Then Stop

        Finally
            Cursor = Cursors.Default
            frmMain_Resize(Nothing, Nothing)
            pbCatalogLoading = False

        End Try
    End Sub

    ''' <summary>
    ''' Shows the series view. It switches controls to series mode, loads goSeries with every
    ''' episode from spGetSeries when the dictionary is empty, and fills lvSeries. It then focuses
    ''' the remembered series and opens it through lvSeries_KeyUp, which loads that series' episodes
    ''' and extras.
    ''' </summary>
    <DebuggerStepThrough()> _
    Private Sub LoadSeries()

        Try
            goLog.StartProc("frmMain_Utility.LoadSeries()")
            Cursor = Cursors.WaitCursor

            pbCatalogLoading = True

            If goOptions.Catalog.Type = CatalogTypes.RestrictedSeries Then
                btnCatalogs.Image = My.Resources.Catalog_Green_Restricted_24x24
            Else
                btnCatalogs.Image = My.Resources.Catalog_Green_24x24
            End If
            btnMarkWatched.Enabled = True
            btnOpenFolder.Enabled = True
            btnSearch.Enabled = True
            lvMovies.Visible = False
            pnlSeries.Visible = True
            lvOther.Visible = False
            chkSeriesAutoPlay.Visible = True
            lblMovieSeriesCount.Visible = True
            lblEpisodesCount.Visible = True
            chkShowWatched.Visible = True
            chkShowWatchedSeries.Visible = True
            chkOtherOrderByDate.Visible = False

            poWatch.EnableRaisingEvents = False

            ' All three lists and both counts are cleared first, so a catalog with no series ends
            ' up with empty lists and zero counts.
            lvSeries.Items.Clear()
            lvEpisodes.Items.Clear()
            lvExtras.Items.Clear()
            lblMovieSeriesCount.Text = "0 Series"
            lblEpisodesCount.Text = "0 Episodes"

            If goSeries Is Nothing Then
                goSeries = New Dictionary(Of String, Series)
                psPlayingID = "0"
                piPlayingIndex = -1
                psPlayingFile = ""
                psOldPlayingID = "0"
                piOldPlayingIndex = -1
                psOldPlayingFile = ""
            End If
            If goSeries.Count = 0 Then ' Load Series Collection
                goDatabase.Parameters.Clear()
                goDatabase.Parameters.Add("@CatalogID", goOptions.Catalog.ID)
                Using dt As DataTable = goDatabase.GetDataTable("spGetSeries", "DT")
                    If dt IsNot Nothing AndAlso dt.Rows.Count > 0 Then
                        ' spGetSeries returns one row per episode, with each series' rows
                        ' together. A change of SeriesID starts a new Series and closes the
                        ' previous one. A series whose rows reappeared later would hit a duplicate
                        ' key in goSeries.Add.
                        Dim sLastSeriesID As String = ""
                        Dim iEpisodeCount As Integer = 0
                        Dim iEpisodeWatched As Integer = 0
                        For Each oRow As DataRow In dt.Rows
                            Dim sSeriesID As String = If(oRow.Item("SeriesID").ToString Is Nothing, "", oRow.Item("SeriesID").ToString)
                            Dim sEpisodeID As String = If(oRow.Item("EpisodeID").ToString Is Nothing, "", oRow.Item("EpisodeID").ToString)
                            Dim bEpisodeWatched As Boolean = ToBoolean("0" + oRow.Item("Watched").ToString)

                            If sSeriesID <> sLastSeriesID Then
                                goSeries.Add(sSeriesID, New Series With {.ID = ToInt(sSeriesID), _
                                                                         .Title = If(oRow.Item("SeasonTitle").ToString Is Nothing, "", oRow.Item("SeasonTitle").ToString)})
                                ' A series counts as watched only when all of its episodes are: 5
                                ' of 5 watched gives True, 4 of 5 gives False. VB reads this as
                                ' Watched = (iEpisodeWatched = iEpisodeCount), a comparison and
                                ' not a chained assignment.
                                If sLastSeriesID.Length > 0 Then goSeries(sLastSeriesID).Watched = iEpisodeWatched = iEpisodeCount
                                sLastSeriesID = sSeriesID
                                iEpisodeCount = 0
                                iEpisodeWatched = 0
                            End If

                            ' A null Added leaves the date as Nothing, the earliest DateTime. Such
                            ' an episode is never later than dNew, so it is never drawn as new.
                            goSeries(sSeriesID).Episodes.Add(sEpisodeID, New Episode With {.ID = ToInt(sEpisodeID), _
                                                                                           .Season = If(oRow.Item("Season").ToString Is Nothing, "", oRow.Item("Season").ToString), _
                                                                                           .Episode = If(oRow.Item("Episode").ToString Is Nothing, "", oRow.Item("Episode").ToString), _
                                                                                           .Title = If(oRow.Item("EpisodeTitle").ToString Is Nothing, "", oRow.Item("EpisodeTitle").ToString), _
                                                                                           .URI = oRow.Item("URI").ToString, _
                                                                                           .zOrder = ToInt(If(oRow.Item("EpisodeOrder").ToString Is Nothing, "", oRow.Item("EpisodeOrder").ToString)), _
                                                                                           .Watched = bEpisodeWatched, _
                                                                                           .Added = If(IsDBNull(oRow.Item("Added")), Nothing, Convert.ToDateTime(oRow.Item("Added")))})
                            iEpisodeCount += 1
                            If bEpisodeWatched Then iEpisodeWatched += 1
                        Next
                        ' The last series has no following row to trigger the check above, so it
                        ' is closed here after the loop.
                        If sLastSeriesID.Length > 0 Then goSeries(sLastSeriesID).Watched = iEpisodeWatched = iEpisodeCount
                    End If
                End Using
            End If

            If goSeries.Count > 0 Then

                lvSeries.BeginUpdate()
                ' This loop reads goOptions.ShowWatchedSeries, which the series checkbox keeps in
                ' step. With watched series hidden, only unwatched series are added and their
                ' colour is left at the list default.
                If goOptions.ShowWatchedSeries Then
                    For Each oSeries As Series In goSeries.Values
                        Dim lvItem As ListViewItem
                        lvItem = lvSeries.Items.Add(oSeries.sID, oSeries.Title)
                        lvItem.ForeColor = If(oSeries.Watched, goOptions.PlayedColor, goOptions.TrackColor)
                    Next
                Else
                    For Each oSeries As Series In goSeries.Values
                        If oSeries.Watched = False Then
                            lvSeries.Items.Add(oSeries.sID, oSeries.Title)
                        End If
                    Next
                End If
                lvSeries.EndUpdate()
                lblMovieSeriesCount.Text = lvSeries.Items.Count.ToString("N0") & " Series"

                ' The series last opened in this catalog (restored from settings as SeriesID) is
                ' preferred; if it is not listed, the first row is used. goOptions.sSeriesID is
                ' used as the item key, matching the sID keys added above.
                If lvSeries.Items.ContainsKey(goOptions.sSeriesID) Then
                    lvSeries.SetItemFocus(goOptions.sSeriesID, 3, True)
                ElseIf lvSeries.Items.Count > 0 Then
                    lvSeries.SetItemFocus(0, 3, True)
                End If
                ' Simulating Enter opens the focused series the same way the user would, so
                ' loading episodes and extras happens in a single place. lvSeries_KeyUp acts only
                ' when exactly one series is selected.
                lvSeries_KeyUp(Nothing, New KeyEventArgs(Keys.Enter))
            End If

            goLog.StopProc()

        Catch eEx As Exception
            goLog.StopProc(, eEx)

            If gbIsIDE Then Stop

        Finally
            Cursor = Cursors.Default
            frmMain_Resize(Nothing, Nothing)
            pbCatalogLoading = False

        End Try
    End Sub

    ''' <summary>
    ''' Overload for a numeric id; it forwards the id as text, because the series dictionary is
    ''' keyed by strings.
    ''' </summary>
    <DebuggerStepThrough()> _
    Private Sub LoadEpisodes(ByVal iSeriesID As Integer)

        Me.LoadEpisodes(iSeriesID.ToString)
    End Sub

    ''' <summary>
    ''' Refills lvEpisodes for one series from the already loaded goSeries and never reads the
    ''' database. An id not in goSeries leaves the list empty. After filling, it focuses a row and
    ''' re-finds the playing rows in the same way LoadMovies does.
    ''' </summary>
    <DebuggerStepThrough()> _
    Private Sub LoadEpisodes(ByVal sSeriesID As String)

        Try
            goLog.StartProc("frmMain_Utility.LoadEpisodes()")
            Cursor = Cursors.WaitCursor

            Dim bIsNew As Boolean = goOptions.HighlightNew > 0
            Dim dNew As DateTime
            Select Case goOptions.HighlightNew
                Case 0
                    dNew = DateTime.Now.AddDays(1)
                Case 1
                    dNew = DateTime.Now.AddDays(-7)
                Case 2
                    dNew = DateTime.Now.AddDays(-14)
                Case 3, 4
                    dNew = DateTime.Now.AddDays(-30)
            End Select

            lvEpisodes.Items.Clear()
            lvEpisodes.BeginUpdate()
            If goSeries.ContainsKey(sSeriesID) Then
                If chkShowWatched.Checked Then
                    For Each oEpisode As Episode In goSeries(sSeriesID).Episodes.Values
                        Dim lvItem As Controls.PKListViewItem
                        lvItem = lvEpisodes.Items.Add(oEpisode.sID, oEpisode.Title)
                        ' The second column joins the Season and Episode strings with no separator
                        ' between them.
                        lvItem.SubItems.Add(oEpisode.Season & oEpisode.Episode)
                        If bIsNew AndAlso oEpisode.Added > dNew Then
                            lvItem.ForeColor = goOptions.NewColor
                        Else
                            lvItem.ForeColor = If(oEpisode.Watched, goOptions.PlayedColor, goOptions.TrackColor)
                        End If
                        lvItem = Nothing
                    Next
                Else
                    For Each oEpisode As Episode In goSeries(sSeriesID).Episodes.Values
                        If oEpisode.Watched = False Then
                            Dim lvItem As Controls.PKListViewItem
                            lvItem = lvEpisodes.Items.Add(oEpisode.sID, oEpisode.Title)
                            lvItem.SubItems.Add(oEpisode.Season & oEpisode.Episode)
                            If bIsNew AndAlso oEpisode.Added > dNew Then
                                lvItem.ForeColor = goOptions.NewColor
                            End If
                            lvItem = Nothing
                        End If
                    Next
                End If

            End If
            lvEpisodes.EndUpdate()
            lblEpisodesCount.Text = lvEpisodes.Items.Count.ToString("N0") & " Episodes"

            ' Reads goOptions.ShowWatched, which chkShowWatched keeps equal. With watched rows
            ' shown, focus goes to the first row in TrackColor or PlayingColor, meaning not yet
            ' watched or now playing; rows in NewColor do not pass this test. With watched rows
            ' hidden, every row is unwatched, so row 0 is taken.
            If goOptions.ShowWatched Then
                ' Focus the the first unwatched item:
                For Each lvItem As Controls.PKListViewItem In lvEpisodes.Items
                    If lvItem.ForeColor = goOptions.TrackColor OrElse lvItem.ForeColor = goOptions.PlayingColor Then
                        lvEpisodes.SetItemFocus(lvItem, 3, False)
                        Exit For
                    End If
                Next
            Else
                lvEpisodes.SetItemFocus(0, 3, False)
            End If

            ' The keys checked here are episode keys. When a series is reopened, lvSeries_KeyUp
            ' has already reset both ids to "0", so both end at -1 here.
            If psPlayingID <> "0" AndAlso lvEpisodes.Items.ContainsKey(psPlayingID) Then
                piPlayingIndex = lvEpisodes.Items(psPlayingID).Index
            Else
                psPlayingID = "0"
                piPlayingIndex = -1
            End If
            If psOldPlayingID <> "0" AndAlso lvEpisodes.Items.ContainsKey(psOldPlayingID) Then
                piOldPlayingIndex = lvEpisodes.Items(psOldPlayingID).Index
            Else
                psOldPlayingID = "0"
                piOldPlayingIndex = -1
            End If

            goLog.StopProc()

        Catch eEx As Exception
            goLog.StopProc(, eEx)

            If gbIsIDE Then Stop

        Finally
            Cursor = Cursors.Default

        End Try
    End Sub

    ''' <summary>
    ''' Loads a series' extras from spGetExtras once and caches them on goSeries(sSeriesID).Extras,
    ''' so later calls only redraw. Setting Extras to Nothing, as the reset in
    ''' btnMarkWatched_MouseUp does, forces a new read. An sSeriesID that is not in goSeries makes
    ''' the indexer throw into the Catch.
    ''' </summary>
    <DebuggerStepThrough()> _
    Private Sub LoadExtras(ByVal sSeriesID As String)

        Try
            goLog.StartProc("frmMain_Utility.LoadExtras()")
            Cursor = Cursors.WaitCursor

            lvExtras.Items.Clear()

            If goSeries(sSeriesID).Extras Is Nothing Then
                ' The empty dictionary is stored before the query, so a series with no extras
                ' counts as loaded and is not queried again.
                goSeries(sSeriesID).Extras = New Dictionary(Of String, Title)
                goDatabase.Parameters.Clear()
                goDatabase.Parameters.Add("@SeriesID", sSeriesID)
                Using dt As DataTable = goDatabase.GetDataTable("spGetExtras", "DT")
                    If dt IsNot Nothing AndAlso dt.Rows.Count > 0 Then
                        For Each oRow As DataRow In dt.Rows
                            Dim sExtrasID As String = If(oRow.Item("ExtrasID").ToString Is Nothing, "", oRow.Item("ExtrasID").ToString)
                            goSeries(sSeriesID).Extras.Add(sExtrasID, New Title With {.ID = ToInt(sExtrasID), _
                                                                                      .Title = If(oRow.Item("Title").ToString Is Nothing, "", oRow.Item("Title").ToString), _
                                                                                      .URI = oRow.Item("URI").ToString, _
                                                                                      .Watched = ToBoolean("0" + oRow.Item("Watched").ToString)})
                        Next
                    End If
                End Using

            End If

            If goSeries(sSeriesID).Extras.Count > 0 Then
                lvExtras.BeginUpdate()
                ' Unlike episodes, every extra is listed whether watched or not. ShowWatched only
                ' decides which row gets focus.
                For Each oExtras As Title In goSeries(sSeriesID).Extras.Values
                    Dim lvItem As ListViewItem = lvExtras.Items.Add(oExtras.sID, oExtras.Title)
                    lvItem.ForeColor = If(oExtras.Watched, goOptions.PlayedColor, goOptions.TrackColor)
                Next
                lvExtras.EndUpdate()
                If goOptions.ShowWatched Then
                    With goSeries(sSeriesID)
                        ' Focus the the first unwatched item:
                        For Each lvItem As Controls.PKListViewItem In lvExtras.Items
                            If lvItem.ForeColor = goOptions.TrackColor Then
                                lvExtras.SetItemFocus(lvItem, 3, False)
                                Exit For
                            End If
                        Next
                    End With
                Else
                    lvExtras.SetItemFocus(0, 3, False)
                End If
                ' btnExtras is enabled only when the series has at least one extra, so the Extras
                ' list can only be reached when it has content.
                btnExtras.Enabled = True
            Else
                btnExtras.Enabled = False
            End If

            goLog.StopProc()

        Catch eEx As Exception
            goLog.StopProc(, eEx)

            If gbIsIDE Then Stop

        Finally
            Cursor = Cursors.Default
            frmMain_Resize(Nothing, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Lists media files under sPath for an Other catalog. No database data is involved: the folder
    ''' is scanned on every call, sorted by name or by newest write time, and shown with the root
    ''' and extension trimmed. It also points poWatch at the catalog folder, so file changes reload
    ''' the list.
    ''' </summary>
    <DebuggerStepThrough()> _
    Private Sub LoadOther(ByVal sPath As String)

        Try
            goLog.StartProc(String.Format("frmMain_Utility.LoadOther({0})", sPath))
            Cursor = Cursors.WaitCursor
            pbCatalogLoading = True

            lvOther.Items.Clear()
            If goOptions.Catalog.Type = CatalogTypes.RestrictedOther Then
                btnCatalogs.Image = My.Resources.Catalog_Yellow_Restricted_24x24
            Else
                btnCatalogs.Image = My.Resources.Catalog_Yellow_24x24
            End If
            btnMarkWatched.Enabled = False
            btnOpenFolder.Enabled = True
            btnSearch.Enabled = False
            lvMovies.Visible = False
            pnlSeries.Visible = False
            lvOther.Visible = True
            chkSeriesAutoPlay.Visible = False
            lblMovieSeriesCount.Visible = True
            lblEpisodesCount.Visible = False
            chkShowWatched.Visible = False
            chkShowWatchedSeries.Visible = False
            chkOtherOrderByDate.Visible = True
            ' Only the top folder is watched, even when the scan below includes subfolders, so
            ' changes deeper down do not trigger a reload.
            poWatch.Path = goOptions.Catalog.URI
            poWatch.IncludeSubdirectories = False
            poWatch.EnableRaisingEvents = True
            lblMovieSeriesCount.Text = ""

            ' ExcludeSubfolders chooses between scanning only the top folder and scanning the
            ' whole tree.
            Dim lFiles As List(Of String) = SearchFolder(sPath, (If(goOptions.Catalog.ExcludeSubfolders, SearchOption.TopDirectoryOnly, SearchOption.AllDirectories)))
            If goOptions.OtherOrderByDate Then
                ' With OtherOrderByDate set, files are ordered newest first by last write time.
                ' Otherwise the full paths are sorted alphabetically, which groups files by
                ' subfolder.
                lFiles = lFiles.OrderByDescending(Function(sFile) File.GetLastWriteTime(sFile)).ToList
            Else
                lFiles.Sort()
            End If

            ' Each title drops the first sPath.Length characters and the last four. For example,
            ' sPath "C:\Media\" and file "C:\Media\Clips\a.mkv" give "Clips\a". This expects every
            ' path to start with sPath and to end in a dot and three letters; a four-letter
            ' extension would leave its dot behind.
            Dim iStart As Integer = sPath.Length
            lvOther.BeginUpdate()
            For iFile As Integer = 0 To lFiles.Count - 1
                Dim sTitle As String = lFiles.Item(iFile).Substring(iStart)
                sTitle = sTitle.Remove(sTitle.Length - 4)
                Dim lvItem As ListViewItem = lvOther.Items.Add(sTitle)
                lvItem.ForeColor = goOptions.TrackColor
                ' The full path is kept in Tag because the shown text has lost both the root and
                ' the extension. PlayFile, btnOpenFolder and the context menu use Tag.
                lvItem.Tag = lFiles.Item(iFile)
            Next
            lvOther.EndUpdate()
            lblMovieSeriesCount.Text = lvOther.Items.Count.ToString("N0") & " Items"
            lvOther.Focus()

            goLog.StopProc()

        Catch eEx As Exception
            goLog.StopProc(, eEx)

            If gbIsIDE Then Stop

        Finally
            Cursor = Cursors.Default
            frmMain_Resize(Nothing, Nothing)
            pbCatalogLoading = False

        End Try
    End Sub

    ''' <summary>
    ''' Starts goOptions.MediaPlayer on the selected item with the /fullscreen /play /close
    ''' switches. It then records that item as playing, paints it PlayingColor, restarts pdStart and
    ''' enables tmrMPC. eType picks the list, and for series piSeriesMode picks episodes or extras.
    ''' With no selection, SelectedItems(0) throws and the call ends in the Catch.
    ''' </summary>
    <DebuggerStepThrough()> _
    Private Sub PlayFile(ByVal eType As CatalogTypes)

        Try
            goLog.StartProc("frmMain_Utility.PlayFile()")

            Dim oStartInfo As New ProcessStartInfo With {.FileName = goOptions.MediaPlayer}
            Select Case eType
                Case CatalogTypes.Movie, CatalogTypes.RestrictedMovie
                    oStartInfo.Arguments = """" & goMovies(lvMovies.SelectedItems(0).sID).URI & """ /fullscreen /play /close"

                Case CatalogTypes.Series, CatalogTypes.RestrictedSeries
                    Select Case piSeriesMode
                        Case SeriesMode.Episodes
                            ' With autoplay on, an m3u playlist in AppPath gets the chosen episode
                            ' followed by the unwatched episodes after it, reaching up to QueueMax
                            ' rows further on (0 means to the end of the list). For example, with
                            ' 10 rows, the selection at index 6 and QueueMax 2, iLastIndex is 8,
                            ' so rows 7 and 8 are written if unwatched. Watched rows in that range
                            ' are skipped but still count toward QueueMax.
                            If chkSeriesAutoPlay.Checked Then
                                Using oWriter As New StreamWriter(goOptions.AppPath & "seriesplaylist.m3u")
                                    oWriter.WriteLine(goSeries(goOptions.sSeriesID).Episodes(lvEpisodes.SelectedItems(0).sID).URI)
                                    If lvEpisodes.SelectedItems(0).Index < lvEpisodes.Items.Count - 1 Then
                                        Dim iLastIndex As Integer = 0
                                        If goOptions.QueueMax > 0 Then
                                            If lvEpisodes.SelectedItems(0).Index + goOptions.QueueMax > lvEpisodes.Items.Count - 1 Then
                                                ' Index + (Count - 1 - Index) is simply Count - 1,
                                                ' the last row. For example, with index 6 of 10 rows
                                                ' and QueueMax 5, 11 passes 9, so the queue stops at
                                                ' row 9.
                                                iLastIndex = lvEpisodes.SelectedItems(0).Index + (lvEpisodes.Items.Count - 1 - lvEpisodes.SelectedItems(0).Index)
                                            Else
                                                iLastIndex = lvEpisodes.SelectedItems(0).Index + goOptions.QueueMax
                                            End If
                                        Else
                                            iLastIndex = lvEpisodes.SelectedItems(0).Index + (lvEpisodes.Items.Count - 1 - lvEpisodes.SelectedItems(0).Index)
                                        End If
                                        For iIndex As Integer = lvEpisodes.SelectedItems(0).Index + 1 To iLastIndex
                                            Dim oEpisode As Episode = goSeries(goOptions.sSeriesID).Episodes(lvEpisodes.Items(iIndex).sID)
                                            If oEpisode.Watched = False Then
                                                oWriter.WriteLine(oEpisode.URI)
                                            End If
                                            oEpisode = Nothing
                                        Next
                                    End If
                                End Using
                                ' The player is pointed at the playlist file instead of a single
                                ' episode, so it steps through the queued episodes itself; tmrMPC
                                ' notices each change through the window title.
                                oStartInfo.Arguments = """" & goOptions.AppPath & "seriesplaylist.m3u"" /fullscreen /close"
                            Else
                                oStartInfo.Arguments = """" & goSeries(goOptions.sSeriesID).Episodes(lvEpisodes.SelectedItems(0).sID).URI & """ /fullscreen /play /close"
                            End If

                        Case SeriesMode.Extras
                            oStartInfo.Arguments = """" & goSeries(goOptions.sSeriesID).Extras(lvExtras.SelectedItems(0).sID).URI & """ /fullscreen /play /close"
                    End Select

                Case CatalogTypes.Other, CatalogTypes.RestrictedOther
                    oStartInfo.Arguments = """" & lvOther.SelectedItems(0).Tag.ToString & """ /fullscreen /play /close"
            End Select

            ' When piProcessID is 0, the player is started and its id kept; the Using only
            ' releases the Process handle, and the player keeps running. Otherwise the previous
            ' playing row is first restored to its watched or unwatched colour, then another
            ' player is started whose id is not stored.
            If piProcessID = 0 Then
                Using oProc As Process = Process.Start(oStartInfo)
                    piProcessID = oProc.Id
                End Using
            Else
                If piPlayingIndex > -1 Then
                    Select Case eType
                        Case CatalogTypes.Movie, CatalogTypes.RestrictedMovie
                            lvMovies.Items(piPlayingIndex).ForeColor = If(goMovies(psPlayingID).Watched, goOptions.PlayedColor, goOptions.TrackColor)
                        Case CatalogTypes.Series, CatalogTypes.RestrictedSeries
                            Select Case piSeriesMode
                                Case SeriesMode.Episodes
                                    lvEpisodes.Items(piPlayingIndex).ForeColor = If(goSeries(goOptions.sSeriesID).Episodes(psPlayingID).Watched, goOptions.PlayedColor, goOptions.TrackColor)
                                Case SeriesMode.Extras
                                    lvExtras.Items(piPlayingIndex).ForeColor = If(goSeries(goOptions.sSeriesID).Extras(psPlayingID).Watched, goOptions.PlayedColor, goOptions.TrackColor)
                            End Select
                        Case CatalogTypes.Other, CatalogTypes.RestrictedOther
                            lvOther.Items(piPlayingIndex).ForeColor = goOptions.TrackColor
                    End Select
                End If
                Using Process.Start(oStartInfo)
                End Using
            End If

            ' Records the newly chosen item as playing. It is painted PlayingColor here, and
            ' tmrMPC repaints it later from its watched flag.
            Select Case eType
                Case CatalogTypes.Movie, CatalogTypes.RestrictedMovie
                    psPlayingID = lvMovies.SelectedItems(0).sID
                    piPlayingIndex = lvMovies.SelectedItems(0).Index
                    psPlayingFile = goMovies(psPlayingID).FileName
                    lvMovies.SelectedItems(0).ForeColor = goOptions.PlayingColor

                Case CatalogTypes.Series, CatalogTypes.RestrictedSeries
                    Select Case piSeriesMode
                        Case SeriesMode.Episodes
                            psPlayingID = lvEpisodes.SelectedItems(0).sID
                            piPlayingIndex = lvEpisodes.SelectedItems(0).Index
                            psPlayingFile = goSeries(goOptions.sSeriesID).Episodes(psPlayingID).FileName
                            lvEpisodes.SelectedItems(0).ForeColor = goOptions.PlayingColor
                        Case SeriesMode.Extras
                            psPlayingID = lvExtras.SelectedItems(0).sID
                            piPlayingIndex = lvExtras.SelectedItems(0).Index
                            psPlayingFile = goSeries(goOptions.sSeriesID).Extras(psPlayingID).FileName
                            lvExtras.SelectedItems(0).ForeColor = goOptions.PlayingColor
                    End Select

                ' Folder rows have no key, so the playing id stays "0" and the shown title becomes
                ' the name that the timer matches against.
                Case CatalogTypes.Other, CatalogTypes.RestrictedOther
                    psPlayingID = "0"
                    piPlayingIndex = lvOther.SelectedItems(0).Index
                    psPlayingFile = lvOther.SelectedItems(0).Text
                    lvOther.SelectedItems(0).ForeColor = goOptions.PlayingColor
            End Select
            ' Old and current are made equal, so the first timer tick sees no change until the
            ' player's title names a different file.
            psOldPlayingID = psPlayingID
            piOldPlayingIndex = piPlayingIndex
            psOldPlayingFile = psPlayingFile
            pdStart = DateTime.Now
            tmrMPC.Enabled = True

            goLog.StopProc(goOptions.MediaPlayer & " " & oStartInfo.Arguments)

        Catch eEx As Exception
            goLog.StopProc(, eEx)

            If gbIsIDE Then Stop

        End Try
    End Sub

#End Region

#Region " Movies ListView "

    ''' <summary>
    ''' Double-click plays the selected movie.
    ''' </summary>
    <DebuggerStepThrough()> _
    Private Sub lvMovies_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles lvMovies.DoubleClick
        PlayFile(CatalogTypes.Movie)
    End Sub

    ''' <summary>
    ''' Enter plays a single selected movie. Alt+Enter opens frmTMDBDetails with the TMDB value
    ''' cached on the movie as it stands, without the lookup that lvMoviesContextMenuItems_TMDB
    ''' performs.
    ''' </summary>
    <DebuggerStepThrough()> _
    Private Sub lvMovies_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs) Handles lvMovies.KeyUp
        If e.KeyCode = Keys.Enter Then
            If e.Alt Then
                If lvMovies.SelectedItems.Count > 0 Then
                    Using oUI As New frmTMDBDetails(goMovies(lvMovies.SelectedItems(0).sID).TMDB)
                        oUI.ShowDialog()
                    End Using
                End If
            ElseIf lvMovies.SelectedItems.Count = 1 Then
                PlayFile(CatalogTypes.Movie)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Right-click builds a new menu each time. The Details entry is added only when TMDB is
    ''' enabled. Each item's Tag holds a ContextMenuItems value that lvMoviesContextMenu_Click acts
    ''' on.
    ''' </summary>
    <DebuggerStepThrough()> _
    Private Sub lvMovies_MouseUp(sender As Object, e As MouseEventArgs) Handles lvMovies.MouseUp
        If lvMovies.SelectedItems.Count > 0 AndAlso e.Button = MouseButtons.Right Then

            Dim mnuContext As ContextMenuStrip = New ContextMenuStrip With {.Font = New Font(btnCatalogs.Font.FontFamily, btnCatalogs.Font.Size), _
                                                                            .ImageScalingSize = New Size(24, 24), _
                                                                            .RenderMode = ToolStripRenderMode.Professional, _
                                                                            .Renderer = New ToolStripDropDownRenderer With {.IconBackColor = Color.DarkGray, .TextColor = Color.DarkGray}}

            mnuContext.Items.Add("Toggle Watched Flag", My.Resources.btnMarkWatched_24x24, AddressOf lvMoviesContextMenu_Click).Tag = ContextMenuItems.MarkAsWatched
            mnuContext.Items.Add("Open Containing Folder", My.Resources.Folder_Movie_24x24, AddressOf lvMoviesContextMenu_Click).Tag = ContextMenuItems.OpenFolder
            mnuContext.Items.Add("-")
            mnuContext.Items.Add("Search Title on Internet", My.Resources.Search_24x24, AddressOf lvMoviesContextMenu_Click).Tag = ContextMenuItems.SearchMovie
            mnuContext.Items.Add("Copy Title and Year", My.Resources.copy_24x24, AddressOf lvMoviesContextMenu_Click).Tag = ContextMenuItems.CopyTitle
            mnuContext.Items.Add("Copy URI", My.Resources.copy_24x24, AddressOf lvMoviesContextMenu_Click).Tag = ContextMenuItems.CopyURI

            If goOptions.TMDBEnabled Then
                mnuContext.Items.Add("-")
                mnuContext.Items.Add("Details", My.Resources.information_24x24, AddressOf lvMoviesContextMenu_Click).Tag = ContextMenuItems.TMDB
            End If
            mnuContext.Show(lvMovies, New Point(e.X, e.Y))
        End If
    End Sub

    ''' <summary>
    ''' Acts on the menu choice through the item's Tag and does nothing when the selection has
    ''' emptied since the menu opened.
    ''' </summary>
    <DebuggerStepThrough()> _
    Private Sub lvMoviesContextMenu_Click(ByVal sender As Object, ByVal e As EventArgs)
        Try
            goLog.StartProc("frmMain.lvMoviesContextMenu_Click()")

            If lvMovies.SelectedItems.Count > 0 Then
                Select Case CType(CType(sender, ToolStripItem).Tag, ContextMenuItems)
                    Case ContextMenuItems.MarkAsWatched
                        lvMoviesContextMenuItems_MarkAsWatched()
                    Case ContextMenuItems.OpenFolder
                        ContextMenuItems_OpenFolder(goMovies(lvMovies.SelectedItems(0).sID).URI)
                    Case ContextMenuItems.SearchMovie
                        ' Passes the title and the Year column text; Year is blank for movies
                        ' without a year, as LoadMovies fills it.
                        ContextMenuItems_SearchForMovie(lvMovies.SelectedItems(0).Text, lvMovies.SelectedItems(0).SubItems(1).Text)
                    Case ContextMenuItems.CopyTitle
                        Clipboard.Clear()
                        Clipboard.SetText(lvMovies.SelectedItems(0).Text & " " & lvMovies.SelectedItems(0).SubItems(1).Text)
                    Case ContextMenuItems.CopyURI
                        Clipboard.Clear()
                        Clipboard.SetText(goMovies(lvMovies.SelectedItems(0).sID).URI)
                    Case ContextMenuItems.TMDB
                        lvMoviesContextMenuItems_TMDB()
                End Select
            End If

            goLog.StopProc()

        Catch eEx As Exception
            goLog.StopProc(, eEx)

            If gbIsIDE Then Stop

        End Try
    End Sub

    ''' <summary>
    ''' Toggles the watched flag on every selected movie. The first selected movie's current flag
    ''' decides the direction, and selected items already in the target state are left alone. The
    ''' changed ids go to spMarkWatched together as a comma list such as "12,15,20". Only marking as
    ''' watched calls goWatchedAdd; unmarking updates memory, colour and database only.
    ''' </summary>
    Private Sub lvMoviesContextMenuItems_MarkAsWatched()
        Try
            goLog.StartProc("frmMain.lvMoviesContextMenuItems_MarkAsWatched()")

            Dim sIDs As String = ""
            ' Chooses the focus row for after the update. Convert.ToByte(True) is 1, so when
            ' watched movies are hidden the focus moves one row above the first selection, because
            ' the marked rows vanish. For example, a first selection at index 5 gives 4 when
            ' hidden and 5 when shown, and index 0 when hidden gives -1, which the next line turns
            ' into 0.
            Dim iNextRow As Integer = lvMovies.SelectedItems(0).Index - Convert.ToByte(Not goOptions.ShowWatched)
            If iNextRow = -1 Then iNextRow = 0
            Dim bMarkAsWatched As Boolean = Not goMovies(lvMovies.SelectedItems(0).sID).Watched
            For Each lvItem As Controls.PKListViewItem In lvMovies.SelectedItems
                If goMovies(lvItem.sID).Watched <> bMarkAsWatched Then
                    If bMarkAsWatched Then
                        goWatchedAdd(CatalogTypes.Movie, goMovies(lvItem.sID).URI)
                        goMovies(lvItem.sID).Watched = True
                        If chkShowWatched.Checked Then
                            lvItem.ForeColor = goOptions.PlayedColor
                        Else
                            lvItem.Remove()
                        End If

                    Else
                        goMovies(lvItem.sID).Watched = False
                        lvItem.ForeColor = goOptions.TrackColor

                    End If
                    sIDs &= lvItem.sID & ","

                End If
            Next

            goDatabase.Parameters.Clear()
            goDatabase.Parameters.Add("@MovieID", sIDs.TrimEnd(","c))
            goDatabase.Parameters.Add("@MarkAs", Convert.ToByte(bMarkAsWatched))
            goDatabase.Execute("spMarkWatched")

            ' The count label is rewritten because hiding watched movies may have removed rows.
            lvMovies.SetItemFocus(iNextRow, 3, False)
            lblMovieSeriesCount.Text = lvMovies.Items.Count.ToString("N0") & " Movies"

            goLog.StopProc()

        Catch eEx As Exception
            goLog.StopProc(, eEx)

            If gbIsIDE Then Stop

        End Try
    End Sub

    ''' <summary>
    ''' Shows movie details and fetches TMDB data on first use. GetTMDBMovie is tried first. If it
    ''' finds nothing and TMDBCacheOnly is off, frmTMDBSearch is shown with the movie's id, title
    ''' and year, and GetTMDBMovie is asked again after it closes. No dialog opens when there is
    ''' still no data.
    ''' </summary>
    Private Sub lvMoviesContextMenuItems_TMDB()

        Try
            goLog.StartProc("frmMain.lvMoviesContextMenuItems_TMDB()")

            If goMovies(lvMovies.SelectedItems(0).sID).TMDB Is Nothing Then
                goMovies(lvMovies.SelectedItems(0).sID).TMDB = GetTMDBMovie(lvMovies.SelectedItems(0).ID)
                If goOptions.TMDBCacheOnly = False Then
                    If goMovies(lvMovies.SelectedItems(0).sID).TMDB Is Nothing Then
                        Using oUI As New frmTMDBSearch(lvMovies.SelectedItems(0).ID, goMovies(lvMovies.SelectedItems(0).sID).Title, goMovies(lvMovies.SelectedItems(0).sID).Year)
                            oUI.ShowDialog()
                        End Using
                    End If
                    goMovies(lvMovies.SelectedItems(0).sID).TMDB = GetTMDBMovie(lvMovies.SelectedItems(0).ID)
                End If
            End If

            If goMovies(lvMovies.SelectedItems(0).sID).TMDB IsNot Nothing Then
                Using oUI As New frmTMDBDetails(goMovies(lvMovies.SelectedItems(0).sID).TMDB)
                    oUI.ShowDialog()
                End Using
            End If

            goLog.StopProc()

        Catch eEx As Exception
            goLog.StopProc(, eEx)

            If gbIsIDE Then Stop

        End Try
    End Sub

#End Region

#Region " Series ListView "

    ''' <summary>
    ''' Opens the single selected series. It stores its id as the current SeriesID, switches to the
    ''' episode list in Episodes mode and clears all playing state, including piProcessID. It then
    ''' loads the episodes and extras for that series. With piProcessID cleared, the next PlayFile
    ''' starts and tracks a new player instead of repainting rows of the previous series.
    ''' </summary>
    <DebuggerStepThrough()> _
    Private Sub lvSeries_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs) Handles lvSeries.KeyUp

        Try
            Select Case e.KeyCode
                Case Keys.Enter
                    If lvSeries.SelectedItems.Count = 1 Then
                        goOptions.SeriesID = lvSeries.SelectedItems(0).ID
                        lvExtras.Visible = False
                        lvEpisodes.Visible = True
                        btnExtras.Enabled = False
                        chkSeriesAutoPlay.Enabled = True
                        piSeriesMode = SeriesMode.Episodes
                        piProcessID = 0
                        psPlayingID = "0"
                        piPlayingIndex = 0
                        psPlayingFile = ""
                        psOldPlayingID = "0"
                        piOldPlayingIndex = 0
                        psOldPlayingFile = ""

                        LoadEpisodes(goOptions.sSeriesID)
                        LoadExtras(goOptions.sSeriesID)

                        lvEpisodes.Focus()
                    End If

            End Select
        Catch eEx As Exception
            goLog.StartStopProc("frmMain.lvSeries_KeyUp()", , eEx)
            If gbIsIDE Then Stop

        End Try
    End Sub

    ''' <summary>
    ''' Any mouse button releases over the list opens the selected series, by reusing the Enter
    ''' path.
    ''' </summary>
    <DebuggerStepThrough()> _
    Private Sub lvSeries_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles lvSeries.MouseUp
        Me.lvSeries_KeyUp(Nothing, New KeyEventArgs(Keys.Enter))
    End Sub

#End Region

#Region " Episodes ListView "

    ''' <summary>
    ''' Double-click plays the selected episode; PlayFile picks the episode list from piSeriesMode.
    ''' </summary>
    <DebuggerStepThrough()> _
    Private Sub lvEpisodes_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles lvEpisodes.DoubleClick
        PlayFile(CatalogTypes.Series)
    End Sub

    <DebuggerStepThrough()> _
    Private Sub lvEpisodes_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs) Handles lvEpisodes.KeyUp
        If e.KeyCode = Keys.Enter Then
            If lvEpisodes.SelectedItems.Count = 1 Then
                PlayFile(CatalogTypes.Series)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Right-click menu for episodes. It uses the same ContextMenuItems tags as movies, with
    ''' SearchMovie reused for the series web search and CopyTitleSeries only here.
    ''' </summary>
    <DebuggerStepThrough()> _
    Private Sub lvEpisodes_MouseUp(sender As Object, e As MouseEventArgs) Handles lvEpisodes.MouseUp
        If lvEpisodes.SelectedItems.Count > 0 AndAlso e.Button = MouseButtons.Right Then
            Dim mnuContext As New ContextMenuStrip With {.Font = New Font(btnCatalogs.Font.FontFamily, btnCatalogs.Font.Size), _
                                                         .ImageScalingSize = New Size(24, 24), _
                                                         .RenderMode = ToolStripRenderMode.Professional}
            mnuContext.Renderer = New ToolStripDropDownRenderer With {.IconBackColor = Color.DarkGray, .TextColor = Color.DarkGray}

            mnuContext.Items.Add("Toggle Watched Flag", My.Resources.btnMarkWatched_24x24, AddressOf lvEpisodesContextMenu_Click).Tag = ContextMenuItems.MarkAsWatched
            mnuContext.Items.Add("Open Containing Folder", My.Resources.Folder_Movie_24x24, AddressOf lvEpisodesContextMenu_Click).Tag = ContextMenuItems.OpenFolder
            mnuContext.Items.Add("Search Series on Web", My.Resources.Search_24x24, AddressOf lvEpisodesContextMenu_Click).Tag = ContextMenuItems.SearchMovie
            mnuContext.Items.Add("Copy Title", My.Resources.copy_24x24, AddressOf lvEpisodesContextMenu_Click).Tag = ContextMenuItems.CopyTitle
            mnuContext.Items.Add("Copy Series and Title", My.Resources.copy_24x24, AddressOf lvEpisodesContextMenu_Click).Tag = ContextMenuItems.CopyTitleSeries
            mnuContext.Items.Add("Copy URI", My.Resources.copy_24x24, AddressOf lvEpisodesContextMenu_Click).Tag = ContextMenuItems.CopyURI
            mnuContext.Show(lvEpisodes, New Point(e.X, e.Y))
        End If
    End Sub

    ''' <summary>
    ''' The Tag is read first, then Application.DoEvents handles pending window messages, such as
    ''' the menu closing, before the action runs against the current selection.
    ''' </summary>
    <DebuggerStepThrough()> _
    Private Sub lvEpisodesContextMenu_Click(ByVal sender As Object, ByVal e As EventArgs)
        Try
            goLog.StartProc("frmMain.lvEpisodesContextMenu_Click()")

            Dim eMenu As ContextMenuItems = CType(CType(sender, ToolStripItem).Tag, ContextMenuItems)
            Application.DoEvents()
            If lvEpisodes.SelectedItems.Count > 0 Then
                Select Case eMenu
                    Case ContextMenuItems.MarkAsWatched
                        lvEpisodesContextMenuItems_MarkAsWatched()
                    Case ContextMenuItems.OpenFolder
                        ContextMenuItems_OpenFolder(goSeries(goOptions.sSeriesID).Episodes(lvEpisodes.SelectedItems(0).sID).URI)
                    Case ContextMenuItems.SearchMovie
                        ' Searches by the series title taken from lvSeries, not by the episode
                        ' title, and without a year.
                        ContextMenuItems_SearchForMovie(lvSeries.SelectedItems(0).Text)
                    Case ContextMenuItems.CopyTitle
                        Clipboard.Clear()
                        Clipboard.SetText(lvEpisodes.SelectedItems(0).Text)
                    Case ContextMenuItems.CopyTitleSeries
                        Clipboard.Clear()
                        ' Copies "Series - SeasonEpisode - Title", using the second column for the
                        ' middle part.
                        Clipboard.SetText(lvSeries.SelectedItems(0).Text & " - " & lvEpisodes.SelectedItems(0).SubItems(1).Text & " - " & lvEpisodes.SelectedItems(0).Text)
                    Case ContextMenuItems.CopyURI
                        Clipboard.Clear()
                        Clipboard.SetText(goSeries(goOptions.sSeriesID).Episodes(lvEpisodes.SelectedItems(0).sID).URI)
                End Select
            End If

            goLog.StopProc()

        Catch eEx As Exception
            goLog.StopProc(, eEx)

            If gbIsIDE Then Stop

        End Try
    End Sub

    ''' <summary>
    ''' Applies the same toggle as for movies to the selected episodes of the current series. It
    ''' then decides whether the whole series is now watched and updates the series row to match.
    ''' </summary>
    <DebuggerStepThrough()> _
    Private Sub lvEpisodesContextMenuItems_MarkAsWatched()
        Try
            goLog.StartProc("frmMain.lvEpisodesContextMenuItems_MarkAsWatched()")

            Dim sIDs As String = ""

            Dim bMarkAsWatched As Boolean = Not goSeries(goOptions.sSeriesID).Episodes(lvEpisodes.SelectedItems(0).sID).Watched
            For Each lvItem As Controls.PKListViewItem In lvEpisodes.SelectedItems
                If goSeries(goOptions.sSeriesID).Episodes(lvItem.sID).Watched <> bMarkAsWatched Then
                    If bMarkAsWatched Then
                        goWatchedAdd(CatalogTypes.Series, goSeries(goOptions.sSeriesID).Episodes(lvItem.sID).URI)
                        goSeries(goOptions.sSeriesID).Episodes(lvItem.sID).Watched = True
                        If chkShowWatched.Checked Then
                            lvItem.ForeColor = goOptions.PlayedColor
                        Else
                            lvItem.Remove()
                        End If

                    Else
                        goSeries(goOptions.sSeriesID).Episodes(lvItem.sID).Watched = False
                        lvItem.ForeColor = goOptions.TrackColor

                    End If
                    sIDs &= lvItem.sID & ","

                End If
            Next
            ' The trailing comma left by the loop is removed, so "4,7," becomes "4,7".
            sIDs = sIDs.TrimEnd(","c)

            goDatabase.Parameters.Clear()
            goDatabase.Parameters.Add("@MarkAs", bMarkAsWatched)
            goDatabase.Parameters.Add("@EpisodeID", sIDs)
            goDatabase.Execute("spMarkWatched")

            lblEpisodesCount.Text = lvEpisodes.Items.Count.ToString("N0") & " Episodes"

            ' Counts rows drawn in PlayedColor. When watched rows are shown, 8 of 8 rows in
            ' PlayedColor makes the series watched. When they are hidden, marked rows were removed
            ' and the rest are not PlayedColor, so the count matches only when the list is empty
            ' (0 = 0), meaning the last unwatched episode was just marked. Rows in NewColor never
            ' count as watched.
            Dim iWatched As Integer = 0
            For Each oItem As Controls.PKListViewItem In lvEpisodes.Items
                If oItem.ForeColor = goOptions.PlayedColor Then iWatched += 1
            Next
            If iWatched = lvEpisodes.Items.Count Then
                goSeries(goOptions.sSeriesID).Watched = True
                If goOptions.ShowWatched Then
                    lvSeries.SelectedItems(0).ForeColor = goOptions.PlayedColor
                Else
                    ' When ShowWatched is off, the finished series is removed from lvSeries and
                    ' the first remaining series is opened, so the episode list never shows a
                    ' series that is no longer listed.
                    lvSeries.SelectedItems(0).Remove()
                    If lvSeries.Items.Count > 0 Then
                        lvSeries.Items(0).Selected = True
                        lvSeries_KeyUp(Nothing, New KeyEventArgs(Keys.Enter))
                    End If

                End If
            Else
                goSeries(goOptions.sSeriesID).Watched = False
                lvSeries.SelectedItems(0).ForeColor = goOptions.TrackColor
            End If
            ' Refocuses the first selected episode; this runs only when watched rows stay visible,
            ' because otherwise the selection may have been removed.
            If goOptions.ShowWatched Then lvEpisodes.SetItemFocus(lvEpisodes.SelectedItems(0), 3, False)

            goLog.StopProc()

        Catch eEx As Exception
            goLog.StopProc(, eEx)

            If gbIsIDE Then Stop

        End Try
    End Sub

#End Region

#Region " Extras ListView "

    ''' <summary>
    ''' Extras also play through the Series path; piSeriesMode, set to Extras by btnExtras, makes
    ''' PlayFile use lvExtras.
    ''' </summary>
    <DebuggerStepThrough()> _
    Private Sub lvExtras_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles lvExtras.DoubleClick
        PlayFile(CatalogTypes.Series)
    End Sub

    ''' <summary>
    ''' Enter plays one selected extra, the same way double-click does.
    ''' </summary>
    <DebuggerStepThrough()> _
    Private Sub lvExtras_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs) Handles lvExtras.KeyUp
        If e.KeyCode = Keys.Enter Then
            If lvExtras.SelectedItems.Count = 1 Then
                PlayFile(CatalogTypes.Series)
            End If
        End If
    End Sub

    ''' <summary>
    ''' The extras menu has no search or series copy entries, because extras are listed under a
    ''' series already chosen in lvSeries.
    ''' </summary>
    <DebuggerStepThrough()> _
    Private Sub lvExtras_MouseUp(sender As Object, e As MouseEventArgs) Handles lvExtras.MouseUp
        If e.Button = MouseButtons.Right AndAlso lvExtras.SelectedItems.Count > 0 Then
            Dim mnuContext As New ContextMenuStrip With {.Font = New Font(btnCatalogs.Font.FontFamily, btnCatalogs.Font.Size), _
                                                         .ImageScalingSize = New Size(24, 24), _
                                                         .RenderMode = ToolStripRenderMode.Professional}
            mnuContext.Renderer = New ToolStripDropDownRenderer With {.IconBackColor = Color.DarkGray, .TextColor = Color.DarkGray}

            mnuContext.Items.Add("&Mark as Watched", My.Resources.btnMarkWatched_24x24, AddressOf lvExtrasContextMenu_Click).Tag = ContextMenuItems.MarkAsWatched
            mnuContext.Items.Add("Open Containing Folder", My.Resources.Folder_Movie_24x24, AddressOf lvExtrasContextMenu_Click).Tag = ContextMenuItems.OpenFolder
            mnuContext.Items.Add("Copy Title", My.Resources.copy_24x24, AddressOf lvExtrasContextMenu_Click).Tag = ContextMenuItems.CopyTitle
            mnuContext.Items.Add("Copy URI", My.Resources.copy_24x24, AddressOf lvExtrasContextMenu_Click).Tag = ContextMenuItems.CopyURI
            mnuContext.Show(lvExtras, New Point(e.X, e.Y))
        End If
    End Sub

    ''' <summary>
    ''' Acts on the extras menu choice the same way lvEpisodesContextMenu_Click does, with URIs
    ''' taken from the current series' Extras.
    ''' </summary>
    <DebuggerStepThrough()> _
    Private Sub lvExtrasContextMenu_Click(ByVal sender As Object, ByVal e As EventArgs)
        Try
            goLog.StartProc("frmMain.lvExtrasContextMenu_Click()")

            Dim eMenu As ContextMenuItems = CType(CType(sender, ToolStripItem).Tag, ContextMenuItems)
            Application.DoEvents()
            If lvExtras.SelectedItems.Count > 0 Then
                Select Case eMenu
                    Case ContextMenuItems.MarkAsWatched
                        lvExtrasContextMenuItems_MarkAsWatched()
                    Case ContextMenuItems.OpenFolder
                        ContextMenuItems_OpenFolder(goSeries(goOptions.sSeriesID).Extras(lvExtras.SelectedItems(0).sID).URI)
                    Case ContextMenuItems.CopyTitle
                        Clipboard.Clear()
                        Clipboard.SetText(lvExtras.SelectedItems(0).Text)
                    Case ContextMenuItems.CopyURI
                        Clipboard.Clear()
                        Clipboard.SetText(goSeries(goOptions.sSeriesID).Extras(lvExtras.SelectedItems(0).sID).URI)
                End Select
            End If

            goLog.StopProc()

        Catch eEx As Exception
            goLog.StopProc(, eEx)

            If gbIsIDE Then Stop

        End Try
    End Sub

    <DebuggerStepThrough()> _
    Private Sub lvExtrasContextMenuItems_MarkAsWatched()
        Try
            goLog.StartProc("frmMain.lvExtrasContextMenuItems_MarkAsWatched()")

            Dim sIDs As String = ""

            Dim bMarkAsWatched As Boolean = Not goSeries(goOptions.sSeriesID).Extras(lvExtras.SelectedItems(0).sID).Watched
            For Each lvItem As Controls.PKListViewItem In lvExtras.SelectedItems
                If goSeries(goOptions.sSeriesID).Extras(lvItem.sID).Watched <> bMarkAsWatched Then
                    If bMarkAsWatched Then
                        sIDs &= lvItem.sID & ","
                        goWatchedAdd(3, goSeries(goOptions.sSeriesID).Extras(lvItem.sID).URI)
                        goSeries(goOptions.sSeriesID).Extras(lvItem.sID).Watched = True
                        If goOptions.ShowWatched Then
                            lvItem.ForeColor = goOptions.PlayedColor
                        Else
                            lvItem.Remove()
                        End If

                    Else
                        sIDs &= lvItem.sID & ","
                        goSeries(goOptions.sSeriesID).Extras(lvItem.sID).Watched = False
                        lvItem.ForeColor = goOptions.TrackColor

                    End If
                End If
            Next

            goDatabase.Parameters.Clear()
            goDatabase.Parameters.Add("@MarkAs", bMarkAsWatched)
            goDatabase.Parameters.Add("@ExtraID", sIDs.TrimEnd(","c))
            goDatabase.Execute("spMarkWatched")
            If goOptions.ShowWatched Then lvExtras.SetItemFocus(lvExtras.SelectedItems(0), 3, False)

            ' The shared count label is rewritten with the Extras suffix, matching what
            ' btnExtras_Click shows in this mode.
            lblEpisodesCount.Text = lvExtras.Items.Count.ToString("N0") & " Extras"

            goLog.StopProc()

        Catch eEx As Exception
            goLog.StopProc(, eEx)

            If gbIsIDE Then Stop

        End Try
    End Sub

#End Region

#Region " Other ListView "

    ''' <summary>
    ''' Saves the splitter position to goOptions.Splitter. Outside form loading it also refits the
    ''' series and episode columns and moves the count label and series checkbox to follow the
    ''' splitter. The Season column is sized to its header text plus 6 pixels, and Title takes the
    ''' rest of the width.
    ''' </summary>
    <DebuggerStepThrough()> _
    Private Sub pnlSeries_SplitterMoved(sender As Object, e As SplitterEventArgs) Handles pnlSeries.SplitterMoved
        goOptions.Splitter = pnlSeries.SplitterDistance
        If pbFormLoading = False Then
            lvSeries.Columns(0).Width = lvSeries.ClientSize.Width
            lvEpisodes.Columns(1).Width = TextRenderer.MeasureText(lvEpisodes.Columns(1).Text, lvEpisodes.Font).Width + 6
            lvEpisodes.Columns(0).Width = lvEpisodes.ClientSize.Width - lvEpisodes.Columns(1).Width
            lblEpisodesCount.Location = New Point(pnlSeries.SplitterDistance + (pnlSeries.SplitterWidth * 4), pnlSeries.Bottom + pnlSeries.Margin.Bottom + lblEpisodesCount.Margin.Top)
            chkShowWatchedSeries.Location = New Point(pnlSeries.Left + lvSeries.Right - chkShowWatchedSeries.Width + 8, pnlSeries.Bottom + pnlSeries.Margin.Bottom + chkShowWatchedSeries.Margin.Top)
            lvEpisodes.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Double-click plays the selected file; PlayFile reads the full path from the row's Tag.
    ''' </summary>
    <DebuggerStepThrough()> _
    Private Sub lvOther_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles lvOther.DoubleClick
        PlayFile(CatalogTypes.Other)
    End Sub

    ''' <summary>
    ''' Enter plays one selected file; multi-selection is ignored.
    ''' </summary>
    <DebuggerStepThrough()> _
    Private Sub lvOther_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs) Handles lvOther.KeyUp
        If e.KeyCode = Keys.Enter Then
            If lvOther.SelectedItems.Count = 1 Then
                PlayFile(CatalogTypes.Other)
            End If
        End If
    End Sub

    ''' <summary>
    ''' The Other menu offers only folder and copy actions, because folder files carry no watched
    ''' flag or database row.
    ''' </summary>
    <DebuggerStepThrough()> _
    Private Sub lvOther_MouseUp(sender As Object, e As MouseEventArgs) Handles lvOther.MouseUp
        If e.Button = MouseButtons.Right AndAlso lvOther.SelectedItems.Count > 0 Then
            Dim mnuContext As New ContextMenuStrip With {.Font = New Font(btnCatalogs.Font.FontFamily, btnCatalogs.Font.Size), _
                                                         .ImageScalingSize = New Size(24, 24), _
                                                         .RenderMode = ToolStripRenderMode.Professional}
            mnuContext.Renderer = New ToolStripDropDownRenderer With {.IconBackColor = Color.DarkGray, .TextColor = Color.DarkGray}

            mnuContext.Items.Add("Open Containing Folder", My.Resources.Folder_Movie_24x24, AddressOf lvOtherContextMenu_Click).Tag = ContextMenuItems.OpenFolder
            mnuContext.Items.Add("Copy Title", My.Resources.copy_24x24, AddressOf lvOtherContextMenu_Click).Tag = ContextMenuItems.CopyTitle
            mnuContext.Items.Add("Copy URI", My.Resources.copy_24x24, AddressOf lvOtherContextMenu_Click).Tag = ContextMenuItems.CopyURI
            mnuContext.Show(lvOther, New Point(e.X, e.Y))
        End If
    End Sub

    ''' <summary>
    ''' Acts on the Other menu choice, using the full path kept in Tag for opening the folder and
    ''' copying the URI. A ListViewItem's SubItems normally includes the item's own text, so the
    ''' check below throws only for a row without even that.
    ''' </summary>
    <DebuggerStepThrough()> _
    Private Sub lvOtherContextMenu_Click(ByVal sender As Object, ByVal e As EventArgs)
        Try
            goLog.StartProc("frmMain.lvOtherContextMenu_Click()")

            Dim eMenu As ContextMenuItems = CType(CType(sender, ToolStripItem).Tag, ContextMenuItems)
            Application.DoEvents()
            If lvOther.SelectedItems.Count > 0 Then
                If lvOther.SelectedItems(0).SubItems.Count = 0 Then
                    Throw New Exception("Missing SubItem for: " & lvOther.SelectedItems(0).Text)
                End If
                Select Case eMenu
                    Case ContextMenuItems.OpenFolder
                        ContextMenuItems_OpenFolder(lvOther.SelectedItems(0).Tag.ToString)

                    Case ContextMenuItems.CopyTitle
                        Clipboard.Clear()
                        Clipboard.SetText(lvOther.SelectedItems(0).Text)

                    Case ContextMenuItems.CopyURI
                        Clipboard.Clear()
                        Clipboard.SetText(lvOther.SelectedItems(0).Tag.ToString)

                End Select
            End If

            goLog.StopProc()

        Catch eEx As Exception
            goLog.StopProc(, eEx)

            If gbIsIDE Then Stop

        End Try
    End Sub

    ''' <summary>
    ''' Any created or changed file reloads the whole folder list. The test names CatalogTypes.Other
    ''' only, so a RestrictedOther catalog ignores these events.
    ''' </summary>
    <DebuggerStepThrough()> _
    Private Sub CatalogChanged(ByVal sender As Object, ByVal e As FileSystemEventArgs)
        If goOptions.Catalog.Type = CatalogTypes.Other Then
            LoadOther(goOptions.Catalog.URI)
            lvOther.Focus()
        End If
    End Sub

    ''' <summary>
    ''' A deletion may remove the playing row, so piPlayingIndex is cleared before reloading;
    ''' PlayFile then has no row index left to repaint.
    ''' </summary>
    <DebuggerStepThrough()> _
    Private Sub CatalogChangedDel(ByVal sender As Object, ByVal e As FileSystemEventArgs)
        If goOptions.Catalog.Type = CatalogTypes.Other Then
            piPlayingIndex = -1
            LoadOther(goOptions.Catalog.URI)
            lvOther.Focus()
        End If
    End Sub

    ''' <summary>
    ''' A rename changes the shown title, so the list is rebuilt from the folder in the same way as
    ''' for other changes.
    ''' </summary>
    <DebuggerStepThrough()> _
    Private Sub CatalogChangedEx(ByVal sender As Object, ByVal e As RenamedEventArgs)
        If goOptions.Catalog.Type = CatalogTypes.Other Then
            LoadOther(goOptions.Catalog.URI)
            lvOther.Focus()
        End If
    End Sub

#End Region

#Region " MediaPlayerClassic methods "

    ''' <summary>
    ''' Polls the player started by PlayFile. When the process is gone, it may mark the last item
    ''' watched, restores that row's colour, clears all playing state and brings this window
    ''' forward. While the player runs, its window title gives the current file. A change from
    ''' psOldPlayingFile moves the highlight and repaints or marks the old item. Ticks are skipped
    ''' while pbCatalogLoading is set.
    ''' </summary>
    <DebuggerStepThrough()> _
    Private Sub tmrMPC_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmrMPC.Tick
        If pbCatalogLoading = False Then

            Try
                Dim sTitle As String = ""
                Try
                    ' GetProcessById throws when no process has that id. Every failure in this
                    ' block lands in the inner Catch, which treats it as the player having closed.
                    Using oProc As Process = Process.GetProcessById(piProcessID)
                        ' Mono still finds a player that has exited; that counts as closed too.
                        If oProc.HasExited Then Throw New InvalidOperationException("The player has exited.")
                        sTitle = oProc.MainWindowTitle
                        ' Mono has no window titles on Linux and answers "null".
                        If sTitle = "null" Then
                            sTitle = ""
                            pbNoWindowTitle = True
                        End If
                    End Using
                Catch eEx As Exception
                    tmrMPC.Enabled = False
                    ' Without a window title no change of item is ever seen, so the item still
                    ' playing when the player exits is marked by the same duration rule.
                    If pbNoWindowTitle AndAlso goOptions.MarkAsWatched AndAlso psPlayingID <> "0" AndAlso DateTime.Now.Subtract(pdStart).TotalMinutes > goOptions.MarkAsWatchedDuration _
                        AndAlso (goOptions.Catalog.Type = CatalogTypes.Series OrElse goOptions.Catalog.Type = CatalogTypes.RestrictedSeries) Then
                        goDatabase.Parameters.Clear()
                        If piSeriesMode = SeriesMode.Episodes Then
                            goSeries(goOptions.sSeriesID).Episodes(psPlayingID).Watched = True
                            goWatchedAdd(CatalogTypes.Series, goSeries(goOptions.sSeriesID).Episodes(psPlayingID).URI)
                            goDatabase.Parameters.Add("@EpisodeID", psPlayingID)
                        Else
                            goSeries(goOptions.sSeriesID).Extras(psPlayingID).Watched = True
                            goWatchedAdd(3, goSeries(goOptions.sSeriesID).Extras(psPlayingID).URI)
                            goDatabase.Parameters.Add("@ExtraID", psPlayingID)
                        End If
                        goDatabase.Execute("spMarkWatched")
                    End If
                    ' The last playing row goes back to PlayedColor or TrackColor from its watched
                    ' flag, so it no longer shows as playing.
                    If piPlayingIndex >= 0 Then
                        Select Case goOptions.Catalog.Type
                            Case CatalogTypes.Movie, CatalogTypes.RestrictedMovie
                                lvMovies.Items(piPlayingIndex).ForeColor = If(goMovies(psPlayingID).Watched, goOptions.PlayedColor, goOptions.TrackColor)
                            Case CatalogTypes.Series, CatalogTypes.RestrictedSeries
                                Select Case piSeriesMode
                                    Case SeriesMode.Episodes
                                        lvEpisodes.Items(piPlayingIndex).ForeColor = If(goSeries(goOptions.sSeriesID).Episodes(psPlayingID).Watched, goOptions.PlayedColor, goOptions.TrackColor)
                                    Case SeriesMode.Extras
                                        lvExtras.Items(piPlayingIndex).ForeColor = If(goSeries(goOptions.sSeriesID).Extras(psPlayingID).Watched, goOptions.PlayedColor, goOptions.TrackColor)
                                End Select
                            Case CatalogTypes.Other, CatalogTypes.RestrictedOther
                                lvOther.Items(piPlayingIndex).ForeColor = goOptions.TrackColor
                        End Select
                    End If

                    ' All playing state is cleared. With piProcessID back at 0, the next PlayFile
                    ' starts and tracks a new player, and this window is raised again.
                    piProcessID = 0
                    psPlayingID = "0"
                    piPlayingIndex = -1
                    psPlayingFile = ""
                    psOldPlayingID = "0"
                    piOldPlayingIndex = -1
                    psOldPlayingFile = ""
                    pdStart = Nothing
                    BringToFront()
                    Activate()
                    Focus()
                End Try

                ' The title is expected to end in a dot plus three letters, which are cut, and any
                ' folder part up to the last backslash is dropped. For series, the text after a
                ' dash is kept: episodes use the last dash and extras the first, and +2 skips the
                ' dash and a following space. For example, "Show - S01E02 - Pilot.mkv" gives
                ' "Pilot" for an episode and "S01E02 - Pilot" for an extra. A title shorter than
                ' four characters makes Remove throw into the outer Catch.
                If sTitle.Length > 0 Then
                    psPlayingFile = sTitle.Remove(sTitle.Length - 4)
                    If psPlayingFile.Contains("\") Then psPlayingFile = psPlayingFile.Substring(psPlayingFile.LastIndexOf("\"c) + 1)
                    If goOptions.Catalog.Type = CatalogTypes.Series OrElse goOptions.Catalog.Type = CatalogTypes.RestrictedSeries Then
                        If psPlayingFile.Contains("-") Then
                            Select Case piSeriesMode
                                Case SeriesMode.Episodes
                                    psPlayingFile = psPlayingFile.Substring(psPlayingFile.LastIndexOf("-"c) + 2)
                                Case SeriesMode.Extras
                                    psPlayingFile = psPlayingFile.Substring(psPlayingFile.IndexOf("-"c) + 2)
                            End Select
                        End If
                    End If
                    ' Matching uses exact row text, so the cleaned file name has to equal the list
                    ' title. When no row matches, psPlayingID and piPlayingIndex keep their
                    ' previous values.
                    If psPlayingFile <> psOldPlayingFile Then
                        Select Case goOptions.Catalog.Type
                            Case CatalogTypes.Movie, CatalogTypes.RestrictedMovie
                                For Each oItem As Controls.PKListViewItem In lvMovies.Items
                                    If oItem.Text = psPlayingFile Then
                                        psPlayingID = oItem.sID
                                        piPlayingIndex = oItem.Index
                                        oItem.ForeColor = goOptions.PlayingColor
                                        Exit For
                                    End If
                                Next
                                ' Movies are never marked watched automatically here; the previous
                                ' row only goes back to its flag's colour.
                                If goMovies(psOldPlayingID).Watched Then
                                    lvMovies.Items(piOldPlayingIndex).ForeColor = goOptions.PlayedColor
                                Else
                                    lvMovies.Items(piOldPlayingIndex).ForeColor = goOptions.TrackColor
                                End If

                            Case CatalogTypes.Series, CatalogTypes.RestrictedSeries
                                Select Case piSeriesMode
                                    Case SeriesMode.Episodes
                                        For Each oItem As Controls.PKListViewItem In lvEpisodes.Items
                                            If oItem.Text = psPlayingFile Then
                                                psPlayingID = oItem.sID
                                                piPlayingIndex = oItem.Index
                                                oItem.ForeColor = goOptions.PlayingColor
                                                Exit For
                                            End If
                                        Next
                                        ' An episode that played longer than MarkAsWatchedDuration
                                        ' minutes since pdStart is marked watched in memory,
                                        ' through goWatchedAdd and in the database, then painted
                                        ' PlayedColor or removed when watched rows are hidden.
                                        ' Exit Select skips the plain repaint below.
                                        If goOptions.MarkAsWatched Then
                                            If DateTime.Now.Subtract(pdStart).TotalMinutes > goOptions.MarkAsWatchedDuration Then
                                                goSeries(goOptions.sSeriesID).Episodes(psOldPlayingID).Watched = True
                                                goWatchedAdd(CatalogTypes.Series, goSeries(goOptions.sSeriesID).Episodes(psOldPlayingID).URI)

                                                goDatabase.Parameters.Clear()
                                                goDatabase.Parameters.Add("@EpisodeID", psOldPlayingID)
                                                goDatabase.Execute("spMarkWatched")
                                                If goOptions.ShowWatched Then
                                                    lvEpisodes.Items(piOldPlayingIndex).ForeColor = goOptions.PlayedColor
                                                Else
                                                    lvEpisodes.Items(piOldPlayingIndex).Remove()
                                                End If
                                                lblEpisodesCount.Text = lvEpisodes.Items.Count.ToString("N0") & " Episodes"
                                                Exit Select
                                            End If
                                        End If
                                        If goSeries(goOptions.sSeriesID).Episodes(psOldPlayingID).Watched Then
                                            lvEpisodes.Items(piOldPlayingIndex).ForeColor = goOptions.PlayedColor
                                        Else
                                            lvEpisodes.Items(piOldPlayingIndex).ForeColor = goOptions.TrackColor
                                        End If

                                    Case SeriesMode.Extras
                                        For Each oItem As Controls.PKListViewItem In lvExtras.Items
                                            If oItem.Text = psPlayingFile Then
                                                psPlayingID = oItem.sID
                                                piPlayingIndex = oItem.Index
                                                oItem.ForeColor = goOptions.PlayingColor
                                                Exit For
                                            End If
                                        Next
                                        ' Extras follow the same duration rule as episodes, with
                                        ' ids sent as @ExtraID and 3 passed as the type to
                                        ' goWatchedAdd.
                                        If goOptions.MarkAsWatched Then
                                            If DateTime.Now.Subtract(pdStart).TotalMinutes > goOptions.MarkAsWatchedDuration Then
                                                goSeries(goOptions.sSeriesID).Extras(psOldPlayingID).Watched = True
                                                goWatchedAdd(3, goSeries(goOptions.sSeriesID).Extras(psOldPlayingID).URI)

                                                goDatabase.Parameters.Clear()
                                                goDatabase.Parameters.Add("@ExtraID", psOldPlayingID)
                                                goDatabase.Execute("spMarkWatched")
                                                If goOptions.ShowWatched Then
                                                    lvExtras.Items(piOldPlayingIndex).ForeColor = goOptions.PlayedColor
                                                Else
                                                    lvExtras.Items(piOldPlayingIndex).Remove()
                                                End If
                                                lblEpisodesCount.Text = lvExtras.Items.Count.ToString("N0") & " Episodes"
                                                Exit Select
                                            End If
                                        End If
                                        If goSeries(goOptions.sSeriesID).Extras(psOldPlayingID).Watched Then
                                            lvExtras.Items(piOldPlayingIndex).ForeColor = goOptions.PlayedColor
                                        Else
                                            lvExtras.Items(piOldPlayingIndex).ForeColor = goOptions.TrackColor
                                        End If
                                End Select

                            Case CatalogTypes.Other, CatalogTypes.RestrictedOther
                                For Each oItem As ListViewItem In lvOther.Items
                                    If oItem.Text = psPlayingFile Then
                                        psPlayingID = "0"
                                        piPlayingIndex = oItem.Index
                                        oItem.ForeColor = goOptions.PlayingColor
                                        Exit For
                                    End If
                                Next
                                ' The old index is checked against the current count because a
                                ' folder reload may have shortened the list since the index was
                                ' stored.
                                If piOldPlayingIndex <= lvOther.Items.Count - 1 Then lvOther.Items(piOldPlayingIndex).ForeColor = goOptions.TrackColor

                        End Select
                        ' In every branch the new file becomes the baseline and pdStart restarts,
                        ' so each item's playing time is measured from when the title first showed
                        ' it.
                        psOldPlayingID = psPlayingID
                        piOldPlayingIndex = piPlayingIndex
                        psOldPlayingFile = psPlayingFile
                        pdStart = DateTime.Now
                    End If
                End If

            Catch eEx As Exception
                ' Any other error is logged together with both sets of playing state, and the
                ' timer stops; tracking resumes only when PlayFile enables it again.
                goLog.StartStopProc(String.Format("frmMain_Utility.tmrMPC_Tick({0})", goOptions.Catalog.Type.ToString()), , eEx)
                If gbIsIDE Then Stop
                goLog.Post(String.Format("psOldPlayingFile: {0}, psOldPlayingID: {1}, piOldPlayingIndex: {2}", psOldPlayingFile, psOldPlayingID, piOldPlayingIndex))
                goLog.Post(String.Format("psPlayingFile: {0}, psPlayingID: {1}, piPlayingIndex: {2}", psPlayingFile, psPlayingID, piPlayingIndex))
                tmrMPC.Enabled = False
            End Try
        End If
    End Sub

#End Region

#Region " Catalogs "

    ''' <summary>
    ''' Shows frmCatalog and returns the new catalog's id, or 0 when the dialog was not completed or
    ''' an error occurred. LoadCatalog(0) then shows the empty None state.
    ''' </summary>
    <DebuggerStepThrough()> _
    Private Function CreateCatalog() As Integer
        Dim bResult As Integer
        Try
            goLog.StartProc("frmMain_Catalog.CreateCatalog()")

            Cursor = Cursors.WaitCursor
            Dim iCatalog As Integer = 0
            Using oCatalog As New frmCatalog()
                oCatalog.ShowDialog()
                If oCatalog.Result = frmCatalog.Results.Completed Then
                    iCatalog = oCatalog.Catalog.ID
                End If
            End Using
            bResult = iCatalog

        Catch eEx As Exception
            goLog.StopProc(, eEx)
            If gbIsIDE Then Stop
            bResult = 0

        Finally
            Cursor = Cursors.Arrow

        End Try
        CreateCatalog = bResult
    End Function

    ''' <summary>
    ''' Chooses which catalog to open: the current one, otherwise the stored CatalogID key,
    ''' otherwise the user's pick in frmCatalogs, which is also shown whenever AlwaysChooseCatalog
    ''' is set. If loading that id fails, the create-catalog dialog follows and its result is
    ''' loaded.
    ''' </summary>
    <DebuggerStepThrough()> _
    Private Sub LoadCatalog()

        Try
            goLog.StartProc("frmMain_Catalog.LoadCatalog()")

            ' Load last viewed catalog
            Dim iCatalogID As Integer = goOptions.Catalog.ID
            If iCatalogID = 0 Then
                iCatalogID = GetKeyI("CatalogID")
            End If

            If iCatalogID = 0 Or goOptions.AlwaysChooseCatalog Then
                ' Still no catalog id, show catalogs form:
                Using oCatalogs As New frmCatalogs
                    oCatalogs.ShowDialog()
                    iCatalogID = oCatalogs.CatalogID
                End Using
            End If
            ' The overload returns False only when an exception was caught; an id missing from the
            ' database still returns True, leaving an empty Catalog.
            If LoadCatalog(iCatalogID) = False Then
                LoadCatalog(CreateCatalog)
            End If

            goLog.StopProc()

        Catch eEx As Exception
            goLog.StopProc(, eEx)
            If gbIsIDE Then Stop

        End Try
    End Sub

    ''' <summary>
    ''' Makes iCatalogID the current catalog. It stops the player timer, saves the settings of the
    ''' catalog being left, reads the catalog row and its per-catalog settings stored under
    ''' Catalog.Key, and checks the password. It then rebuilds the catalog menu and loads the
    ''' matching view. It returns True unless an exception occurs.
    ''' </summary>
    Private Function LoadCatalog(ByVal iCatalogID As Integer) As Boolean
        Dim bResult As Boolean
        Try
            goLog.StartProc("frmMain_Catalog.LoadCatalog(" & CStr(iCatalogID) & ")")
            Cursor = Cursors.WaitCursor

            tmrMPC.Enabled = False
            piPlayingIndex = -1

            With goOptions
                ' Settings are saved before Catalog is replaced, so they are written for the
                ' catalog being left and not the new one.
                If .Catalog.ID > 0 Then .Save()
                .Catalog = New Catalog
                If iCatalogID > 0 Then

                    goDatabase.Parameters.Clear()
                    goDatabase.Parameters.Add("@CatalogID", iCatalogID)
                    Using dt As DataTable = goDatabase.GetDataTable("spGetCatalog", "DT")
                        If dt IsNot Nothing AndAlso dt.Rows.Count > 0 Then
                            .Catalog.ID = iCatalogID
                            .Catalog.Name = If(dt.Rows(0).Item("Label").ToString Is Nothing, "", dt.Rows(0).Item("Label").ToString)
                            .Catalog.URI = If(dt.Rows(0).Item("URI").ToString Is Nothing, "", dt.Rows(0).Item("URI").ToString)
                            ' The same "0" prefix rule applies as in LoadMovies: a null Type
                            ' becomes 0.
                            .Catalog.Type = Convert.ToInt32("0" + dt.Rows(0).Item("Type").ToString)
                            .Catalog.ExcludeSubfolders = ToBoolean(dt.Rows(0).Item("ExcludeSubfolders").ToString)
                            .Catalog.Password = If(dt.Rows(0).Item("Password").ToString Is Nothing, "", dt.Rows(0).Item("Password").ToString)

                            .Autoplay = GetKeyB("Autoplay", False, .Catalog.Key)
                            .SeriesID = GetKeyI("LastSeriesID", 0, .Catalog.Key)
                            .ShowWatched = GetKeyB("ShowWatched", False, .Catalog.Key)
                            .ShowWatchedSeries = GetKeyB("ShowWatchedSeries", False, .Catalog.Key)
                            ' Colours are stored per catalog as HTML colour strings; the second
                            ' argument of GetKey is the value used when none is stored.
                            .TrackColor = ColorTranslator.FromHtml(GetKey("TrackColor", "#F5F5F5", .Catalog.Key))
                            .PlayedColor = ColorTranslator.FromHtml(GetKey("PlayedColor", "#696969", .Catalog.Key))
                            .PlayingColor = ColorTranslator.FromHtml(GetKey("PlayingColor", "#FFFF00", .Catalog.Key))
                            .NewColor = ColorTranslator.FromHtml(GetKey("NewColor", "#00FF00", .Catalog.Key))
                        End If
                    End Using
                    ' If the password is refused, the per-catalog settings read just above stay in
                    ' goOptions, while Catalog becomes a new, empty one.
                    If .Catalog.Password.Length > 0 AndAlso gbIsDeveloper = False Then
                        ' A wrong answer (or Cancel) leaves no catalog open.
                        If InputBox("Password:", .Catalog.Name) <> .Catalog.Password Then .Catalog = New Catalog
                    End If
                Else
                    .Autoplay = False
                    .SeriesID = 0
                    .ShowWatched = False
                    .ShowWatchedSeries = False
                End If

                ' Show updated settings on toolbar
                pbFormLoading = True
                chkSeriesAutoPlay.Checked = .Autoplay
                chkShowWatched.Checked = .ShowWatched
                chkShowWatchedSeries.Checked = .ShowWatchedSeries
                pbFormLoading = False
            End With

            BuildCatalogMenu()
            Select Case goOptions.Catalog.Type
                Case CatalogTypes.Movie, CatalogTypes.RestrictedMovie
                    ' Setting the collection to Nothing makes the Load method read the new catalog
                    ' from the database and clear the remembered playing rows.
                    goMovies = Nothing
                    LoadMovies()
                Case CatalogTypes.Series, CatalogTypes.RestrictedSeries
                    goSeries = Nothing
                    LoadSeries()
                Case CatalogTypes.Other, CatalogTypes.RestrictedOther
                    LoadOther(goOptions.Catalog.URI)

                ' With no catalog, the lists, counts and watcher are switched off and the catalog
                ' button shows a grey icon.
                Case CatalogTypes.None
                    btnCatalogs.Image = My.Resources.book_grey_medium_24x24
                    btnMarkWatched.Enabled = False
                    btnOpenFolder.Enabled = False
                    btnSearch.Enabled = False
                    lvMovies.Visible = False
                    pnlSeries.Visible = False
                    lvOther.Visible = False
                    chkSeriesAutoPlay.Visible = False
                    lblMovieSeriesCount.Visible = False
                    lblEpisodesCount.Visible = False
                    chkShowWatched.Visible = False
                    poWatch.EnableRaisingEvents = False
            End Select

            goLog.StopProc("CatalogID: " & iCatalogID.ToString)
            bResult = True

        Catch eEx As Exception
            goLog.StopProc(, eEx, , False)
            If gbIsIDE Then Stop
            bResult = False

        Finally
            Cursor = Cursors.Default
            frmMain_Resize(Nothing, Nothing)

        End Try
        Return bResult
    End Function

    ''' <summary>
    ''' Rebuilds the catalog drop-down from spGetCatalogs in CatalogSortType order. There is one
    ''' item per catalog, with an icon by type and the current catalog disabled. When bWithFunctions
    ''' is set, New, Edit, Lock or Unlock, and Delete actions follow. Integer tags hold catalog ids
    ''' and string tags hold actions, which is how CatalogMenu_Click tells them apart.
    ''' </summary>
    <DebuggerStepThrough()> _
    Private Sub BuildCatalogMenu(Optional bWithFunctions As Boolean = True)
        Try
            goLog.StartProc("frmMain_Catalog.BuildCatalogMenu()")

            Cursor = Cursors.WaitCursor

            Dim mnuContext As ContextMenuStrip = New ContextMenuStrip With {.Font = New Font(btnCatalogs.Font.FontFamily, btnCatalogs.Font.Size), _
                                                                            .ImageScalingSize = New Size(24, 24), _
                                                                            .RenderMode = ToolStripRenderMode.Professional}

            mnuContext.Renderer = New ToolStripDropDownRenderer With {.TextColor = Color.LightGray}

            btnCatalogs.Text = goOptions.Catalog.Name
            Dim iCatalogCount As Integer = 0

            goDatabase.Parameters.Clear()
            ' Format "d" sends the sort enum as its number, not its name.
            goDatabase.Parameters.Add("@SortMode", goOptions.CatalogSortType.ToString("d"))
            Using dt As DataTable = goDatabase.GetDataTable("spGetCatalogs", "DT")
                If dt IsNot Nothing AndAlso dt.Rows.Count > 0 Then
                    ' iCatalogCount counts every returned row, including rows hidden by the type
                    ' filter below. It is the number that disables New Catalog at 15.
                    iCatalogCount = dt.Rows.Count
                    For Each oRow As DataRow In dt.Rows
                        ' Rows with a Type value of 4 or more are listed only when ShowRestricted
                        ' is set.
                        If (Convert.ToInt32("0" + oRow.Item("Type").ToString) < 4 OrElse goOptions.ShowRestricted) Then
                            Dim oItem As ToolStripItem = mnuContext.Items.Add(oRow.Item("Label").ToString + If(goOptions.ShowLVObjectIDs, " (" + oRow.Item("CatalogID").ToString + ")", "").ToString)
                            AddHandler oItem.Click, AddressOf CatalogMenu_Click
                            oItem.Tag = Convert.ToInt32(oRow.Item("CatalogID").ToString)
                            Select Case Convert.ToInt32("0" + oRow.Item("Type").ToString)
                                Case CatalogTypes.Movie
                                    oItem.Image = My.Resources.Catalog_Blue_24x24

                                Case CatalogTypes.Series
                                    oItem.Image = My.Resources.Catalog_Green_24x24

                                Case CatalogTypes.Other
                                    oItem.Image = My.Resources.Catalog_Yellow_24x24

                                Case CatalogTypes.RestrictedMovie
                                    oItem.Image = My.Resources.Catalog_Blue_Restricted_24x24

                                Case CatalogTypes.RestrictedSeries
                                    oItem.Image = My.Resources.Catalog_Green_Restricted_24x24

                                Case CatalogTypes.RestrictedOther
                                    oItem.Image = My.Resources.Catalog_Yellow_Restricted_24x24

                            End Select
                            ' The open catalog is shown but disabled, so choosing it cannot reload
                            ' it.
                            If ToInt(oRow.Item("CatalogID").ToString) = goOptions.Catalog.ID Then oItem.Enabled = False
                            oItem = Nothing

                        End If
                    Next

                Else
                    mnuContext.Items.Add("-- Empty --").Enabled = False

                End If
            End Using

            If bWithFunctions Then
                mnuContext.Items.Add("-")
                Dim oItem As ToolStripItem = mnuContext.Items.Add("New Catalog", My.Resources.Catalog_New_24x24, AddressOf CatalogMenu_Click)
                oItem.Tag = "NewCatalog"
                If iCatalogCount >= 15 Then
                    oItem.Enabled = False
                End If
                oItem = Nothing

                ' Edit, password and delete actions appear only when some catalog exists and one
                ' is open, because they all act on goOptions.Catalog.
                If iCatalogCount > 0 AndAlso goOptions.Catalog.ID > 0 Then
                    mnuContext.Items.Add("Edit Catalog", My.Resources.Catalog_New_24x24, AddressOf CatalogMenu_Click).Tag = "EditCatalog"
                    mnuContext.Items.Add("-")
                    If goOptions.Catalog.Password.Length > 0 Then
                        Dim oItemPW As ToolStripItem = mnuContext.Items.Add("Change Password")
                        AddHandler oItemPW.Click, AddressOf CatalogMenu_Click
                        oItemPW.Tag = "ChangePassword"
                        mnuContext.Items.Add("Unlock Catalog", My.Resources.Lock_Delete_24x24, AddressOf CatalogMenu_Click).Tag = "UnlockCatalog"
                    Else
                        mnuContext.Items.Add("Lock Catalog", My.Resources.Lock_Add_24x24, AddressOf CatalogMenu_Click).Tag = "LockCatalog"
                    End If
                    mnuContext.Items.Add("-")
                    mnuContext.Items.Add("Delete Catalog", My.Resources.Catalog_Delete_24x24, AddressOf CatalogMenu_Click).Tag = "DeleteCatalog"
                End If
            End If

            btnCatalogs.DropDown = mnuContext

            goLog.StopProc()

        Catch eEx As Exception
            goLog.StopProc(, eEx)
            If gbIsIDE Then Stop

        Finally
            Cursor = Cursors.Default

        End Try
    End Sub

    ''' <summary>
    ''' Handles both kinds of catalog menu item. An integer Tag loads that catalog, and a string Tag
    ''' runs the named action against the open catalog.
    ''' </summary>
    <DebuggerStepThrough()> _
    Private Sub CatalogMenu_Click(ByVal sender As Object, ByVal e As EventArgs)
        Try
            goLog.StartProc("frmMain_Catalog.GetCatalogMenu_Click()")

            Cursor = Cursors.WaitCursor

            Dim oItem As ToolStripItem = CType(sender, ToolStripItem)
            If oItem.Tag IsNot Nothing Then
                If TypeOf oItem.Tag Is Integer Then

                    LoadCatalog(Convert.ToInt32(oItem.Tag))

                ElseIf TypeOf oItem.Tag Is String Then
                    Select Case oItem.Tag.ToString
                        Case "NewCatalog"
                            ' A new catalog that loads is rescanned at once through a simulated
                            ' right-click, because btnRescan_MouseUp acts only on the right
                            ' button.
                            If LoadCatalog(CreateCatalog) Then
                                btnRescan_MouseUp(Nothing, New MouseEventArgs(MouseButtons.Right, 1, 1, 1, 1))
                            End If

                        Case "EditCatalog"
                            ' The URI is kept before editing so a changed folder can be detected
                            ' and rescanned.
                            Dim sCurrentURI As String = goOptions.Catalog.URI
                            ' frmCatalog receives the result of Catalog.Copy, and only a completed
                            ' dialog replaces goOptions.Catalog. A changed Key first deletes the
                            ' settings stored under the old key.
                            Using oCatalog As New frmCatalog(goOptions.Catalog.Copy)
                                oCatalog.ShowDialog()
                                If oCatalog.Result = frmCatalog.Results.Completed Then
                                    ' Did the Catalog's key change?
                                    If goOptions.Catalog.Key <> oCatalog.Catalog.Key Then
                                        ' yes so delete the old key:
                                        DeleteKey(goOptions.Catalog.Key)
                                    End If
                                    goOptions.Catalog = oCatalog.Catalog.Copy
                                    BuildCatalogMenu()
                                    ' Did the Catalog's URI Change?
                                    If sCurrentURI <> goOptions.Catalog.URI Then
                                        btnRescan_MouseUp(Nothing, New MouseEventArgs(MouseButtons.Right, 1, 1, 1, 1))
                                    End If

                                End If
                            End Using

                        ' After confirmation, the catalog is deleted with PurgeOnly 0. The stored
                        ' CatalogID is reset to "0" and the catalog's settings key removed, so the
                        ' next start does not reopen it, and LoadCatalog(0) shows the None state.
                        Case "DeleteCatalog"
                            If MessageBox.Show("Are you sure?", "Confirm", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then

                                goDatabase.Parameters.Clear()
                                goDatabase.Parameters.Add("@CatalogID", goOptions.Catalog.ID)
                                goDatabase.Parameters.Add("@PurgeOnly", 0)
                                goDatabase.Execute("spDeleteCatalog")

                                SetKey("CatalogID", "0")
                                DeleteKey(goOptions.Catalog.Key)

                                goOptions.Catalog = New Catalog
                                LoadCatalog(0)
                            End If

                        Case "ChangePassword"
                            ' An empty new password (Cancel) changes nothing.
                            If InputBox("Current password:", "Change Password") = goOptions.Catalog.Password Then
                                Dim sNewPassword As String = InputBox("New password:", "Change Password")
                                If sNewPassword <> "" Then SaveCatalogPassword(sNewPassword)
                            End If

                        ' Unlocking needs the current password and then stores "", which
                        ' BuildCatalogMenu treats as not locked.
                        Case "UnlockCatalog"
                            If InputBox("Current password:", "Unlock Catalog") = goOptions.Catalog.Password Then SaveCatalogPassword("")

                        ' Whatever is typed is stored; an empty answer or Cancel stores "", which
                        ' leaves the catalog unlocked.
                        Case "LockCatalog"
                            SaveCatalogPassword(InputBox("Password:", "Lock Catalog"))

                    End Select
                End If
            End If

            goLog.StopProc()

        Catch eEx As Exception
            goLog.StopProc(, eEx)
            If gbIsIDE Then Stop

        Finally
            Cursor = Cursors.Default

        End Try
    End Sub

    ''' <summary>
    ''' Stores sPassword on the open catalog's row ("" unlocks it) and rebuilds the menu to match.
    ''' </summary>
    Private Sub SaveCatalogPassword(sPassword As String)
        ' The query is parameterised, and the in-memory password changes only when Execute reports
        ' success. The menu is rebuilt either way, so its Lock or Unlock entry matches the stored
        ' state.
        goDatabase.Parameters.Clear()
        goDatabase.Parameters.Add("@Password", sPassword)
        goDatabase.Parameters.Add("@CatalogID", goOptions.Catalog.ID)
        If goDatabase.Execute("UPDATE Catalogs SET Password = @Password WHERE CatalogID = @CatalogID") Then goOptions.Catalog.Password = sPassword
        BuildCatalogMenu()
    End Sub

#End Region

#Region " Toolbar Clicks "

    ''' <summary>
    ''' Right button only. Movie and series catalogs are re-imported through ImportMovies or
    ''' ImportSeries, their cached collection dropped and the view reloaded; Other catalogs just
    ''' rescan the folder. The series path first clears the remembered SeriesID. A notification
    ''' confirms completion.
    ''' </summary>
    <DebuggerStepThrough()> _
    Private Sub btnRescan_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles btnRescan.MouseUp
        If e.Button = MouseButtons.Right Then
            Try
                goLog.StartProc("frmMain_Toolbar.btnRescan_MouseUp()")
                Cursor = Cursors.WaitCursor

                Select Case goOptions.Catalog.Type
                    Case CatalogTypes.Movie, CatalogTypes.RestrictedMovie
                        lvMovies.Items.Clear()
                        ImportMovies()
                        goMovies = Nothing
                        LoadMovies()

                    Case CatalogTypes.Series, CatalogTypes.RestrictedSeries
                        goOptions.SeriesID = 0
                        lvSeries.Items.Clear()
                        lvEpisodes.Items.Clear()
                        ImportSeries()
                        goSeries = Nothing
                        LoadSeries()

                    Case CatalogTypes.Other, CatalogTypes.RestrictedOther
                        LoadOther(goOptions.Catalog.URI)

                End Select

                Dim oNotification As New Normeto.Controls.NotificationManager
                oNotification.Show(Me, "Refresh Complete", 2, True)

                goLog.StopProc()

            Catch eEx As Exception
                goLog.StopProc(, eEx)
                If gbIsIDE Then Stop

            Finally
                Cursor = Cursors.Default
                frmMain_Resize(Nothing, Nothing)

            End Try
        End If
    End Sub

    ''' <summary>
    ''' Swaps the rescan icon while the pointer is over the button; MouseLeave restores the other
    ''' image.
    ''' </summary>
    <DebuggerStepThrough()> _
    Private Sub btnRescan_MouseHover(ByVal sender As Object, ByVal e As EventArgs) Handles btnRescan.MouseHover
        btnRescan.Image = My.Resources.Refresh_24x24
    End Sub

    <DebuggerStepThrough()> _
    Private Sub btnRescan_MouseLeave(ByVal sender As Object, ByVal e As EventArgs) Handles btnRescan.MouseLeave
        btnRescan.Image = My.Resources.Refresh_2_24x24
    End Sub

    ''' <summary>
    ''' Opens the folder of the selected item in whichever list is active for the catalog type and
    ''' piSeriesMode. Nothing happens when that list has no selection.
    ''' </summary>
    <DebuggerStepThrough()> _
    Private Sub btnOpenFolder_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOpenFolder.Click
        Try
            goLog.StartProc("frmMain_Toolbar.btnOpenFolder_Click()")

            Select Case goOptions.Catalog.Type
                Case CatalogTypes.Movie, CatalogTypes.RestrictedMovie
                    If lvMovies.SelectedItems.Count > 0 Then
                        ContextMenuItems_OpenFolder(goMovies(lvMovies.SelectedItems(0).sID).URI)
                    End If
                Case CatalogTypes.Series, CatalogTypes.RestrictedSeries
                    Select Case piSeriesMode
                        Case SeriesMode.Episodes
                            If lvEpisodes.SelectedItems.Count > 0 Then
                                ContextMenuItems_OpenFolder(goSeries(goOptions.sSeriesID).Episodes(lvEpisodes.SelectedItems(0).sID).URI)
                            End If
                        Case SeriesMode.Extras
                            If lvExtras.SelectedItems.Count > 0 Then
                                ContextMenuItems_OpenFolder(goSeries(goOptions.sSeriesID).Extras(lvExtras.SelectedItems(0).sID).URI)
                            End If
                    End Select
                Case CatalogTypes.Other, CatalogTypes.RestrictedOther
                    If lvOther.SelectedItems.Count > 0 Then
                        ContextMenuItems_OpenFolder(lvOther.SelectedItems(0).Tag.ToString)
                    End If
            End Select
            goLog.StopProc()

        Catch eEx As Exception
            goLog.StopProc(, eEx)
            If gbIsIDE Then Stop

        End Try
    End Sub

    ''' <summary>
    ''' Searches with the selected movie's title and year, or the selected series' title. With
    ''' nothing selected, indexing SelectedItems throws and the Catch logs it. Other catalogs do
    ''' nothing, and LoadOther disables the button for them.
    ''' </summary>
    <DebuggerStepThrough()> _
    Private Sub btnSearch_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSearch.Click
        Try
            goLog.StartProc("frmMain_Toolbar.btnSearch_Click()")

            Select Case goOptions.Catalog.Type
                Case CatalogTypes.Movie, CatalogTypes.RestrictedMovie
                    ContextMenuItems_SearchForMovie(lvMovies.SelectedItems(0).Text, lvMovies.SelectedItems(0).SubItems(1).Text)

                Case CatalogTypes.Series, CatalogTypes.RestrictedSeries
                    ContextMenuItems_SearchForMovie(lvSeries.SelectedItems(0).Text)

            End Select

            goLog.StopProc()

        Catch eEx As Exception
            goLog.StopProc(, eEx)
            If gbIsIDE Then Stop

        End Try
    End Sub

    ''' <summary>
    ''' Toggles between the episode and extras lists and sets piSeriesMode to match, which PlayFile,
    ''' btnOpenFolder and btnMarkWatched use. Autoplay is disabled for extras because PlayFile
    ''' builds its playlist only from episodes.
    ''' </summary>
    <DebuggerStepThrough()> _
    Private Sub btnExtras_Click(sender As Object, e As EventArgs) Handles btnExtras.Click
        Try
            goLog.StartProc("frmMain_Toolbar.btnOptions_Click()")
            lvEpisodes.Visible = Not lvEpisodes.Visible
            lvExtras.Visible = Not lvEpisodes.Visible
            If lvEpisodes.Visible Then
                piSeriesMode = SeriesMode.Episodes
                chkSeriesAutoPlay.Enabled = True
                lblEpisodesCount.Text = lvEpisodes.Items.Count.ToString("N0") & " Episodes"
                lvEpisodes.Focus()
            Else
                piSeriesMode = SeriesMode.Extras
                chkSeriesAutoPlay.Enabled = False
                lblEpisodesCount.Text = lvExtras.Items.Count.ToString("N0") & " Extras"
                lvExtras.Focus()
            End If
            goLog.StopProc()

        Catch eEx As Exception
            goLog.StopProc(, eEx)
            If gbIsIDE Then Stop

        End Try
    End Sub

    ''' <summary>
    ''' After the options dialog is confirmed, the catalog menu is rebuilt and the id and
    ''' column-width display settings are pushed to the movie and series lists before
    ''' LoadFormProperties runs.
    ''' </summary>
    Private Sub btnOptions_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOptions.Click
        Try
            goLog.StartProc("frmMain_Toolbar.btnOptions_Click()")

            Using oUI As New frmOptions
                If oUI.ShowDialog(Me) = DialogResult.OK Then
                    BuildCatalogMenu()

                    lvMovies.ShowID = oUI.LVShowIDs
                    lvMovies.ShowColumnWidths = oUI.LVShowColumnWidths

                    lvSeries.ShowID = oUI.LVShowIDs
                    lvSeries.ShowColumnWidths = oUI.LVShowColumnWidths

                    lvEpisodes.ShowID = oUI.LVShowIDs
                    lvEpisodes.ShowColumnWidths = oUI.LVShowColumnWidths

                    lvExtras.ShowID = oUI.LVShowIDs
                    lvExtras.ShowColumnWidths = oUI.LVShowColumnWidths

                    LoadFormProperties()

                End If
            End Using

            goLog.StopProc()

        Catch eEx As Exception
            goLog.StopProc(, eEx)
            If gbIsIDE Then Stop

        End Try
    End Sub

    ''' <summary>
    ''' Stores the autoplay choice in goOptions, unless the change comes from LoadCatalog setting
    ''' the checkbox during loading.
    ''' </summary>
    <DebuggerStepThrough()> _
    Private Sub chkSeriesAutoPlay_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkSeriesAutoPlay.CheckedChanged
        If pbFormLoading = False Then
            Try
                goLog.StartProc("frmMain_Toolbar.chkSeriesAutoPlay_CheckedChanged()")
                goOptions.Autoplay = chkSeriesAutoPlay.Checked
                goLog.StopProc("Autoplay=" & Convert.ToByte(goOptions.Autoplay).ToString)
            Catch eEx As Exception
                goLog.StopProc(, eEx)
                If gbIsIDE Then Stop

            End Try
        End If
    End Sub

    ''' <summary>
    ''' Stores the new ShowWatched value and redraws the current view. LoadMovies keeps the loaded
    ''' goMovies, and LoadSeries keeps goSeries and reopens the remembered series, so the filter
    ''' changes without reading the database.
    ''' </summary>
    <DebuggerStepThrough()> _
    Private Sub chkShowWatched_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkShowWatched.CheckedChanged
        If pbFormLoading = False Then
            Try
                goLog.StartProc("frmMain_Toolbar.chkShowWatched_CheckedChanged()")
                goOptions.ShowWatched = chkShowWatched.Checked
                Select Case goOptions.Catalog.Type
                    Case CatalogTypes.Movie, CatalogTypes.RestrictedMovie
                        LoadMovies()
                    Case CatalogTypes.Series, CatalogTypes.RestrictedSeries
                        LoadSeries()
                End Select
                goLog.StopProc("ShowWatched=" & goOptions.ShowWatched.ToString)
            Catch eEx As Exception
                goLog.StopProc(, eEx)
                If gbIsIDE Then Stop

            End Try
        End If
    End Sub

    ''' <summary>
    ''' Stores the ShowWatchedSeries value and redraws the current view; LoadSeries reads this
    ''' setting when it fills lvSeries.
    ''' </summary>
    <DebuggerStepThrough()> _
    Private Sub chkShowWatchedSeries_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkShowWatchedSeries.CheckedChanged
        If pbFormLoading = False Then
            Try
                goLog.StartProc("frmMain_Toolbar.chkShowWatchedSeries_CheckedChanged()")
                goOptions.ShowWatchedSeries = chkShowWatchedSeries.Checked
                Select Case goOptions.Catalog.Type
                    Case CatalogTypes.Movie, CatalogTypes.RestrictedMovie
                        LoadMovies()
                    Case CatalogTypes.Series, CatalogTypes.RestrictedSeries
                        LoadSeries()
                End Select
                goLog.StopProc("SeriesShowWatched=" & goOptions.ShowWatchedSeries.ToString)
            Catch eEx As Exception
                goLog.StopProc(, eEx)
                If gbIsIDE Then Stop

            End Try
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Opens the file manager at sPath through Utility.OpenExplorerToFile; any failure is only
    ''' logged.
    ''' </summary>
    <DebuggerStepThrough()> _
    Private Sub ContextMenuItems_OpenFolder(ByVal sPath As String)

        Try
            goLog.StartProc("frmMain_Toolbar.ContextMenuItems_OpenFolder(" & sPath & ")")

            With New Utility
                .OpenExplorerToFile(sPath)
            End With
            goLog.StopProc()

        Catch eEx As Exception
            goLog.StopProc(, eEx)

            If gbIsIDE Then Stop

        End Try
    End Sub

    ''' <summary>
    ''' MovieSearchURL is a template. Literal "+" signs are escaped to %2B first, then [MOVIE] and
    ''' [YEAR] are filled in and spaces become "+". For example, "search?q=[MOVIE] [YEAR]" with
    ''' title "Big Fish" and no year gives "search?q=Big+Fish+". A "+" inside the title stays
    ''' literal because escaping happens before insertion. An empty template does nothing.
    ''' </summary>
    <DebuggerStepThrough()> _
    Private Sub ContextMenuItems_SearchForMovie(ByVal sTitle As String, Optional ByVal sYear As String = "")

        Try
            goLog.StartProc("frmMain_Toolbar.ContextMenuItems_SearchForMovie(" & sTitle & "," & sYear & ")")

            If goOptions.MovieSearchURL.Length > 0 Then
                Dim sPath As String = goOptions.MovieSearchURL.Replace("+", "%2B").Replace("[MOVIE]", sTitle).Replace("[YEAR]", sYear).Replace(" ", "+")
                goLog.Post("Search string", sPath)

                Using p As New Process()
                    p.StartInfo.FileName = sPath
                    ' Mono can't shell-open a URL; xdg-open hands it to the default browser there.
                    If Environment.OSVersion.Platform = PlatformID.Unix Then
                        p.StartInfo.FileName = "xdg-open"
                        p.StartInfo.Arguments = """" & sPath & """"
                    End If
                    p.StartInfo.WindowStyle = ProcessWindowStyle.Normal
                    p.Start()
                End Using
            End If
            goLog.StopProc()

        Catch eEx As Exception
            goLog.StopProc(, eEx)

            If gbIsIDE Then Stop

        End Try
    End Sub

    ''' <summary>
    ''' A left click toggles watched on the selection in the active list. Any other button resets
    ''' watched flags through spResetWatched for the whole catalog (movies), or for the current
    ''' series' episodes or extras, then reloads. For Other catalogs neither branch does anything.
    ''' </summary>
    Private Sub btnMarkWatched_MouseUp(sender As Object, e As MouseEventArgs) Handles btnMarkWatched.MouseUp
        Try
            goLog.StartProc("frmMain_Toolbar.btnMarkWatched_MouseUp()")

            If e.Button = MouseButtons.Left Then
                Select Case goOptions.Catalog.Type
                    Case CatalogTypes.Movie, CatalogTypes.RestrictedMovie
                        lvMoviesContextMenuItems_MarkAsWatched()
                    Case CatalogTypes.Series, CatalogTypes.RestrictedSeries
                        Select Case piSeriesMode
                            Case SeriesMode.Episodes
                                lvEpisodesContextMenuItems_MarkAsWatched()
                            Case SeriesMode.Extras
                                lvExtrasContextMenuItems_MarkAsWatched()
                        End Select
                End Select
            Else
                Select Case goOptions.Catalog.Type
                    Case CatalogTypes.Movie, CatalogTypes.RestrictedMovie
                        goDatabase.Parameters.Add("@Movies", 1)
                        goDatabase.Parameters.Add("@CatalogID", goOptions.Catalog.ID)
                        goDatabase.Execute("spResetWatched")
                        goMovies = Nothing
                        LoadMovies()

                    Case CatalogTypes.Series, CatalogTypes.RestrictedSeries
                        Select Case piSeriesMode
                            Case SeriesMode.Episodes
                                goDatabase.Parameters.Add("@Series", 1)
                                goDatabase.Parameters.Add("@SeriesID", goOptions.SeriesID)
                                goDatabase.Execute("spResetWatched")
                                goSeries = Nothing
                                LoadSeries()

                            Case SeriesMode.Extras
                                goDatabase.Parameters.Add("@Extras", 1)
                                goDatabase.Parameters.Add("@SeriesID", goOptions.SeriesID)
                                goDatabase.Execute("spResetWatched")
                                goSeries(goOptions.sSeriesID).Extras = Nothing
                                LoadExtras(goOptions.sSeriesID)
                        End Select

                    Case CatalogTypes.Other, CatalogTypes.RestrictedOther

                End Select
            End If
            goLog.StopProc()

        Catch eEx As Exception
            goLog.StopProc(, eEx)

            If gbIsIDE Then Stop

        End Try
    End Sub

#Region " frmMain_Form.vb "

    ''' <summary>
    ''' Ctrl+Down or Ctrl+NumPad2 opens the catalog drop-down from the keyboard.
    ''' </summary>
    <DebuggerStepThrough()> _
    Private Sub frmMain_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Me.KeyUp
        If e.Control Then
            If e.KeyCode = Keys.Down OrElse e.KeyCode = Keys.NumPad2 Then
                btnCatalogs.ShowDropDown()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Skipped during form loading. The Year and Season columns are sized to their header text plus
    ''' 6 pixels, and each title column fills the remaining client width. Single-column lists simply
    ''' take the full width.
    ''' </summary>
    <DebuggerStepThrough()> _
    Private Sub frmMain_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        If pbFormLoading = False Then
            Try
                lvMovies.Columns(1).Width = TextRenderer.MeasureText(lvMovies.Columns(1).Text, lvMovies.Font).Width + 6
                lvMovies.Columns(0).Width = lvMovies.ClientSize.Width - lvMovies.Columns(1).Width
                lvSeries.Columns(0).Width = lvSeries.ClientSize.Width
                lvEpisodes.Columns(1).Width = TextRenderer.MeasureText(lvEpisodes.Columns(1).Text, lvEpisodes.Font).Width + 6
                lvEpisodes.Columns(0).Width = lvEpisodes.ClientSize.Width - lvEpisodes.Columns(1).Width
                lvExtras.Columns(0).Width = lvExtras.ClientSize.Width
                lvOther.Columns(0).Width = lvOther.ClientSize.Width
            Catch eEx As Exception
                goLog.StartStopProc("frmMain.frmMain_Paint()", , eEx)
                If gbIsIDE Then Stop
            End Try

        End If
    End Sub

    ''' <summary>
    ''' On close, the watched list is exported, and the watcher is stopped before being disposed so
    ''' no late event reaches the closing form.
    ''' </summary>
    <DebuggerStepThrough()> _
    Private Sub frmMain_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Try
            goLog.StartProc(String.Format("frmMain.frmMain_FormClosing({0})", e.CloseReason.ToString))
            ' Export the watched list
            ExportWatchedList(False)

            poWatch.EnableRaisingEvents = False
            poWatch.Dispose()
            goLog.StopProc()

        Catch eEx As Exception
            goLog.StopProc(, eEx)
            If gbIsIDE Then Stop

        End Try
    End Sub

#End Region

#End Region

    ''' <summary>
    ''' Stores the sort choice and rescans the folder, which reorders the list by write time or by
    ''' name.
    ''' </summary>
    Private Sub chkOtherOrderByDate_CheckedChanged(sender As Object, e As EventArgs) Handles chkOtherOrderByDate.CheckedChanged
        If Not pbFormLoading Then
            goOptions.OtherOrderByDate = chkOtherOrderByDate.Checked
            LoadOther(goOptions.Catalog.URI)
        End If
    End Sub

End Class
