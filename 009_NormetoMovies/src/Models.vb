' Turns deserialized TMDB responses into the app's model objects. MovieDetails is built either
' from a jsonMovie detail response, which has its credits filtered into a cast list, or from a
' jsonMovieSync record, which is copied as stored. MovieSearch keeps up to ten results from a
' search page. Each converting constructor logs through goLog, and if an exception occurs it logs
' it and returns with the object only partly filled.
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Serialization
Imports System.Web

#Region "MovieDetails Class"

Public Class MovieDetails
	Public Property MovieID As Integer
	Public Property Title As String
	Public Property Year As Integer
	Public Property Duration As Integer
	Public Property BackdropPath As String
	Public Property BackdropURL As String
	Public Property PosterPath As String
	Public Property PosterURL As String
	Public Property Overview As String
	Public Property Cast As New List(Of MovieCast)
	Public Property TMDBID As Integer

	Public Sub New()
	End Sub

	Public Sub New(oJsonMovie As jsonMovie)
		Try
			goLog.StartProc("TMDB.MovieDetails.New(jsonMovie)")
			With oJsonMovie
				Me.TMDBID = .id
				Me.Title = .title
				' A missing or empty release_date gives 0; otherwise only the parsed year is kept,
				' so "1999-03-31" gives 1999. A date that cannot be parsed throws into the Catch
				' below.
				Me.Year = If(.release_date Is Nothing OrElse .release_date.Length = 0, 0, Convert.ToDateTime(.release_date).Year)
				Me.Overview = .overview
				Me.Duration = .runtime
				' Leading slashes are stripped, so "/abc.jpg" becomes "abc.jpg", and a Nothing
				' path stays Nothing. BackdropPath and PosterPath are left unset by this
				' constructor.
				Me.BackdropURL = .backdrop_path?.TrimStart("/"c)
				Me.PosterURL = .poster_path?.TrimStart("/"c)
			End With
			'-- now seed the cast information
			Dim nMin As Integer = 8
			' The first eight credits in list order qualify whatever their popularity, and later
			' ones qualify only above 0.75. Either way, a credit is kept only if it has a
			' profile_path.
			For Each oCast As jsonCast In oJsonMovie.credits.cast
				If nMin > 0 OrElse oCast.popularity > 0.75 Then
					If oCast.profile_path IsNot Nothing Then
						Me.Cast.Add(New MovieCast With {
									.Name = oCast.name,
									.Character = oCast.character,
									.PictureURL = oCast.profile_path.TrimStart("/"c),
									.TMDBID = oCast.id,
									.zOrder = oCast.order})
					End If
				End If
				' The counter drops for every credit, whether it was kept or not. So a ninth
				' credit with popularity 0.5 is skipped even when fewer than eight were added.
				nMin -= 1
			Next
			goLog.StopProc()
		Catch ex As Exception
			goLog.StopProc("", ex)
			If gbIsIDE Then Stop
		End Try
	End Sub
	''' <summary>
	''' Sync records are copied as stored, with every cast member included and no filtering.
	''' </summary>
	Public Sub New(oJsonMovieSync As jsonMovieSync)
		Try
			goLog.StartProc("TMDB.MovieDetails.New(jsonMovieSync)")
			With oJsonMovieSync
				Me.TMDBID = .id
				Me.Title = .title
				Me.Year = .year
				Me.Overview = .overview
				Me.Duration = .runtime
				Me.BackdropPath = .backdrop_path
				Me.PosterPath = .poster_path
				Me.BackdropURL = .backdrop_url
				Me.PosterURL = .poster_url
			End With
			'-- now seed the cast information
			For Each oCast As jsonCastSync In oJsonMovieSync.cast
				Me.Cast.Add(New MovieCast With {
							.TMDBID = oCast.id,
							.Name = oCast.name,
							.Character = oCast.character,
							.PicturePath = oCast.picture_path,
							.PictureURL = oCast.picture_url,
							.zOrder = oCast.order})
			Next
			goLog.StopProc()
		Catch ex As Exception
			goLog.StopProc("", ex)
			If gbIsIDE Then Stop
		End Try
	End Sub

End Class

#End Region

#Region "MovieCast Class"

Public Class MovieCast

	Public Property TMDBID As Integer
	Public Property Name As String
	Public Property Character As String
	Public Property zOrder As Integer
	Public Property PicturePath As String
	Public Property PictureURL As String

End Class

#End Region

#Region "MovieSearch Class"

Public Class MovieSearch
	Public Property Results As New List(Of MovieSearchResult)
	Public Property Total As Integer
	Public Sub New()
	End Sub
	Public Sub New(oJsonSearch As jsonMovieSearch)
		Try
			goLog.StartProc("TMDB.New()")
			' The counter is checked after each add, so the loop stops as soon as the tenth result
			' is in.
			Dim nMax As Integer = 10
			For Each oJsonMovie As jsonMovieSearchResult In oJsonSearch.results
				Me.Results.Add(New MovieSearchResult With {
							   .TMDBID = oJsonMovie.id,
							   .Title = oJsonMovie.title,
							   .Year = If(oJsonMovie.release_date Is Nothing OrElse oJsonMovie.release_date.Length = 0, 0, Convert.ToDateTime(oJsonMovie.release_date).Year),
							   .Overview = oJsonMovie.overview})
				nMax -= 1
				If nMax = 0 Then Exit For
			Next
			' This is the server's total of all matches, which can exceed Results.Count.
			Me.Total = oJsonSearch.total_results
			goLog.StopProc()
		Catch ex As Exception
			goLog.StopProc("", ex)
			If gbIsIDE Then Stop
		End Try
	End Sub
End Class

Public Class MovieSearchResult
	Public Property TMDBID As Integer
	Public Property Title As String
	Public Property Year As Integer
	Public Property Overview As String
End Class

#End Region
