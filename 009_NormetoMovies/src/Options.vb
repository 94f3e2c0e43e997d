' Holds the application's persistent settings in one Options object and loads and saves them
' through the Registry helper. Each setting is a property backed by a private field. The field
' initializer is the default, Load overwrites it from stored keys, and Save writes it back. Some
' setters also raise the base class's pbDirty flag. Settings that belong to one catalog are stored
' under that catalog's Key section, and TMDB settings go under a "TMDB" section. Telemetry builds
' an XML-style summary of the settings, the catalogs and some machine-level keys, and returns it
' URI-escaped.
Imports System.Net.Http
Imports System.Text

''' <summary>
''' Save writes these values as integers through SetKeyI, and Load turns them back into the enum
''' with GetKeyE, so the numbers 0 to 3 are what is stored.
''' </summary>
Public Enum MetadataRetention
  ThreeMonths = 0
  SixMonths = 1
  NineMonths = 2
  TwelveMonths = 3
End Enum

' HighlightNew setting as frmOptions.Panels saves it: the age in which an item counts as new.
Public Enum HighlightNew
  None = 0
  Day = 1
  Week = 2
  Month = 3
End Enum

' The same HighlightNew setting as frmOptions.Load reads it; 3 and 4 both mean a month.
Public Enum HighLightNewTypes
  None = 0
  Year = 1
  Decade = 2
  Recent = 3
  RecentCheck = 4
End Enum

' MetadataRetention under the names frmOptions.Load lists them.
Public Enum MetadataRetentionTypes
  Three = MetadataRetention.ThreeMonths
  Six = MetadataRetention.SixMonths
  Nine = MetadataRetention.NineMonths
  Twelve = MetadataRetention.TwelveMonths
End Enum

''' <summary>
''' Stored as its integer value under "CatalogSortType". TypeLabel (0) is the default until Load
''' finds a stored value.
''' </summary>
Public Enum CatalogSortTypes
  TypeLabel = 0
  Type = 1
  Label = 2
  Manual = 3
End Enum

''' <summary>
''' Save and Telemetry test only Other and Series. A RestrictedSeries catalog (5) is not equal to
''' Series (2), so the series-only keys are not saved for it.
''' </summary>
Public Enum CatalogTypes
  None = 0
  Movie = 1
  Series = 2
  Other = 3
  RestrictedMovie = 4
  RestrictedSeries = 5
  RestrictedOther = 6
End Enum

Public Enum SeriesMode
  Episodes = 0
  Extras = 1
End Enum

''' <summary>
''' One settings object whose fields start at their initializer defaults. It must be loaded before
''' use so stored values replace those defaults.
''' </summary>
Public Class Options
  Inherits BaseClasses.OptionsBase

  ''' <summary>
  ''' Empty on purpose: every default comes from a field initializer, and nothing is read until Load
  ''' is called.
  ''' </summary>
  Public Sub New()
  End Sub

  ' Colors
  Public Property TrackColor As Color = Color.WhiteSmoke
  ''' <summary>
  ''' Save writes these four colors as "#RRGGBB" under the current catalog's Key, for example
  ''' PlayingColor Yellow (255,255,0) becomes "#FFFF00".
  ''' </summary>
  Public Property PlayedColor As Color = Color.DimGray
  Public Property PlayingColor As Color = Color.Yellow
  Public Property NewColor As Color = Color.Green

  Public Property Catalog As Catalog
    Get
      Return poCatalog
    End Get
    Set(value As Catalog)
      poCatalog = value
    End Set
  End Property
  ''' <summary>
  ''' Starts as a new Catalog so Load can read poCatalog.Key and Save can read poCatalog.Type before
  ''' any catalog is chosen. If Nothing is assigned through the setter, Load and Save fail inside
  ''' their Try blocks and return False.
  ''' </summary>
  Private poCatalog As Catalog = New Catalog
  Public Property AlwaysChooseCatalog As Boolean '***
    <DebuggerStepThrough()> Get
      Return pbAlwaysChooseCatalog
    End Get
    <DebuggerStepThrough()> Set(value As Boolean)
      pbAlwaysChooseCatalog = value
    End Set
  End Property
  Private pbAlwaysChooseCatalog As Boolean = False '***
  Public Property Autoplay As Boolean '***
    <DebuggerStepThrough()> Get
      Return pbAutoPlay
    End Get
    <DebuggerStepThrough()> Set(value As Boolean)
      pbAutoPlay = value
    End Set
  End Property
  Private pbAutoPlay As Boolean = False '***
  Public Property CatalogSortType As CatalogSortTypes '***
    <DebuggerStepThrough()> Get
      Return peCatalogSortType
    End Get
    <DebuggerStepThrough()> Set(value As CatalogSortTypes)
      peCatalogSortType = value
      ' Marks the options as changed. Only some setters do this: the Catalog, AlwaysChooseCatalog,
      ' Autoplay, MetadataRetention, QueueMax, ShowRestricted and TMDB setters leave the flag
      ' alone.
      pbDirty = True
    End Set
  End Property
  Private peCatalogSortType As CatalogSortTypes = CatalogSortTypes.TypeLabel '***
  Public Property HighlightNew As Integer '***
    <DebuggerStepThrough()> Get
      Return piHighlightNew
    End Get
    <DebuggerStepThrough()> Set(value As Integer)
      piHighlightNew = value
      pbDirty = True
    End Set
  End Property
  ''' <summary>
  ''' Kept as a plain Integer because two different enums describe this same stored number.
  ''' </summary>
  Private piHighlightNew As Integer = 0  '***
  Public Property MarkAsWatched As Boolean '***
    <DebuggerStepThrough()> Get
      Return pbMarkAsWatched
    End Get
    <DebuggerStepThrough()> Set(value As Boolean)
      pbMarkAsWatched = value
      pbDirty = True
    End Set
  End Property
  Private pbMarkAsWatched As Boolean = False '***
  Public Property MarkAsWatchedDuration As Integer '***
    <DebuggerStepThrough()> Get
      Return piMarkAsWatchedDuration
    End Get
    <DebuggerStepThrough()> Set(value As Integer)
      piMarkAsWatchedDuration = value
      pbDirty = True
    End Set
  End Property
  Private piMarkAsWatchedDuration As Integer = 10 '***
  Public Property MediaPlayer As String '***
    <DebuggerStepThrough()> Get
      Return psMediaPlayer
    End Get
    <DebuggerStepThrough()> Set(value As String)
      psMediaPlayer = value
      pbDirty = True
    End Set
  End Property
  Private psMediaPlayer As String = ""  '***
  Public Property MetadataRetention As MetadataRetention '***
    Get
      Return peMetadataRetention
    End Get
    Set(value As MetadataRetention)
      peMetadataRetention = value
    End Set
  End Property
  ''' <summary>
  ''' Qualified with the namespace because the property MetadataRetention has the same name as the
  ''' enum type.
  ''' </summary>
  Private peMetadataRetention As MetadataRetention = Movies.MetadataRetention.ThreeMonths '***
  Public Property MovieSearchURL As String '***
    <DebuggerStepThrough()> Get
      Return psMovieSearchURL
    End Get
    <DebuggerStepThrough()> Set(value As String)
      psMovieSearchURL = value
      pbDirty = True
    End Set
  End Property
  Private psMovieSearchURL As String = "https://duckduckgo.com/?q=[MOVIE] [YEAR]" '***
  Public Property OtherOrderByDate As Boolean
    <DebuggerStepThrough()> Get
      Return pbOtherOrderByDate
    End Get
    <DebuggerStepThrough()> Set(value As Boolean)
      pbOtherOrderByDate = value
    End Set
  End Property
  Private pbOtherOrderByDate As Boolean = False
  Public Property QueueMax As Integer '***
    Get
      Return piQueueMax
    End Get
    Set(value As Integer)
      piQueueMax = value
    End Set
  End Property
  Private piQueueMax As Integer = 0 '***
  Public Property SeriesID As Integer '***
    <DebuggerStepThrough()> Get
      Return piSeriesID
    End Get
    <DebuggerStepThrough()> Set(value As Integer)
      piSeriesID = value
      ' Keeps the cached string form in step with the number, so sSeriesID can be read without
      ' converting each time; for example, SeriesID = 42 makes sSeriesID "42".
      psSeriesID = value.ToString
      pbDirty = True
    End Set
  End Property
  Private piSeriesID As Integer = 0 '***
  Public ReadOnly Property sSeriesID As String  '***
    <DebuggerStepThrough()> Get
      Return psSeriesID
    End Get
  End Property
  ''' <summary>
  ''' Starts as "0" to match piSeriesID's default of 0 before the setter ever runs.
  ''' </summary>
  Private psSeriesID As String = "0" '***
  Public Property ShowRestricted As Boolean '***
    <DebuggerStepThrough()> Get
      Return pbShowRestricted
    End Get
    <DebuggerStepThrough()> Set(value As Boolean)
      pbShowRestricted = value
    End Set
  End Property
  ''' <summary>
  ''' Defaults to True, so restricted catalogs are shown until a stored False is loaded.
  ''' </summary>
  Private pbShowRestricted As Boolean = True '***
  Public Property ShowWatchedSeries As Boolean '***
    <DebuggerStepThrough()> Get
      Return pbShowWatchedSeries
    End Get
    <DebuggerStepThrough()> Set(value As Boolean)
      pbShowWatchedSeries = value
      pbDirty = True
    End Set
  End Property
  Private pbShowWatchedSeries As Boolean = True '***
  Public Property ShowWatched As Boolean '***
    <DebuggerStepThrough()> Get
      Return pbShowWatched
    End Get
    <DebuggerStepThrough()> Set(value As Boolean)
      pbShowWatched = value
      pbDirty = True
    End Set
  End Property
  Private pbShowWatched As Boolean = True  '***
  Public Property Splitter As Integer  '***
    <DebuggerStepThrough()> Get
      Return piSplitter
    End Get
    <DebuggerStepThrough()> Set(value As Integer)
      piSplitter = value
      pbDirty = True
    End Set
  End Property
  Private piSplitter As Integer = 290  '***
  Public Property ShowLVObjectIDs As Boolean '***
    <DebuggerStepThrough()> Get
      Return pbShowLVObjectIDs
    End Get
    <DebuggerStepThrough()> Set(value As Boolean)
      pbShowLVObjectIDs = value
    End Set
  End Property
  ''' <summary>
  ''' Load reads this under the key name "LVShowObjectIDs" and the Application base key. Save does
  ''' not write it.
  ''' </summary>
  Private pbShowLVObjectIDs As Boolean = False '***
  Public Property TMDBAPIKey As String '***
    <DebuggerStepThrough()> Get
      Return psTMDBAPIKey
    End Get
    <DebuggerStepThrough()> Set(value As String)
      psTMDBAPIKey = value
    End Set
  End Property
  ''' <summary>
  ''' Empty by default and read from the "TMDB" section. Save writes it back in plain text with the
  ''' other TMDB keys.
  ''' </summary>
  Private psTMDBAPIKey As String = "" '***
  Public Property TMDBAPIMovieRoot As String '***
    <DebuggerStepThrough()> Get
      Return psTMDBAPIMovieRoot
    End Get
    <DebuggerStepThrough()> Set(value As String)
      psTMDBAPIMovieRoot = value
    End Set
  End Property
  Private psTMDBAPIMovieRoot As String = "https://api.themoviedb.org/3/movie/" '***
  Public Property TMDBAPISearchRoot As String '***
    <DebuggerStepThrough()> Get
      Return psTMDBAPISearchRoot
    End Get
    <DebuggerStepThrough()> Set(value As String)
      psTMDBAPISearchRoot = value
    End Set
  End Property
  Private psTMDBAPISearchRoot As String = "https://api.themoviedb.org/3/search/movie?" '***
  Public Property TMDBImageRoot As String '***
    <DebuggerStepThrough()> Get
      Return psTMDBImageRoot
    End Get
    <DebuggerStepThrough()> Set(value As String)
      psTMDBImageRoot = value
    End Set
  End Property
  Private psTMDBImageRoot As String = "http://image.tmdb.org/t/p/original/" '***
  Public Property TMDBDataPath As String '***
    <DebuggerStepThrough()> Get
      Return psTMDBDataPath
    End Get
    <DebuggerStepThrough()> Set(value As String)
      psTMDBDataPath = value
    End Set
  End Property
  Private psTMDBDataPath As String = "" '***
  Public Property TMDBEnabled As Boolean '***
    <DebuggerStepThrough()> Get
      Return pbTMDBEnabled
    End Get
    <DebuggerStepThrough()> Set(value As Boolean)
      pbTMDBEnabled = value
    End Set
  End Property
  ''' <summary>
  ''' TMDBEnabled and TMDBCacheOnly are stored as "Enabled" and "CacheOnly" under the "TMDB"
  ''' section, not under their property names.
  ''' </summary>
  Private pbTMDBEnabled As Boolean = True '***
  Public Property TMDBCacheOnly As Boolean '***
    <DebuggerStepThrough()> Get
      Return pbTMDBCacheOnly
    End Get
    <DebuggerStepThrough()> Set(value As Boolean)
      pbTMDBCacheOnly = value
    End Set
  End Property
  Private pbTMDBCacheOnly As Boolean = False '***
  Public Property WatchedSync As Boolean '***
    <DebuggerStepThrough()> Get
      Return pbWatchedSync
    End Get
    <DebuggerStepThrough()> Set(value As Boolean)
      pbWatchedSync = value
    End Set
  End Property
  Private pbWatchedSync As Boolean = True
  Public Property WatchedSyncFile As String '***
    <DebuggerStepThrough()> Get
      Return psWatchedSyncFile
    End Get
    <DebuggerStepThrough()> Set(value As String)
      psWatchedSyncFile = value
      pbDirty = True
    End Set
  End Property
  Private psWatchedSyncFile As String = "\\nas.example\Movies\_Normeto.Movies.WatchSync.csv" '***

  ''' <summary>
  ''' Loads each setting by passing the field's current value as the fallback, so a missing key
  ''' keeps the initializer default. MyBase.Load then loads the base settings, including poSQL. If
  ''' no SQL server is configured yet, it fills in first-run connection defaults and saves them at
  ''' once.
  ''' </summary>
  <DebuggerStepThrough()> Public Overrides Function Load() As Boolean
    Try
      goLog.StartProc()

      ' Reads the private fields directly rather than through the properties, so loading never
      ' sets pbDirty.
      pbAlwaysChooseCatalog = Registry.GetKeyB("AlwaysChooseCatalog", pbAlwaysChooseCatalog)
      peCatalogSortType = Registry.GetKeyE(Of CatalogSortTypes)("CatalogSortType", peCatalogSortType)
      piHighlightNew = Registry.GetKeyI("HighlightNew", piHighlightNew)
      pbMarkAsWatched = Registry.GetKeyB("MarkAsWatched", pbMarkAsWatched)
      piMarkAsWatchedDuration = Registry.GetKeyI("MarkAsWatchedDuration", piMarkAsWatchedDuration)
      psMediaPlayer = Registry.GetKey("MediaPlayer", psMediaPlayer)
      peMetadataRetention = Registry.GetKeyE(Of MetadataRetention)("MetadataRetention", peMetadataRetention)
      psMovieSearchURL = Registry.GetKey("MovieSearchURL", psMovieSearchURL)
      pbOtherOrderByDate = Registry.GetKeyB("OtherOrderByDate", pbOtherOrderByDate)
      piQueueMax = Registry.GetKeyI("QueueMax", piQueueMax)
      ' Read from the current catalog's Key section, so the value depends on which catalog
      ' poCatalog holds when Load runs. The other catalog-keyed values that Save writes are not
      ' read here.
      pbShowWatchedSeries = Registry.GetKeyB("ShowWatchedSeries", pbShowWatchedSeries, poCatalog.Key)
      pbShowRestricted = Registry.GetKeyB("ShowRestricted", pbShowRestricted)
      piSplitter = Registry.GetKeyI("Splitter", piSplitter)
      pbWatchedSync = Registry.GetKeyB("WatchedSync", pbWatchedSync)
      psWatchedSyncFile = Registry.GetKey("WatchedSyncFile", psWatchedSyncFile)
      pbTMDBEnabled = Registry.GetKeyB("Enabled", pbTMDBEnabled, "TMDB")
      pbTMDBCacheOnly = Registry.GetKeyB("CacheOnly", pbTMDBCacheOnly, "TMDB")
      psTMDBDataPath = Registry.GetKey("DataPath", psTMDBDataPath, "TMDB")
      psTMDBAPIKey = Registry.GetKey("APIKey", psTMDBAPIKey, "TMDB")
      psTMDBAPISearchRoot = Registry.GetKey("APISearchRoot", psTMDBAPISearchRoot, "TMDB")
      psTMDBAPIMovieRoot = Registry.GetKey("APIMovieRoot", psTMDBAPIMovieRoot, "TMDB")
      psTMDBImageRoot = Registry.GetKey("ImageRoot", psTMDBImageRoot, "TMDB")
      ' Unlike the other reads, this one ignores the field's current value and always falls back
      ' to False.
      pbShowLVObjectIDs = Registry.GetKeyB("LVShowObjectIDs", False, "", BaseKeys.Application)

      MyBase.Load()

      ' An empty server name means nothing has been configured yet. The user, the lowercased
      ' password and the database name are all taken from the product name, and "_Dev" is added to
      ' the database name when gbIsIDE is set. For example, a product named "App" in the IDE gets
      ' database "App_Dev" on server ".", using SQL rather than Windows authentication.
      If poSQL.Server.Length = 0 Then
        poSQL.User = My.Application.Info.ProductName
        poSQL.Password = My.Application.Info.ProductName.ToLower
        poSQL.Database = My.Application.Info.ProductName & If(gbIsIDE, "_Dev", "")
        poSQL.Server = "."
        poSQL.WinAuth = False
        ' Saves right away so the next Load finds a non-empty server and skips these defaults.
        Save()
      End If

      goLog.StopProc()
      Return True
    Catch ex As Exception
      goLog.StopProc(, ex)
      ' Breaks into the debugger only when gbIsIDE is set. Otherwise it carries on quietly.
      If gbIsIDE Then Stop
      ' Base settings are still loaded after a failure. Fields read before the exception keep
      ' their loaded values, and the rest keep their defaults; the method then reports False.
      MyBase.Load()
      Return False
    End Try
  End Function

  ''' <summary>
  ''' Writes every setting, then the catalog-specific ones depending on poCatalog.Type, then the
  ''' base settings, and finally flushes the registry. It returns False after logging if any write
  ''' throws.
  ''' </summary>
  <DebuggerStepThrough()> Public Overrides Function Save() As Boolean
    Try
      goLog.StartProc("Options.Save()")

      Registry.SetKeyB("AlwaysChooseCatalog", pbAlwaysChooseCatalog)
      Registry.SetKeyI("CatalogSortType", peCatalogSortType)
      Registry.SetKeyI("HighlightNew", piHighlightNew)
      Registry.SetKeyB("MarkAsWatched", pbMarkAsWatched)
      Registry.SetKeyI("MarkAsWatchedDuration", piMarkAsWatchedDuration)
      Registry.SetKey("MediaPlayer", psMediaPlayer)
      Registry.SetKeyI("MetadataRetention", peMetadataRetention)
      Registry.SetKey("MovieSearchURL", psMovieSearchURL)
      Registry.SetKeyB("OtherOrderByDate", pbOtherOrderByDate)
      Registry.SetKeyI("QueueMax", piQueueMax)
      Registry.SetKeyB("ShowRestricted", pbShowRestricted)
      Registry.SetKeyI("Splitter", piSplitter)
      Registry.SetKeyB("WatchedSync", pbWatchedSync)
      Registry.SetKey("WatchedSyncFile", psWatchedSyncFile)

      ' Each channel is formatted as two uppercase hex digits, so DimGray (105,105,105) is stored
      ' as "#696969". The alpha channel is not stored.
      Registry.SetKey("TrackColor", "#" & TrackColor.R.ToString("X2") & TrackColor.G.ToString("X2") & TrackColor.B.ToString("X2"), poCatalog.Key)
      Registry.SetKey("PlayedColor", "#" & PlayedColor.R.ToString("X2") & PlayedColor.G.ToString("X2") & PlayedColor.B.ToString("X2"), poCatalog.Key)
      Registry.SetKey("PlayingColor", "#" & PlayingColor.R.ToString("X2") & PlayingColor.G.ToString("X2") & PlayingColor.B.ToString("X2"), poCatalog.Key)
      Registry.SetKey("NewColor", "#" & NewColor.R.ToString("X2") & NewColor.G.ToString("X2") & NewColor.B.ToString("X2"), poCatalog.Key)

      Registry.SetKeyB("Enabled", pbTMDBEnabled, "TMDB")
      Registry.SetKeyB("CacheOnly", pbTMDBCacheOnly, "TMDB")
      Registry.SetKey("DataPath", psTMDBDataPath, "TMDB")
      Registry.SetKey("APIKey", psTMDBAPIKey, "TMDB")
      Registry.SetKey("APISearchRoot", psTMDBAPISearchRoot, "TMDB")
      Registry.SetKey("APIMovieRoot", psTMDBAPIMovieRoot, "TMDB")
      Registry.SetKey("ImageRoot", psTMDBImageRoot, "TMDB")

      ' An Other catalog writes none of these keys, so the last CatalogID and its per-catalog
      ' flags stay as they were stored before.
      If poCatalog.Type <> CatalogTypes.Other Then
        Registry.SetKeyI("CatalogID", poCatalog.ID)
        Registry.SetKeyB("ShowWatched", pbShowWatched, poCatalog.Key)
        ' Only a catalog of type Series saves ShowWatchedSeries, Autoplay and LastSeriesID.
        If poCatalog.Type = CatalogTypes.Series Then
          Registry.SetKeyB("ShowWatchedSeries", pbShowWatchedSeries, poCatalog.Key)
          Registry.SetKeyB("Autoplay", pbAutoPlay, poCatalog.Key)
          Registry.SetKeyI("LastSeriesID", piSeriesID, poCatalog.Key)
        End If
      End If

      MyBase.Save()
      ' Flushes after MyBase.Save so the base class's writes are included in the same flush.
      Registry.Flush()
      goLog.StopProc()
      Return True
    Catch ex As Exception
      goLog.StopProc(, ex)
      If gbIsIDE Then Stop
      Return False
    End Try
  End Function

  ''' <summary>
  ''' Returns "" unless bForce is set, or unless the machine-level "Telemetry" key is True and more
  ''' than 90 days have passed since "LastTelemetry". If the last run was 91 days ago, Days is 91
  ''' and the report is built; at exactly 90 days it returns "".
  ''' </summary>
  Public Function Telemetry(Optional bForce As Boolean = False) As String
    If Not bForce Then
      If Not Registry.GetKeyB("Telemetry", False, "", BaseKeys.VolatileMachine) Then Return ""
      ' The fallback date is long past, so a machine with no LastTelemetry stamp passes the 90-day
      ' test on its first opt-in.
      If Date.Now.Subtract(Registry.GetKeyDT("LastTelemetry", New Date(1973, 6, 16).ToString)).Days <= 90 Then Return ""
    End If

    Try
      goLog.StartProc("Options.Telemetry()")
      goLog.Post("Please go to Options > Application > About > Privacy for details and settings.")
      Dim sData = "<Normeto>" & Environment.NewLine
      sData &= String.Format("	<Application Name='{0}' UserKey='{1}'>",
                          My.Application.Info.ProductName,
                          Environment.MachineName.GetHashCode.ToString.TrimStart("-"c)) & Environment.NewLine
      sData &= String.Format("			<AlwaysChooseCatalog>{0}</AlwaysChooseCatalog>", pbAlwaysChooseCatalog) & Environment.NewLine
      sData &= String.Format("			<CatalogSortType>{0}</CatalogSortType>", peCatalogSortType) & Environment.NewLine
      sData &= String.Format("			<HighlightNew>{0}</HighlightNew>", piHighlightNew) & Environment.NewLine
      sData &= String.Format("			<MarkAsWatched>{0}</MarkAsWatched>", pbMarkAsWatched) & Environment.NewLine
      sData &= String.Format("			<MarkAsWatchedDuration>{0}</MarkAsWatchedDuration>", piMarkAsWatchedDuration) & Environment.NewLine
      sData &= String.Format("			<MetadataRetention>{0}</MetadataRetention>", peMetadataRetention) & Environment.NewLine
      sData &= String.Format("			<OtherOrderByDate>{0}</OtherOrderByDate>", pbOtherOrderByDate) & Environment.NewLine
      sData &= String.Format("			<QueueMax>{0}</QueueMax>", piQueueMax) & Environment.NewLine
      sData &= String.Format("			<ShowRestricted>{0}</ShowRestricted>", pbShowRestricted) & Environment.NewLine
      sData &= String.Format("			<TMDBEnabled>{0}</TMDBEnabled>", pbTMDBEnabled) & Environment.NewLine

      ' The parameter is added to goDatabase before calling spGetCatalogs, which consumes it. A
      ' value of 4 is passed as the sort mode.
      goDatabase.Parameters.Add("@SortMode", 4)
      Using dt = goDatabase.GetDataTable("spGetCatalogs", "DT")
        If dt IsNot Nothing Then
          If dt.Rows.Count > 0 Then
            For Each dr As DataRow In dt.Rows
              ' Spaces are removed from the label because the result is used as the registry
              ' section name for that catalog's keys.
              Dim sLabel = dr("Label").ToString.Replace(" ", "")
              ' The element name carries the catalog ID, so catalog 7 produces <Catalog7> ...
              ' </Catalog7>.
              sData &= String.Format("			<Catalog{0}>", dr("CatalogID")) & Environment.NewLine
              sData &= String.Format("				<Type>{0}</Type>", dr("Type")) & Environment.NewLine
              ' Read as raw strings with an empty fallback, so a catalog with no stored value
              ' produces an empty element rather than False.
              sData &= String.Format("				<ShowWatched>{0}</ShowWatched>", Registry.GetKey("ShowWatched", "", sLabel, BaseKeys.Application)) & Environment.NewLine
              ' CStr of the enum gives its number, so the comparison is against "2". Only rows
              ' whose Type column converts to "2" get the series elements.
              If dr("Type").ToString = CStr(CatalogTypes.Series) Then
                sData &= String.Format("				<ShowWatchedSeries>{0}</ShowWatchedSeries>", Registry.GetKey("ShowWatchedSeries", "", sLabel, BaseKeys.Application)) & Environment.NewLine
                sData &= String.Format("				<AutoPlay>{0}</AutoPlay>", Registry.GetKey("AutoPlay", "", sLabel, BaseKeys.Application)) & Environment.NewLine
              End If
              sData &= String.Format("				<Created>{0}</Created>", dr("Created")) & Environment.NewLine
              sData &= String.Format("			</Catalog{0}>", dr("CatalogID")) & Environment.NewLine
            Next
          End If
        End If
      End Using
      sData &= "		<Forms>" & Environment.NewLine
      sData &= String.Format("			<LockWindowOpen>{0}</LockWindowOpen>", Registry.GetKeyB("LockWindowOpen", False, "Main", BaseKeys.User)) & Environment.NewLine
      sData &= String.Format("			<MinimizeOnClose>{0}</MinimizeOnClose>", Registry.GetKeyB("MinimizeOnClose", False, "Main", BaseKeys.User)) & Environment.NewLine
      sData &= String.Format("			<MinimizeToTray>{0}</MinimizeToTray>", Registry.GetKeyB("MinimizeToTray", False, "Main", BaseKeys.User)) & Environment.NewLine
      sData &= String.Format("			<PinToLocation>{0}</PinToLocation>", Registry.GetKeyB("PinToLocation", False, "", BaseKeys.User)) & Environment.NewLine
      sData &= "		</Forms>" & Environment.NewLine
      sData &= "		<System>" & Environment.NewLine
      sData &= String.Format("			<ApplicationLog>{0}</ApplicationLog>", Registry.GetKeyB("ApplicationLog", True, "", BaseKeys.VolatileMachine)) & Environment.NewLine
      sData &= String.Format("			<ApplicationLogMerge>{0}</ApplicationLogMerge>", Registry.GetKeyB("ApplicationLogMerge", False, "", BaseKeys.VolatileMachine)) & Environment.NewLine
      sData &= String.Format("			<ApplicationLogStyle>{0}</ApplicationLogStyle>", Registry.GetKey("ApplicationLogStyle", "Compact", "", BaseKeys.VolatileMachine)) & Environment.NewLine
      sData &= String.Format("			<IdleShutdown>{0}</IdleShutdown>", Registry.GetKeyB("IdleShutdown", False, "", BaseKeys.VolatileMachine)) & Environment.NewLine
      sData &= String.Format("			<IdleShutdownTime>{0}</IdleShutdownTime>", Registry.GetKeyI("IdleTime", 10, "", BaseKeys.VolatileMachine)) & Environment.NewLine
      sData &= String.Format("			<UpdateSchedule>{0}</UpdateSchedule>", Registry.GetKeyI("UpdateSchedule", 3, "", BaseKeys.VolatileMachine)) & Environment.NewLine
      sData &= String.Format("			<UpdateAutomatically>{0}</UpdateAutomatically>", Registry.GetKeyB("UpdateAutomatically", False, "", BaseKeys.VolatileMachine)) & Environment.NewLine
      sData &= String.Format("			<Version>{0}</Version>", Version) & Environment.NewLine
      ' Reads the newest schema version by taking the row with the highest VersionID.
      sData &= String.Format("			<VersionDB>{0}</VersionDB>", goDatabase.GetString("SELECT TOP 1 Version FROM Version ORDER BY VersionID DESC")) & Environment.NewLine
      sData &= "		</System>" & Environment.NewLine
      sData &= "	</Application>" & Environment.NewLine
      sData &= "</Normeto>" & Environment.NewLine
      ' The timestamp is written only after the whole report has been built. A failure earlier
      ' leaves the old stamp, so the next call tries again.
      Registry.SetKeyDT("LastTelemetry", Date.Now, , , BaseKeys.Application)

      ' The log receives the readable text, while the caller gets the escaped form.
      goLog.StopProc(sData)
      ' EscapeDataString percent-encodes the angle brackets, quotes, tabs and newlines, so the
      ' report can be placed in a URL query or form value.
      Return Uri.EscapeDataString(sData)

    Catch ex As Exception
      goLog.StopProc(, ex)
      If gbIsIDE Then Stop
      ' On any failure the caller gets "" — the same result as when telemetry is off or not yet
      ' due.
      Return ""
    End Try
  End Function

End Class
