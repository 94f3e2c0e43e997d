' Shapes the credits block of a TMDB movie response. MovieDetails filters its cast by list order,
' popularity and profile_path.
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Serialization

Public Class jsonCredits
	Public Property cast As List(Of jsonCast)
End Class
Public Class jsonCast
	Public Property id As Integer
	Public Property name As String
	Public Property character As String
	Public Property order As Integer
	Public Property profile_path As String
	Public Property popularity As Double
End Class
