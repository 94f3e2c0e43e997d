' Shapes a page of TMDB movie search results, with JsonProperty binding each property to its JSON
' key. MovieSearch reads only the results list and total_results. release_date stays a string
' until MovieSearch parses the year from it.
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Serialization

Public Class jsonMovieSearch

	<JsonProperty("page")>
	Public Property page As Integer
	<JsonProperty("results")>
	Public Property results As List(Of jsonMovieSearchResult)
	<JsonProperty("total_pages")>
	Public Property total_pages As Integer
	<JsonProperty("total_results")>
	Public Property total_results As Integer

End Class

Public Class jsonMovieSearchResult

	<JsonProperty("id")>
	Public Property id As Integer
	<JsonProperty("overview")>
	Public Property overview As String
	<JsonProperty("release_date")>
	Public Property release_date As String
	<JsonProperty("title")>
	Public Property title As String

End Class
