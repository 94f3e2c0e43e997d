' Stand-in for the TMDB web API (api.themoviedb.org and image.tmdb.org), which can't be reached here.
' It answers the three calls 009 NormetoMovies' TMDB class makes, on http://127.0.0.1:<port>/ (default 18765):
'   GET /3/search/movie?api_key=K&query=Q[&year=Y]   -> the movies of its list whose title holds Q (and from year Y)
'   GET /3/movie/{id}?api_key=K&...                  -> that movie with credits.cast, or 404
'   GET /t/p/original/{file}                         -> a small PNG picture
' A request without api_key gets 401. Every request is written to standard output.
Imports System.Net
Imports System.Text

''' <summary>
''' Answers each request in turn on one thread, building JSON by hand from the fixed Films list.
''' </summary>
Module Program

    Private Class CastMember
        Public ID As Integer, Name As String, Character As String, Profile As String, Popularity As Double
    End Class

    Private Class Film
        Public ID As Integer, Title As String, ReleaseDate As String, Runtime As Integer, Overview As String
        Public Cast As New List(Of CastMember)
    End Class

    ' The made-up movies it knows.
    Private ReadOnly Films As New List(Of Film) From {
        New Film With {.ID = 78, .Title = "Night Harbor", .ReleaseDate = "1982-06-25", .Runtime = 117,
            .Overview = "A harbor pilot follows a ship that is not on any register.",
            .Cast = New List(Of CastMember) From {
                New CastMember With {.ID = 3, .Name = "Ada Quill", .Character = "Mara Vance", .Profile = "/ada_quill.png", .Popularity = 2.5},
                New CastMember With {.ID = 4, .Name = "Ben Ortiz", .Character = "Harbor Master", .Profile = Nothing, .Popularity = 0.4}}},
        New Film With {.ID = 101, .Title = "Quiet Field", .ReleaseDate = "1979-03-02", .Runtime = 94,
            .Overview = "Two farmers wait for rain.",
            .Cast = New List(Of CastMember) From {
                New CastMember With {.ID = 11, .Name = "Cora Lind", .Character = "Ruth", .Profile = "/cora_lind.png", .Popularity = 1.2}}},
        New Film With {.ID = 102, .Title = "Long Road", .ReleaseDate = "2001-09-14", .Runtime = 128,
            .Overview = "A courier crosses a country on foot."},
        New Film With {.ID = 103, .Title = "Paper Moons", .ReleaseDate = "1982-11-05", .Runtime = 101,
            .Overview = "A printer forges a calendar."}}

    Sub Main(args As String())
        Dim iPort As Integer = If(args.Length > 0, CInt(args(0)), 18765)
        Dim oListener As New HttpListener()
        oListener.Prefixes.Add($"http://127.0.0.1:{iPort}/")
        oListener.Start()
        Console.WriteLine($"Listening on http://127.0.0.1:{iPort}/")
        Do
            Dim oContext As HttpListenerContext = oListener.GetContext()
            Try
                Answer(oContext)
            Catch ex As Exception
                Console.WriteLine("error: " & ex.Message)
                Try : oContext.Response.Abort() : Catch : End Try
            End Try
        Loop
    End Sub

    Private Sub Answer(oContext As HttpListenerContext)
        Dim oRequest As HttpListenerRequest = oContext.Request
        Dim sPath As String = oRequest.Url.AbsolutePath
        Dim oQuery = Web.HttpUtility.ParseQueryString(oRequest.Url.Query)
        Console.WriteLine($"{oRequest.HttpMethod} {oRequest.Url.PathAndQuery}")
        ' Any file name here gets a picture, where image.tmdb.org answers 404 for an unknown file.
        If sPath.StartsWith("/t/p/original/") Then
            Send(oContext, 200, "image/png", Picture(sPath))
        ElseIf String.IsNullOrEmpty(oQuery("api_key")) Then
            Send(oContext, 401, "application/json", Encoding.UTF8.GetBytes("{""status_code"":7,""status_message"":""Invalid API key""}"))
        ElseIf sPath = "/3/search/movie" Then
            Dim sQuery As String = If(oQuery("query"), "")
            Dim iYear As Integer = If(oQuery("year") Is Nothing, 0, CInt(oQuery("year")))
            ' A plain case-insensitive substring test, so an empty query returns every film, all
            ' on one page rather than pages of twenty.
            Dim aFound = Films.Where(Function(f) f.Title.IndexOf(sQuery, StringComparison.OrdinalIgnoreCase) >= 0 AndAlso
                                                 (iYear = 0 OrElse f.ReleaseDate.StartsWith(iYear.ToString))).ToList
            Dim sResults = String.Join(",", aFound.Select(Function(f) $"{{""id"":{f.ID},""title"":{Str(f.Title)},""release_date"":{Str(f.ReleaseDate)},""overview"":{Str(f.Overview)},""poster_path"":{Str(PosterOf(f))}}}"))
            SendJson(oContext, $"{{""page"":1,""results"":[{sResults}],""total_pages"":1,""total_results"":{aFound.Count}}}")
        ElseIf sPath.StartsWith("/3/movie/") Then
            Dim oFilm As Film = Films.FirstOrDefault(Function(f) sPath = "/3/movie/" & f.ID.ToString)
            If oFilm Is Nothing Then
                Send(oContext, 404, "application/json", Encoding.UTF8.GetBytes("{""status_code"":34,""status_message"":""The resource you requested could not be found.""}"))
            Else
                ' Credits and images are always sent; the real API adds them only when
                ' append_to_response names them.
                Dim sCast = String.Join(",", oFilm.Cast.Select(Function(c, i) $"{{""id"":{c.ID},""name"":{Str(c.Name)},""character"":{Str(c.Character)},""order"":{i},""profile_path"":{Str(c.Profile)},""popularity"":{c.Popularity.ToString(Globalization.CultureInfo.InvariantCulture)}}}"))
                SendJson(oContext, $"{{""id"":{oFilm.ID},""title"":{Str(oFilm.Title)},""release_date"":{Str(oFilm.ReleaseDate)},""runtime"":{oFilm.Runtime},""overview"":{Str(oFilm.Overview)}," &
                                   $"""poster_path"":{Str(PosterOf(oFilm))},""backdrop_path"":{Str($"/{oFilm.ID}_backdrop.png")},""credits"":{{""cast"":[{sCast}]}},""images"":{{""backdrops"":[],""posters"":[]}}}}")
            End If
        Else
            Send(oContext, 404, "text/plain", Encoding.UTF8.GetBytes("not found"))
        End If
    End Sub

    Private Function PosterOf(oFilm As Film) As String
        Return $"/{oFilm.ID}_poster.png"
    End Function

    ' A 4x6 picture whose colour comes from the file name, so each image differs.
    Private Function Picture(sPath As String) As Byte()
        Dim iHash As Integer = sPath.GetHashCode()
        Using oBitmap As New Drawing.Bitmap(4, 6)
            For x As Integer = 0 To 3
                For y As Integer = 0 To 5
                    oBitmap.SetPixel(x, y, Drawing.Color.FromArgb(255, iHash And 255, (iHash >> 8) And 255, (iHash >> 16) And 255))
                Next
            Next
            Using oStream As New IO.MemoryStream()
                oBitmap.Save(oStream, Drawing.Imaging.ImageFormat.Png)
                Return oStream.ToArray()
            End Using
        End Using
    End Function

    Private Function Str(s As String) As String
        If s Is Nothing Then Return "null"
        Return """" & s.Replace("\", "\\").Replace("""", "\""") & """"
    End Function

    Private Sub SendJson(oContext As HttpListenerContext, sJson As String)
        Send(oContext, 200, "application/json", Encoding.UTF8.GetBytes(sJson))
    End Sub

    Private Sub Send(oContext As HttpListenerContext, iStatus As Integer, sType As String, aBody As Byte())
        With oContext.Response
            .StatusCode = iStatus
            .ContentType = sType
            .ContentLength64 = aBody.Length
            .OutputStream.Write(aBody, 0, aBody.Length)
            .Close()
        End With
    End Sub

End Module
