' A form that searches the TMDB class for a movie by title and optional year, lists the matches,
' shows details and cast for a clicked match, and saves the chosen details against the movie held
' in piMovieID. Constructors or properties fill the search and year boxes, and Form_Load then runs
' Search, which fires cmdSearch_Click. LoadSearch fills the results list. A click fetches details
' and downloads a poster. Save reuses or refetches those details, moves the poster to a permanent
' name, stores metadata, assigns it into goMovies and closes the form. On close, every path
' collected in poImages is deleted if it still exists.
Option Explicit On
Option Strict On
Option Infer Off
Imports Normeto.Debugging
Imports System.IO


Public Class frmTMDBSearch : Inherits Normeto.Inherits.Forms.FormBase

#Region "Class variables"
    ''' <summary>
    ''' Key used at save time, both as MovieDetails.MovieID and, as text, as the goMovies index.
    ''' </summary>
    Private piMovieID As Integer = 0
    Private piYear As Integer = 0
    Private psQuery As String = ""
    ''' <summary>
    ''' Details of the last clicked or saved result; cmdSave_Click reuses them only when their
    ''' TMDBID matches the selected row.
    ''' </summary>
    Private poMovie As MovieDetails
    ''' <summary>
    ''' Paths returned by DownloadImage; one is appended per click or refetch, and all are deleted
    ''' in FormClosed.
    ''' </summary>
    Private poImages As New List(Of String)
#End Region

#Region "Properties"
    Public Property MovieID As Integer
        Get
            Return piMovieID
        End Get
        Set(value As Integer)
            piMovieID = value
        End Set
    End Property

    Public Property Year As Integer
        Get
            Return piYear
        End Get
        Set(value As Integer)
            piYear = value
            ' The setter writes the box because cmdSearch_Click reparses the year from txtYear,
            ' not from piYear; a year of 0 shows as "0" and parses back to 0.
            txtYear.Text = piYear.ToString
        End Set
    End Property

    Public Property Query As String
        Get
            Return psQuery
        End Get
        Set(value As String)
            psQuery = value
            txtSearch.Text = psQuery
        End Set
    End Property
#End Region

#Region "Class constructors"
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
    End Sub

    Public Sub New(ByVal iMovieID As Integer)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        piMovieID = iMovieID
    End Sub

    Public Sub New(ByVal iMovieID As Integer, ByVal sQuery As String)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        piMovieID = iMovieID
        ' Only the text box is set here; psQuery stays empty until cmdSearch_Click copies it from
        ' txtSearch.
        txtSearch.Text = sQuery
    End Sub

    Public Sub New(ByVal iMovieID As Integer, ByVal sQuery As String, ByVal iYear As Integer)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        piMovieID = iMovieID
        piYear = iYear
        psQuery = sQuery
        txtSearch.Text = psQuery
        txtYear.Text = piYear.ToString
    End Sub
#End Region

#Region "Class methods"
    ''' <summary>
    ''' The handler ignores its arguments, so Nothing is passed. Because it is Async Sub, Search
    ''' returns before the results are loaded.
    ''' </summary>
    Public Sub Search()
        If txtSearch.Text.Length > 0 Then
            cmdSearch_Click(Nothing, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' The detail panes are cleared so details of an earlier selection never sit beside a new
    ''' result list. The row text is the TMDBID, which the click and save handlers parse back with
    ''' CInt.
    ''' </summary>
    Public Sub LoadSearch(ByVal oSearch As MovieSearch)
        lvResults.Items.Clear()
        lblTitle.Text = ""
        lblYear.Text = ""
        imgPoster.Image = Nothing
        txtOverview.Text = ""
        lvCast.Items.Clear()

        For Each oResult As MovieSearchResult In oSearch.Results
            With lvResults.Items.Add(oResult.TMDBID.ToString)
                .SubItems.Add(oResult.Title)
                .SubItems.Add(oResult.Year.ToString)
                .SubItems.Add(oResult.Overview)
            End With
        Next
    End Sub
#End Region

#Region "Form events"
    Private Sub Form_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            goLog.StartProc("frmTMDBSearch.Form_Load()")

            ' Columns are added only when none exist, in the same order as the subitems added
            ' below.
            If lvResults.Columns.Count = 0 Then
                lvResults.Columns.Add("TMDBID")
                lvResults.Columns.Add("Title")
                lvResults.Columns.Add("Year")
                lvResults.Columns.Add("Overview")
                Me.AddSavedListview(lvResults)
            End If

            If lvCast.Columns.Count = 0 Then
                lvCast.Columns.Add("TMDBID")
                lvCast.Columns.Add("Name")
                lvCast.Columns.Add("Character")
                Me.AddSavedListview(lvCast)
            End If

            Search()
            goLog.StopProc()
        Catch oErr As Exception
            goLog.StopProc(oError:=oErr)
            If gbIsIDE Then Stop
        End Try
    End Sub

    Private Async Sub lvResults_MouseClick(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles lvResults.MouseClick
        Try
            goLog.StartProc("frmTMDBSearch.lvResults_MouseClick()")
            Dim oTMDB As New TMDB

            ' A non-numeric row text or an empty selection throws here and is caught below.
            poMovie = Await oTMDB.GetMovieDetails(CInt(lvResults.SelectedItems(0).Text))
            lblTitle.Text = poMovie.Title
            lblYear.Text = poMovie.Year.ToString
            txtOverview.Text = poMovie.Overview

            poImages.Add(oTMDB.DownloadImage(poMovie.PosterURL))
            ' Reading the newest path shows the poster just downloaded for this click.
            imgPoster.Image = GetCopyImage(poImages(poImages.Count - 1))

            lvCast.Items.Clear()
            For Each oMovieCast As MovieCast In poMovie.Cast
                With lvCast.Items.Add(oMovieCast.TMDBID.ToString)
                    .SubItems.Add(oMovieCast.Name)
                    .SubItems.Add(oMovieCast.Character)
                    .SubItems.Add(oMovieCast.zOrder.ToString)
                    .SubItems.Add(oMovieCast.PicturePath)
                    .SubItems.Add(oMovieCast.PictureURL)
                End With
            Next

            goLog.StopProc()
        Catch oErr As Exception
            goLog.StopProc(oError:=oErr)
            If gbIsIDE Then Stop
        End Try
    End Sub

    Private Function GetCopyImage(ByVal sFilename As String) As Image
        Try
            ' Image.FromFile keeps the file open until disposed. Copying into a new Bitmap and
            ' disposing the original frees the file, so it can later be moved or deleted.
            Using oImage As Image = Image.FromFile(sFilename)
                Return New Bitmap(oImage)
            End Using
        Catch oErr As Exception
            goLog.StartStopProc("frmTMDBSearch.GetCopyImage()", oError:=oErr)
            If gbIsIDE Then Stop
            Return Nothing
        End Try
    End Function

    Private Async Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        Try
            goLog.StartProc("frmTMDBSearch.cmdSave_Click()")
            If lvResults.SelectedItems.Count > 0 Then
                Dim oTMDB As New TMDB

                ' The comparison is on text because the row holds the TMDBID as a string.
                If poMovie Is Nothing OrElse poMovie.TMDBID.ToString <> lvResults.SelectedItems(0).Text Then
                    poMovie = Await oTMDB.GetMovieDetails(CInt(lvResults.SelectedItems(0).Text))
                    poImages.Add(oTMDB.DownloadImage(poMovie.PosterURL))
                End If

                poMovie.MovieID = piMovieID
                ' Rename the poster download filename to a more usful one
                If File.Exists(oTMDB.DataPath & poMovie.PosterURL) Then
                    ' For TMDBID 603 this gives DataPath & "603_Poster.jpg", since an enum's
                    ' ToString yields its member name.
                    poMovie.PosterPath = $"{oTMDB.DataPath}{poMovie.TMDBID}_{TMDB.ImageTypes.Poster.ToString}.jpg"
                    ' An existing file with the target name is kept, and the downloaded poster
                    ' stays under its old name.
                    If Not File.Exists(poMovie.PosterPath) Then
                        File.Move(oTMDB.DataPath & poMovie.PosterURL, poMovie.PosterPath)
                    End If
                End If

                oTMDB.DownloadMovieImages(poMovie, False)
                oTMDB.DownloadCastImages(poMovie.Cast, False)
                oTMDB.SaveTMDBMetadata(poMovie)

                ' This throws if goMovies has no entry for piMovieID; the catch then skips Close
                ' and the form stays open.
                goMovies(piMovieID.ToString).TMDB = poMovie
            End If
            goLog.StopProc()
            ' This runs even with no selection, so Save without a selection simply closes. Closing
            ' raises FormClosed, which does the cleanup.
            Me.Close()
        Catch oErr As Exception
            goLog.StopProc(oError:=oErr)
            If gbIsIDE Then Stop
        End Try
    End Sub

    Private Sub frmTMDBSearch_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Try
            goLog.StartProc("frmTMDBSearch.frmTMDBSearch_FormClosed()")
            For Each sImageFile As String In poImages
                ' Each file has its own Try, so one failed delete doesn't stop the rest.
                Try
                    If File.Exists(sImageFile) Then
                        File.Delete(sImageFile)
                    End If
                Catch oErr As Exception
                    goLog.StartStopProc("frmTMDBSearch.frmTMDBSearch_FormClosed()", oError:=oErr)
                    If gbIsIDE Then Stop
                End Try
            Next

            goLog.StopProc()
        Catch oErr As Exception
            goLog.StopProc(oError:=oErr)
            If gbIsIDE Then Stop
        End Try
    End Sub

#End Region
#Region "Form controls"
    Private Async Sub cmdSearch_Click(sender As Object, e As EventArgs) Handles cmdSearch.Click
        Try
            goLog.StartProc("frmTMDBSearch.cmdSearch_Click()")
            psQuery = txtSearch.Text
            If txtYear.TextLength > 0 Then
                ' On a failed parse TryParse sets piYear to 0, so "19x9" searches the same as an
                ' empty box.
                Integer.TryParse(txtYear.Text, piYear)
            Else
                piYear = 0
            End If
            LoadSearch(Await New TMDB().SearchForMovie(psQuery, piYear))
            goLog.StopProc()
        Catch oErr As Exception
            goLog.StopProc(oError:=oErr)
            If gbIsIDE Then Stop
        End Try
    End Sub
#End Region

End Class
