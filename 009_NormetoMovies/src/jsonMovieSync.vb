' Defines the JSON form of a stored movie record and its cast, with JsonProperty fixing each key
' name. A MovieDetails converts to jsonMovieSync and its cast to jsonCastSync, and
' MovieDetails.New(jsonMovieSync) reads them back with paths, URLs and cast order unchanged. uri
' is the one field that MovieDetails does not keep. jsonMovieSyncRoot wraps the records in an
' items list.
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Serialization

Public Class jsonMovieSyncRoot
	<JsonProperty("items")>
	Public Property items As New List(Of jsonMovieSync)
End Class


Public Class jsonMovieSync
	<JsonProperty("uri")>
	Public Property uri As String

	<JsonProperty("id")>
	Public Property id As Integer

	<JsonProperty("title")>
	Public Property title As String

	<JsonProperty("year")>
	Public Property year As Integer

	<JsonProperty("overview")>
	Public Property overview As String

	<JsonProperty("runtime")>
	Public Property runtime As Integer

	<JsonProperty("backdrop_path")>
	Public Property backdrop_path As String

	<JsonProperty("backdrop_url")>
	Public Property backdrop_url As String

	<JsonProperty("poster_path")>
	Public Property poster_path As String

	<JsonProperty("poster_url")>
	Public Property poster_url As String

	<JsonProperty("cast")>
	Public Property cast As New List(Of jsonCastSync)

	Public Sub New()
	End Sub

	''' <summary>
	''' If oMovieDetails is Nothing, every field stays at its default, including uri, and cast stays
	''' empty.
	''' </summary>
	Public Sub New(oMovieDetails As MovieDetails, sURI As String)
		If oMovieDetails IsNot Nothing Then
			Me.uri = sURI
			Me.id = oMovieDetails.TMDBID
			Me.title = oMovieDetails.Title
			Me.year = oMovieDetails.Year
			Me.overview = oMovieDetails.Overview
			Me.runtime = oMovieDetails.Duration
			Me.backdrop_path = oMovieDetails.BackdropPath
			Me.backdrop_url = oMovieDetails.BackdropURL
			Me.poster_path = oMovieDetails.PosterPath
			Me.poster_url = oMovieDetails.PosterURL
			For Each oCast As MovieCast In oMovieDetails.Cast
				Me.cast.Add(New jsonCastSync(oCast))
			Next
		End If
	End Sub
End Class

Public Class jsonCastSync
	<JsonProperty("id")>
	Public Property id As Integer

	<JsonProperty("name")>
	Public Property name As String

	<JsonProperty("character")>
	Public Property character As String

	<JsonProperty("order")>
	Public Property order As Integer

	<JsonProperty("picture_path")>
	Public Property picture_path As String

	<JsonProperty("picture_url")>
	Public Property picture_url As String

	Public Sub New()
	End Sub

	''' <summary>
	''' Expects a MovieCast that is not Nothing, and maps its zOrder to the order key.
	''' </summary>
	Public Sub New(oMovieCast As MovieCast)
		Me.id = oMovieCast.TMDBID
		Me.name = oMovieCast.Name
		Me.character = oMovieCast.Character
		Me.picture_path = oMovieCast.PicturePath
		Me.picture_url = oMovieCast.PictureURL
		Me.order = oMovieCast.zOrder
	End Sub
End Class
