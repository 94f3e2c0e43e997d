''' <summary>
''' Globals and small helpers shared by the forms and the import utilities.
''' </summary>
Public Module Common

    ' Options for the application
    Public goOptions As New Options

    ' The Log File Object
    Public goLog As New Normeto.Debugging.LogFile(Normeto.Debugging.LogVerbosity.Extreme, False, False, True)

    ' Flag indicating whether or not this is the IDE
    Public gbIsIDE As Boolean = Debugger.IsAttached

    ' Developer mode, set at start from the DEVELOPER command line switch
    Public gbIsDeveloper As Boolean = gbIsIDE

    ' The catalog database
    Public goDatabase As Normeto.Database.SQLServer

    ' The loaded catalog; Nothing forces LoadMovies/LoadSeries to read the database again
    Public goMovies As Dictionary(Of String, Movie)
    Public goSeries As Dictionary(Of String, Series)

    ' Watched lines ("type|MM/dd/yyyy|URI") not yet written to the sync file
    Public goWatched As New List(Of String)

    <DebuggerStepThrough()>
    Public Function ToInt(ByVal s As String) As Integer
        Try
            ' The leading zero makes an empty or missing string give 0, and any failure also
            ' returns 0.
            Return Convert.ToInt32("0" & s)
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    <DebuggerStepThrough()>
    Public Function ToBoolean(ByVal s As String) As Boolean
        Try
            ' Callers prefix "0" to catch empty values, so "0True" and "0False" arrive for bit
            ' columns; the prefix is dropped before the text test.
            If s.Length > 1 AndAlso s.StartsWith("0") AndAlso Not IsNumeric(s) Then s = s.Substring(1)
            If "YES,NO".Contains(s.ToUpper()) Then
                Return (s.ToUpper() = "YES")
            End If
            If "TRUE,FALSE".Contains(s.ToUpper()) Then
                Return (s.ToUpper() = "TRUE")
            End If
            ' For numeric text, nonzero gives True and zero gives False. Anything unparseable
            ' gives False.
            Return Convert.ToBoolean(Convert.ToInt32("0" & s))
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Removes invisible format and control characters (such as zero-width spaces or direction
    ''' marks) that break the parsing of file names; letters of any script are kept.
    ''' </summary>
    Public Function StripUnicode(ByVal s As String) As String
        Dim sb As New System.Text.StringBuilder(s.Length)
        For Each c As Char In s
            Select Case Char.GetUnicodeCategory(c)
                Case Globalization.UnicodeCategory.Format, Globalization.UnicodeCategory.Control
                Case Else
                    sb.Append(c)
            End Select
        Next
        Return sb.ToString
    End Function

    ''' <summary>
    ''' Reads the TMDB details saved for a movie (TMDB.spSaveMovie and TMDB.spSaveMovieCast), or
    ''' returns Nothing when the movie has none.
    ''' </summary>
    Public Function GetTMDBMovie(iMovieID As Integer) As MovieDetails
        Try
            goLog.StartProc("Common.GetTMDBMovie(" & iMovieID.ToString & ")")
            Dim oMovie As MovieDetails = Nothing
            goDatabase.Parameters.Clear()
            goDatabase.Parameters.Add("@MovieID", iMovieID)
            Using ds As DataSet = goDatabase.GetDataSet("TMDB.spGetMovie")
                If ds IsNot Nothing AndAlso ds.Tables.Count > 0 AndAlso ds.Tables(0).Rows.Count > 0 Then
                    Dim dr As DataRow = ds.Tables(0).Rows(0)
                    oMovie = New MovieDetails With {
                        .MovieID = iMovieID,
                        .TMDBID = ToInt(dr("TMDBID").ToString),
                        .Title = dr("Title").ToString,
                        .Year = ToInt(dr("Year").ToString),
                        .Duration = ToInt(dr("Duration").ToString),
                        .Overview = dr("Overview").ToString,
                        .PosterPath = dr("PosterPath").ToString,
                        .BackdropPath = dr("BackdropPath").ToString,
                        .PosterURL = dr("PosterURL").ToString,
                        .BackdropURL = dr("BackdropURL").ToString}
                    If ds.Tables.Count > 1 Then
                        For Each drCast As DataRow In ds.Tables(1).Rows
                            oMovie.Cast.Add(New MovieCast With {
                                .TMDBID = ToInt(drCast("TMDBID").ToString),
                                .Name = drCast("Name").ToString,
                                .Character = drCast("Character").ToString,
                                .zOrder = ToInt(drCast("zOrder").ToString),
                                .PicturePath = drCast("PicturePath").ToString,
                                .PictureURL = drCast("PictureURL").ToString})
                        Next
                    End If
                End If
            End Using
            goLog.StopProc()
            Return oMovie
        Catch ex As Exception
            goLog.StopProc("", ex)
            If gbIsIDE Then Stop
            Return Nothing
        End Try
    End Function

End Module
