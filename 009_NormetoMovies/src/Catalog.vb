''' <summary>
''' One catalog row: a named folder of movies, series or other clips. Key is the name without
''' spaces and names the catalog's own settings section.
''' </summary>
Public Class Catalog
    Public Property ID As Integer
    Public Property Name As String = ""
    Public Property URI As String = ""
    Public Property Type As CatalogTypes = CatalogTypes.None
    Public Property ExcludeSubfolders As Boolean
    Public Property Password As String = ""

    Public ReadOnly Property sID As String
        Get
            Return ID.ToString
        End Get
    End Property

    Public ReadOnly Property Key As String
        Get
            Return Name.Replace(" ", "")
        End Get
    End Property

    Public Function Copy() As Catalog
        Return CType(MemberwiseClone(), Catalog)
    End Function
End Class

Public Class Movie
    Public Property ID As Integer
    Public Property Title As String = ""
    Public Property Year As Integer
    Public Property URI As String = ""
    Public Property Watched As Boolean
    Public Property Added As Date
    Public Property TMDB As MovieDetails

    Public ReadOnly Property sID As String
        Get
            Return ID.ToString
        End Get
    End Property

    ''' <summary>
    ''' The file name without folder and extension, as tmrMPC_Tick cuts the player's title.
    ''' </summary>
    Public ReadOnly Property FileName As String
        Get
            Return IO.Path.GetFileNameWithoutExtension(URI.Replace("\"c, IO.Path.DirectorySeparatorChar))
        End Get
    End Property
End Class

Public Class Series
    Public Property ID As Integer
    Public Property Title As String = ""
    Public Property Watched As Boolean
    Public Property Episodes As New Dictionary(Of String, Episode)
    ''' <summary>
    ''' Nothing until LoadExtras (or ImportSeries) fills it.
    ''' </summary>
    Public Property Extras As Dictionary(Of String, Title)
    Public Property Seasons As New Dictionary(Of String, Season)

    Public ReadOnly Property sID As String
        Get
            Return ID.ToString
        End Get
    End Property
End Class

Public Class Season
    Public Property SeasonCode As String = ""
    Public Property zOrder As Integer
    Public Property Episodes As New Dictionary(Of String, Episode)
End Class

Public Class Episode
    Public Property ID As Integer
    Public Property Season As String = ""
    Public Property Episode As String = ""
    Public Property Title As String = ""
    Public Property URI As String = ""
    Public Property zOrder As Integer
    Public Property Watched As Boolean
    Public Property Added As Date
    Public Property EpisodeCode As String = ""
    Public Property Name As String = ""

    Public ReadOnly Property sID As String
        Get
            Return ID.ToString
        End Get
    End Property

    ''' <summary>
    ''' The text after the last "- " of the file name, as tmrMPC_Tick cuts an episode title.
    ''' </summary>
    Public ReadOnly Property FileName As String
        Get
            Dim sName As String = IO.Path.GetFileNameWithoutExtension(URI.Replace("\"c, IO.Path.DirectorySeparatorChar))
            Return If(sName.Contains("-"), sName.Substring(sName.LastIndexOf("-"c) + 2), sName)
        End Get
    End Property
End Class

''' <summary>
''' An extra of a series (making-of, trailer and so on).
''' </summary>
Public Class Title
    Public Property ID As Integer
    Public Property Title As String = ""
    Public Property Name As String = ""
    Public Property URI As String = ""
    Public Property Watched As Boolean

    Public ReadOnly Property sID As String
        Get
            Return ID.ToString
        End Get
    End Property

    ''' <summary>
    ''' The text after the first "- " of the file name, as tmrMPC_Tick cuts an extra's title.
    ''' </summary>
    Public ReadOnly Property FileName As String
        Get
            Dim sName As String = IO.Path.GetFileNameWithoutExtension(URI.Replace("\"c, IO.Path.DirectorySeparatorChar))
            Return If(sName.Contains("-"), sName.Substring(sName.IndexOf("-"c) + 2), sName)
        End Get
    End Property
End Class
