' Shapes a TMDB movie detail response with credits included. Properties bind to JSON keys by name,
' and MovieDetails converts the result.
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Serialization

Public Class jsonMovie
	Public Property id As Integer
	Public Property overview As String
	Public Property backdrop_path As String
	Public Property poster_path As String
	Public Property release_date As String
	Public Property runtime As Integer
	Public Property title As String
	Public Property credits As jsonCredits
End Class
