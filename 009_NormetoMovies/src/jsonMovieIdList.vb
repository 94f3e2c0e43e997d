''' <summary>
''' Holds a movie's id, original title and popularity from a JSON list.
''' </summary>
Public Class jsonMovieIDList
	Public Property id As Integer
	Public Property original_title As String
	Public Property popularity As Double
End Class
