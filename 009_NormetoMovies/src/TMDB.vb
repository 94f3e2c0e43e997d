' Fetches movie search results and movie details from the TMDB web API, caches the JSON and images
' as files under a data path, and writes the metadata to the database through stored procedures.
' Settings are read from the registry when an instance is created. The data path and image root
' are joined to file names and URL fragments by plain concatenation, so both must end with a
' separator. DownloadMovieImages and DownloadCastImages fill the local path properties that
' SaveTMDBMetadata then stores. ExportJSONSync and ImportJSONSync move the same metadata in and
' out of a single JSON file.
Imports Normeto.Debugging.DevTools
Imports System
Imports System.Data
Imports System.IO
Imports System.Net
Imports Normeto.Database
Imports Normeto.Debugging
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports System.Threading.Tasks
Imports System.Net.Http
Imports System.Web

Public Class TMDB
    ''' <summary>
    ''' Set to True here and not changed inside this class; when False, searches and detail lookups
    ''' read fixed cache files instead of calling the API.
    ''' </summary>
    Private pbOnline As Boolean = True
    ''' <summary>
    ''' Each setting is read once per instance from the TMDB registry section, with the second
    ''' argument as the fallback value.
    ''' </summary>
    Private psDataPath As String = Registry.GetKey("DataPath", "", "TMDB", BaseKeys.Application)
    Private psAPIKey As String = Registry.GetKey("APIKey", "", "TMDB", BaseKeys.Application)
    Private psAPISearchRoot As String = Registry.GetKey("APISearchRoot", "https://api.themoviedb.org/3/search/movie?", "TMDB", BaseKeys.Application)
    Private psAPIMovieRoot As String = Registry.GetKey("APIMovieRoot", "https://api.themoviedb.org/3/movie/", "TMDB", BaseKeys.Application)
    Private psImageRoot As String = Registry.GetKey("ImageRoot", "http://image.tmdb.org/t/p/original/", "TMDB", BaseKeys.Application)
    ''' <summary>
    ''' When True, no HTTP request is made: SearchForMovie returns Nothing, and GetMovieDetails
    ''' returns only what is already cached on disk.
    ''' </summary>
    Private pbCacheOnly As Boolean = False
    ReadOnly Property DataPath() As String
        Get
            DataPath = psDataPath
        End Get
    End Property
    Property CacheOnly() As Boolean
        Get
            CacheOnly = pbCacheOnly
        End Get
        Set(value As Boolean)
            pbCacheOnly = value
        End Set
    End Property

    ''' <summary>
    ''' Enum names, not their numbers, end up in cache file names via ToString, so renaming a member
    ''' changes which file an image is looked up under; for example, id 603 with Poster gives
    ''' 603_Poster.jpg.
    ''' </summary>
    Public Enum ImageTypes
        None = 0
        Poster = 1
        Backdrop = 2
        Actor = 3
    End Enum

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Replaces the registry data path for this instance; the field initializers have already run,
    ''' so the other settings still come from the registry.
    ''' </summary>
    Public Sub New(sDataPath As String)
        'Set the cache path
        psDataPath = sDataPath
    End Sub

    ''' <summary>
    ''' Saves an image under its own relative TMDB path inside the data path and returns that local
    ''' path, or an empty string on error; an empty or Nothing source downloads nothing and also
    ''' returns an empty string.
    ''' </summary>
    Public Function DownloadImage(sSource As String, Optional bOverwrite As Boolean = False) As String
        Try
            goLog.StartProc(String.Format("TMDB.DownloadImage({0},{1})", sSource, bOverwrite))

            Dim sTarget As String = ""

            If sSource IsNot Nothing AndAlso sSource.Length > 0 Then
                ' The leading slash is stripped for both target and URL, so a source of /abc.jpg
                ' becomes data path plus abc.jpg locally and image root plus abc.jpg remotely.
                sTarget = String.Format("{0}{1}", psDataPath, sSource.TrimStart("/"c))
                sSource = psImageRoot & sSource.TrimStart("/"c)

                ' An existing file is reused unless bOverwrite is set; the returned path is the
                ' same either way.
                If bOverwrite OrElse Not System.IO.File.Exists(sTarget) Then
                    Using oClient As WebClient = New System.Net.WebClient
                        ' TLS 1.2 is set process-wide before each download, since
                        ' ServicePointManager settings are global rather than per client.
                        ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Tls12
                        oClient.DownloadFile(sSource, sTarget)
                    End Using
                End If
            End If

            goLog.StopProc("", Nothing, ErrorState.None, True)
            Return sTarget
        Catch ex As Exception
            goLog.StopProc("", ex, ErrorState.None, True)
            ' Stop breaks into the debugger only when running under the IDE; otherwise the error
            ' is just logged and the empty result returned.
            If gbIsIDE Then Stop
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Works like the other overload but names the file by TMDB id and image type instead of by
    ''' source path, so id 603 with Backdrop always maps to 603_Backdrop.jpg whatever the URL is.
    ''' </summary>
    Public Function DownloadImage(sSource As String, iTMDBID As Integer, eType As ImageTypes, Optional bOverwrite As Boolean = False) As String
        Try
            goLog.StartProc(String.Format("TMDB.DownloadImage({0},{1},{2},{3})", sSource, iTMDBID, eType, bOverwrite))

            Dim sTarget As String = ""

            If sSource IsNot Nothing AndAlso sSource.Length > 0 Then
                sTarget = String.Format("{0}{1}_{2}.jpg", psDataPath, iTMDBID, eType.ToString)
                sSource = psImageRoot & sSource.TrimStart("/"c)

                If bOverwrite OrElse Not System.IO.File.Exists(sTarget) Then
                    Using oClient As WebClient = New System.Net.WebClient
                        ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Tls12
                        oClient.DownloadFile(sSource, sTarget)
                    End Using
                End If
            End If

            goLog.StopProc("", Nothing, ErrorState.None, True)
            Return sTarget
        Catch ex As Exception
            goLog.StopProc("", ex, ErrorState.None, True)
            If gbIsIDE Then Stop
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Fills BackdropPath and PosterPath on the movie, trying three sources in order: an id-named
    ''' file already in the data path, a file saved under the raw URL name that gets renamed, and
    ''' finally a download. Returns False if any step throws, keeping whatever paths were set before
    ''' the failure.
    ''' </summary>
    Public Function DownloadMovieImages(oMovie As MovieDetails, Optional bOverwrite As Boolean = False) As Boolean
        Try
            goLog.StartProc(String.Format("TMDB.DownloadMovieImages(oMovie,{0})", bOverwrite))

            Dim sBackdropPath As String = String.Format("{0}{1}_{2}.jpg", psDataPath, oMovie.TMDBID, ImageTypes.Backdrop.ToString)
            Dim sPosterPath As String = String.Format("{0}{1}_{2}.jpg", psDataPath, oMovie.TMDBID, ImageTypes.Poster.ToString)

            Dim bDownloadBackdrop As Boolean = (Not oMovie.BackdropURL Is Nothing AndAlso oMovie.BackdropURL.Length > 0)
            Dim bDownloadPoster As Boolean = (Not oMovie.PosterURL Is Nothing AndAlso oMovie.PosterURL.Length > 0)

            ' Without bOverwrite, an existing id-named file wins and blocks both the rename and
            ' the download below.
            If IO.File.Exists(sBackdropPath) AndAlso Not bOverwrite Then
                oMovie.BackdropPath = sBackdropPath
                bDownloadBackdrop = False
            End If

            If IO.File.Exists(sPosterPath) AndAlso Not bOverwrite Then
                oMovie.PosterPath = sPosterPath
                bDownloadPoster = False
            End If

            If bDownloadBackdrop OrElse bDownloadPoster Then
                ' A file cached under the URL name is moved, not copied, so it no longer exists
                ' under its old name; the URL is concatenated as is, without stripping a leading
                ' slash.
                If bDownloadBackdrop AndAlso Not IO.File.Exists(sBackdropPath) AndAlso IO.File.Exists(psDataPath & oMovie.BackdropURL) Then
                    IO.File.Move(psDataPath & oMovie.BackdropURL, sBackdropPath)
                    oMovie.BackdropPath = sBackdropPath
                    bDownloadBackdrop = False
                End If
                If bDownloadPoster AndAlso Not IO.File.Exists(sPosterPath) AndAlso IO.File.Exists(psDataPath & oMovie.PosterURL) Then
                    IO.File.Move(psDataPath & oMovie.PosterURL, sPosterPath)
                    oMovie.PosterPath = sPosterPath
                    bDownloadPoster = False
                End If

                Using oClient As WebClient = New System.Net.WebClient
                    ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Tls12
                    If bDownloadBackdrop Then
                        ' Only reached for an image with a non-empty URL that neither the
                        ' existing-file check nor the rename resolved.
                        oClient.DownloadFile(psImageRoot & oMovie.BackdropURL, sBackdropPath)
                        oMovie.BackdropPath = sBackdropPath
                    End If
                    If bDownloadPoster Then
                        oClient.DownloadFile(psImageRoot & oMovie.PosterURL, sPosterPath)
                        oMovie.PosterPath = sPosterPath
                    End If
                End Using
            End If

            goLog.StopProc("", Nothing, ErrorState.None, True)
            Return True
        Catch ex As Exception
            goLog.StopProc("", ex, ErrorState.None, True)
            If gbIsIDE Then Stop
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Convenience wrapper for a single cast member; it never overwrites existing pictures.
    ''' </summary>
    Public Function DownloadCastImages(oCast As MovieCast) As Boolean
        Dim oCasts As List(Of MovieCast) = New List(Of MovieCast)
        oCasts.Add(oCast)
        Return DownloadCastImages(oCasts, False)
    End Function

    ''' <summary>
    ''' Gives each cast member that has a picture URL the id-named Actor file path, downloading the
    ''' picture if it is missing or when bOverwrite is set. One WebClient serves the whole list; an
    ''' exception stops the loop, so later members keep their old PicturePath and the result is
    ''' False.
    ''' </summary>
    Public Function DownloadCastImages(oCasts As List(Of MovieCast), Optional bOverwrite As Boolean = False) As Boolean
        Try
            goLog.StartProc(String.Format("TMDB.DownloadCastImages(oCast,{0})", bOverwrite))

            Using oClient As WebClient = New System.Net.WebClient
                ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Tls12
                For Each oCast As MovieCast In oCasts
                    If Not oCast.PictureURL Is Nothing AndAlso oCast.PictureURL.Length > 0 Then

                        Dim sCastPictureURL As String = psImageRoot & oCast.PictureURL
                        Dim sCastPicturePath As String = String.Format("{0}{1}_{2}.jpg", psDataPath, oCast.TMDBID, ImageTypes.Actor.ToString)

                        If Not IO.File.Exists(sCastPicturePath) OrElse bOverwrite Then
                            oClient.DownloadFile(sCastPictureURL, sCastPicturePath)
                        End If

                        ' Set even when the download was skipped, because the existing file is the
                        ' one wanted.
                        oCast.PicturePath = sCastPicturePath
                    End If
                Next
            End Using

            goLog.StopProc("", Nothing, ErrorState.None, True)
            Return True
        Catch ex As Exception
            goLog.StopProc("", ex, ErrorState.None, True)
            If gbIsIDE Then Stop
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Saves the movie row and then one row per cast member, all keyed by MovieID, filling the
    ''' parameters afresh before each stored procedure call. Errors are logged and not rethrown, so
    ''' a failure partway through the cast leaves the earlier rows saved and the caller is not told.
    ''' </summary>
    Public Sub SaveTMDBMetadata(oMovieDetails As MovieDetails)
        Try
            goLog.StartProc("TMDB.SaveTMDBMetadata(oMovieDetails)")

            With goDatabase.Parameters
                .Add("@MovieID", oMovieDetails.MovieID)
                .Add("@TMDBID", oMovieDetails.TMDBID)
                .Add("@Title", oMovieDetails.Title)
                .Add("@Year", oMovieDetails.Year)
                .Add("@Duration", oMovieDetails.Duration)
                .Add("@Overview", oMovieDetails.Overview)
                .Add("@PosterPath", oMovieDetails.PosterPath)
                .Add("@BackdropPath", oMovieDetails.BackdropPath)
                .Add("@PosterURL", oMovieDetails.PosterURL)
                .Add("@BackdropURL", oMovieDetails.BackdropURL)
            End With

            goDatabase.Execute("TMDB.spSaveMovie")

            ' Cast is iterated directly; if it is Nothing, the Catch is reached after the movie
            ' row has already been written.
            For Each oCast As MovieCast In oMovieDetails.Cast
                With goDatabase.Parameters
                    .Add("@MovieID", oMovieDetails.MovieID)
                    .Add("@TMDBID", oCast.TMDBID)
                    .Add("@Name", oCast.Name)
                    .Add("@Character", oCast.Character)
                    .Add("@zOrder", oCast.zOrder)
                    .Add("@PicturePath", oCast.PicturePath)
                    .Add("@PictureURL", oCast.PictureURL)
                End With

                goDatabase.Execute("TMDB.spSaveMovieCast")
            Next

            goLog.StopProc("", Nothing, ErrorState.None, True)
        Catch ex As Exception
            goLog.StopProc("", ex, ErrorState.None, True)
            If gbIsIDE Then Stop
        End Try
    End Sub

    ''' <summary>
    ''' Performs the same two-stage save as the other overload, but for records loaded from a sync
    ''' file, keyed by the record's URI through the ByURI procedures instead of by MovieID.
    ''' </summary>
    Public Sub SaveTMDBMetadata(ojsonMovieSync As jsonMovieSync)
        Try
            goLog.StartProc("TMDB.SaveTMDBMetadata(ojsonMovieSync)")

            With goDatabase.Parameters
                .Add("@URI", ojsonMovieSync.uri)
                .Add("@TMDBID", ojsonMovieSync.id)
                .Add("@Title", ojsonMovieSync.title)
                .Add("@Year", ojsonMovieSync.year)
                .Add("@Duration", ojsonMovieSync.runtime)
                .Add("@Overview", ojsonMovieSync.overview)
                .Add("@PosterPath", ojsonMovieSync.poster_path)
                .Add("@BackdropPath", ojsonMovieSync.backdrop_path)
                .Add("@PosterURL", ojsonMovieSync.poster_url)
                .Add("@BackdropURL", ojsonMovieSync.backdrop_url)
            End With

            goDatabase.Execute("TMDB.spSaveMovieByURI")

            ' Each cast entry's order from the JSON is stored as zOrder, and every row carries the
            ' parent movie's URI.
            For Each ojsonCast As jsonCastSync In ojsonMovieSync.cast
                With goDatabase.Parameters
                    .Add("@URI", ojsonMovieSync.uri)
                    .Add("@TMDBID", ojsonCast.id)
                    .Add("@Name", ojsonCast.name)
                    .Add("@Character", ojsonCast.character)
                    .Add("@PicturePath", ojsonCast.picture_path)
                    .Add("@PictureURL", ojsonCast.picture_url)
                    .Add("@zOrder", ojsonCast.order)
                End With

                goDatabase.Execute("TMDB.spSaveMovieCastByURI")
            Next

            goLog.StopProc("", Nothing, ErrorState.None, True)
        Catch ex As Exception
            goLog.StopProc("", ex, ErrorState.None, True)
            If gbIsIDE Then Stop
        End Try
    End Sub

    ''' <summary>
    ''' Writes the whole list as indented JSON, by default to TableExport.json in the data path,
    ''' replacing any existing file. Unlike the other methods there is no Try, so I/O and
    ''' serialization errors reach the caller; True is the only value returned.
    ''' </summary>
    Public Function ExportJSONSync(oList As jsonMovieSyncRoot, Optional ByVal sFilename As String = "") As Boolean

        If sFilename = "" Then sFilename = psDataPath & "TableExport.json"
        System.IO.File.WriteAllText(sFilename, Newtonsoft.Json.JsonConvert.SerializeObject(oList, Newtonsoft.Json.Formatting.Indented))

        Return True
    End Function

    ''' <summary>
    ''' Reads the file that ExportJSONSync writes (same default name) and returns only its items
    ''' list; read and parse errors propagate to the caller.
    ''' </summary>
    Public Function ImportJSONSync(Optional ByVal sFilename As String = "") As List(Of jsonMovieSync)

        If sFilename = "" Then sFilename = psDataPath & "TableExport.json"

        Dim ojsonMovieSyncRoot As jsonMovieSyncRoot
        ojsonMovieSyncRoot = Newtonsoft.Json.JsonConvert.DeserializeObject(Of jsonMovieSyncRoot)(System.IO.File.ReadAllText(sFilename))

        ImportJSONSync = ojsonMovieSyncRoot.items
    End Function

    ''' <summary>
    ''' Searches TMDB by title and optional year, saving the raw response as Search.json in the data
    ''' path before deserializing it into a MovieSearch. Returns Nothing on any error and in
    ''' cache-only mode.
    ''' </summary>
    Public Async Function SearchForMovie(sQuery As String, Optional ByVal iYear As Integer = 0, Optional bOverwrite As Boolean = False) As Task(Of MovieSearch)

        Try
            goLog.StartProc("TMDB.SearchForMovie()")

            Dim sJSON As String = ""

            If pbOnline Then
                If Not pbCacheOnly Then
                    ' The year is appended after encoding so its ampersand and equals sign stay
                    ' literal; for example, The Matrix with 1999 becomes The+Matrix&year=1999 in
                    ' the query parameter.
                    sQuery = HttpUtility.UrlEncode(sQuery)
                    If iYear > 0 Then sQuery &= "&year=" & iYear.ToString

                    Using oClient As New HttpClient
                        ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Tls12
                        Dim response As HttpResponseMessage = Await oClient.GetAsync(String.Format("{0}api_key={1}&query={2}", psAPISearchRoot, psAPIKey, sQuery))
                        If response.IsSuccessStatusCode Then
                            sJSON = Await response.Content.ReadAsStringAsync()
                        End If
                    End Using

                    ' A non-success status leaves sJSON empty, so JToken.Parse throws here and the
                    ' Catch returns Nothing. A successful response is rewritten indented,
                    ' overwriting the previous search.
                    System.IO.File.WriteAllText(psDataPath & "Search.json", Newtonsoft.Json.Linq.JToken.Parse(sJSON).ToString)
                End If
            Else
                ' Offline mode replays whatever the last online search stored.
                sJSON = System.IO.File.ReadAllText(psDataPath & "Search.json")
            End If

            goLog.StopProc("", Nothing, ErrorState.None, True)
            ' Checked after logging so that cache-only calls still close the log entry.
            If pbCacheOnly Then Return Nothing
            Return New MovieSearch(JsonConvert.DeserializeObject(Of jsonMovieSearch)(sJSON))

        Catch ex As Exception
            goLog.StopProc("", ex, ErrorState.None, True)
            If gbIsIDE Then Stop
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Returns details for a TMDB id, reading id.json from the data path when it exists and
    ''' otherwise fetching the details with credits and images appended, then saving them there.
    ''' bOverwrite forces a refetch. Returns Nothing on error, and when cache-only mode finds no
    ''' cached file.
    ''' </summary>
    Public Async Function GetMovieDetails(iTMDBID As Integer, Optional bOverwrite As Boolean = False) As Task(Of MovieDetails)
        Try
            goLog.StartProc(String.Format("TMDB.GetMovieDetails({0},{1})", iTMDBID, bOverwrite))

            Dim sJSON As String = ""

            If pbOnline Then
                'Do we already have a JSON file saved?
                If IO.File.Exists(String.Format("{0}{1}.json", psDataPath, iTMDBID)) AndAlso bOverwrite = False Then
                    sJSON = IO.File.ReadAllText(String.Format("{0}{1}.json", psDataPath, iTMDBID))
                Else
                    If Not pbCacheOnly Then
                        Using oClient As New HttpClient
                            ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Tls12
                            ' Credits and images come in the same response, so no further requests
                            ' are needed; include_image_language limits the images to English.
                            Dim response As HttpResponseMessage = Await oClient.GetAsync(String.Format("{0}{1}?api_key={2}&append_to_response=credits,images&include_image_language=en", psAPIMovieRoot, iTMDBID, psAPIKey))
                            If response.IsSuccessStatusCode Then
                                sJSON = Await response.Content.ReadAsStringAsync()
                            End If
                        End Using

                        System.IO.File.WriteAllText(String.Format("{0}{1}.json", psDataPath, iTMDBID), Newtonsoft.Json.Linq.JToken.Parse(sJSON).ToString)
                    End If
                End If
            Else
                sJSON = IO.File.ReadAllText(String.Format("{0}IMDBIDGOESHERE.json", psDataPath))
            End If

            goLog.StopProc("", Nothing, ErrorState.None, True)

            ' sJSON is still empty only when cache-only mode skipped the fetch, which gives
            ' Nothing rather than an empty MovieDetails.
            If sJSON.Length > 0 Then
                Return New MovieDetails(JsonConvert.DeserializeObject(Of jsonMovie)(sJSON))
            Else
                Return Nothing
            End If

        Catch ex As Exception
            goLog.StopProc("", ex, ErrorState.None, True)
            If gbIsIDE Then Stop
            Return Nothing
        End Try

    End Function

End Class
