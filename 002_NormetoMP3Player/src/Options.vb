' Holds the player's user settings as typed properties and moves them between these fields and the
' registry through the Registry helper. Load and Save each handle their own values first and call
' the base class version last. Values fall into three groups: global ones, catalog-scoped ones
' stored under CatalogKey only while CatalogID is above zero, and fixed subkeys for tray icon
' items, the sleep timer and the progress window. Callers set CatalogID and CatalogName before
' Load or Save, because the gate and the subkey both come from them. Telemetry reads a further set
' of stored values and returns them as an escaped XML string.
Imports Normeto.Core
Imports Normeto.BaseClasses

Public Class Options
  Inherits OptionsBase

  ''' <summary>
  ''' Catalog identifier that gates every catalog-scoped read in Load and write in Save; Save writes
  ''' it but Load never reads it back, so it must be assigned before Load runs.
  ''' </summary>
  Private piCatalogID As Integer = 0
  Private psCatalogName As String = ""
  ''' <summary>
  ''' Registry subkey for catalog-scoped values; only the CatalogName setter changes it, so it keeps
  ''' its initializer until a name is assigned.
  ''' </summary>
  Private psCatalogKey As String = ""
  Private psCatalogPassword As String = ""
  Private piCatalogBookID As Integer = 0

  Private pbAlwaysChooseCatalog As Boolean = False
  ''' <summary>
  ''' Save stores this as an integer, and Load turns it back into the enum with GetKeyE.
  ''' </summary>
  Private peCatalogOrder As CatalogOrderTypes = CatalogOrderTypes.Name
  Private pbNotificationOnTrackStart As Boolean = True
  Private pbShowDeleteDlg As Boolean = False
  Private pbShufflePlus As Boolean = True
  Private piShufflePlusCount As Integer = 10
  Private pbShowLyricsSearch As Boolean = False
  Private pbShowTabSearch As Boolean = False
  ''' <summary>
  ''' Template containing the [ARTIST], [ALBUM] and [TITLE] tokens; this class only stores it, as a
  ''' global value shared by all catalogs.
  ''' </summary>
  Private psSearchLyricsURL As String = "http://www.google.com/search?q=%22[ARTIST]%22+%22[ALBUM]%22+%22[TITLE]%22+%2Blyrics"
  Private psSearchTabURL As String = "http://www.google.com/search?q=%22[ARTIST]%22+%22[ALBUM]%22+%22[TITLE]%22+%2Btablature"

  Private pbAutoSkipMissingTrack As Boolean = True
  Private pbAutoSkipRemoveTrack As Boolean = False
  Private pbMarkPlayed As Boolean = True
  Private pbPlayedFlagOnPlaylistComplete As Boolean = False
  Private pbPlayedFlagOnPlaylistLoad As Boolean = False
  Private pbSkipTrackOnDelete As Boolean = True
  Private pbTrackFocus As Boolean = True
  Private pbCatalogVolume As Boolean = False
  ''' <summary>
  ''' When nothing is stored under the catalog key, Load uses its own literal fallbacks for these
  ''' volume values (500 and 25), not these initializers.
  ''' </summary>
  Private piCatalogVolume As Integer = 0
  Private pbSystemVolume As Boolean = False
  Private piSystemVolume As Integer = 0

  ''' <summary>
  ''' Comma-separated list; Save rewrites any ';' or '|' separators to commas before storing.
  ''' </summary>
  Private psExtensions As String = "mp3,ogg,wma,mid,wav"
  ''' <summary>
  ''' Persisted as one pipe-joined string. Load clears and refills the current list object rather
  ''' than replacing it.
  ''' </summary>
  Private poExcludedFolders As New List(Of String)

  Private pbRepeatMode As Boolean = False
  Private pbShuffleMode As Boolean = False

  ''' <summary>
  ''' The colors have no initializers; Load assigns all eight from stored hex strings, so read them
  ''' only after Load.
  ''' </summary>
  Private ptBookmarkColor As Color
  Private ptErrorColor As Color
  Private ptLoopColor As Color
  Private ptNextColor As Color
  Private ptPlayedColor As Color
  Private ptPlayingColor As Color
  Private ptQuickQueueColor As Color
  Private ptTrackColor As Color

  ''' <summary>
  ''' Stays Date.MinValue until Load reads the stored LastMaintenance value.
  ''' </summary>
  Private pdtLastMaintenance As DateTime = Date.MinValue
  Private piVolume As Integer = 0
  ''' <summary>
  ''' These nested objects are created up front so Load can fill their members in place. If a setter
  ''' replaces one, later Saves write the replacement.
  ''' </summary>
  Private poTrayIconItems As New TrayIconItems()
  Private poSleepTimer As New SleepTimerOptions()
  Private pfrmProgress As New frmProgressOptions()


#Region "Properties"

  Public Property AlwaysChooseCatalog() As Boolean
    <DebuggerStepThrough()> Get
      Return Me.pbAlwaysChooseCatalog
    End Get
    <DebuggerStepThrough()> Set(ByVal value As Boolean)
      Me.pbAlwaysChooseCatalog = value
    End Set
  End Property

  Public Property AutoSkipMissingTrack() As Boolean
    <DebuggerStepThrough()> Get
      Return Me.pbAutoSkipMissingTrack
    End Get
    <DebuggerStepThrough()> Set(ByVal value As Boolean)
      Me.pbAutoSkipMissingTrack = value
    End Set
  End Property

  Public Property AutoSkipRemoveTrack() As Boolean
    <DebuggerStepThrough()> Get
      Return Me.pbAutoSkipRemoveTrack
    End Get
    <DebuggerStepThrough()> Set(ByVal value As Boolean)
      Me.pbAutoSkipRemoveTrack = value
    End Set
  End Property

  Public Property BookmarkColor() As Color
    <DebuggerStepThrough()> Get
      Return Me.ptBookmarkColor
    End Get
    <DebuggerStepThrough()> Set(ByVal value As Color)
      Me.ptBookmarkColor = value
    End Set
  End Property

  Public Property CatalogBookID() As Integer
    <DebuggerStepThrough()> Get
      Return Me.piCatalogBookID
    End Get
    <DebuggerStepThrough()> Set(ByVal value As Integer)
      Me.piCatalogBookID = value
    End Set
  End Property

  Public Property CatalogID() As Integer
    <DebuggerStepThrough()> Get
      Return Me.piCatalogID
    End Get
    <DebuggerStepThrough()> Set(ByVal value As Integer)
      Me.piCatalogID = value
    End Set
  End Property

  ''' <summary>
  ''' Read-only; it changes only as a side effect of setting CatalogName.
  ''' </summary>
  Public ReadOnly Property CatalogKey() As String
    <DebuggerStepThrough()> Get
      Return Me.psCatalogKey
    End Get
  End Property

  Public Property CatalogName() As String
    <DebuggerStepThrough()> Get
      Return Me.psCatalogName
    End Get
    <DebuggerStepThrough()> Set(ByVal value As String)
      Me.psCatalogName = value
      ' Builds the subkey by removing spaces, so "My Music" gives "Catalogs\MyMusic". Names that
      ' differ only in spaces share one subkey. Assigning Nothing throws at Replace after
      ' psCatalogName is already set, so the key keeps its old value.
      Me.psCatalogKey = "Catalogs\" & value.Replace(" ", "")
    End Set
  End Property

  Public Property CatalogOrder() As CatalogOrderTypes
    <DebuggerStepThrough()> Get
      Return Me.peCatalogOrder
    End Get
    <DebuggerStepThrough()> Set(ByVal value As CatalogOrderTypes)
      Me.peCatalogOrder = value
    End Set
  End Property

  Public Property CatalogPassword() As String
    <DebuggerStepThrough()> Get
      Return Me.psCatalogPassword
    End Get
    <DebuggerStepThrough()> Set(ByVal value As String)
      Me.psCatalogPassword = value
    End Set
  End Property

  Public Property CatalogVolume() As Boolean
    <DebuggerStepThrough()> Get
      Return Me.pbCatalogVolume
    End Get
    <DebuggerStepThrough()> Set(ByVal value As Boolean)
      Me.pbCatalogVolume = value
    End Set
  End Property

  Public Property CatalogVolumeValue() As Integer
    <DebuggerStepThrough()> Get
      Return Me.piCatalogVolume
    End Get
    <DebuggerStepThrough()> Set(ByVal value As Integer)
      Me.piCatalogVolume = value
    End Set
  End Property

  Public Property ErrorColor() As Color
    <DebuggerStepThrough()> Get
      Return Me.ptErrorColor
    End Get
    <DebuggerStepThrough()> Set(ByVal value As Color)
      Me.ptErrorColor = value
    End Set
  End Property

  ''' <summary>
  ''' The setter swaps in a new list object; the next Load clears whichever list is current then.
  ''' </summary>
  Public Property ExcludedFolders() As List(Of String)
    <DebuggerStepThrough()> Get
      Return Me.poExcludedFolders
    End Get
    <DebuggerStepThrough()> Set(ByVal value As List(Of String))
      Me.poExcludedFolders = value
    End Set
  End Property

  Public Property Extensions() As String
    <DebuggerStepThrough()> Get
      Return Me.psExtensions
    End Get
    <DebuggerStepThrough()> Set(ByVal value As String)
      Me.psExtensions = value
    End Set
  End Property

  Public Property frmProgress() As frmProgressOptions
    <DebuggerStepThrough()> Get
      Return Me.pfrmProgress
    End Get
    <DebuggerStepThrough()> Set(ByVal value As frmProgressOptions)
      Me.pfrmProgress = value
    End Set
  End Property

  Public Property ShufflePlus() As Boolean
    <DebuggerStepThrough()> Get
      Return Me.pbShufflePlus
    End Get
    <DebuggerStepThrough()> Set(ByVal value As Boolean)
      Me.pbShufflePlus = value
    End Set
  End Property

  Public Property ShufflePlusCount() As Integer
    <DebuggerStepThrough()> Get
      Return Me.piShufflePlusCount
    End Get
    <DebuggerStepThrough()> Set(ByVal value As Integer)
      Me.piShufflePlusCount = value
    End Set
  End Property

  Public Property LastMaintenance() As DateTime
    <DebuggerStepThrough()> Get
      Return Me.pdtLastMaintenance
    End Get
    <DebuggerStepThrough()> Set(ByVal value As DateTime)
      Me.pdtLastMaintenance = value
    End Set
  End Property

  Public Property LoopColor() As Color
    <DebuggerStepThrough()> Get
      Return Me.ptLoopColor
    End Get
    <DebuggerStepThrough()> Set(ByVal value As Color)
      Me.ptLoopColor = value
    End Set
  End Property

  Public Property NextColor() As Color
    <DebuggerStepThrough()> Get
      Return Me.ptNextColor
    End Get
    <DebuggerStepThrough()> Set(ByVal value As Color)
      Me.ptNextColor = value
    End Set
  End Property

  Public Property NotificationOnTrackStart() As Boolean
    Get
      Return Me.pbNotificationOnTrackStart
    End Get
    Set(ByVal value As Boolean)
      Me.pbNotificationOnTrackStart = value
    End Set
  End Property

  Public Property MarkPlayed() As Boolean
    <DebuggerStepThrough()> Get
      Return Me.pbMarkPlayed
    End Get
    <DebuggerStepThrough()> Set(ByVal value As Boolean)
      Me.pbMarkPlayed = value
    End Set
  End Property

  Public Property PlayedColor() As Color
    <DebuggerStepThrough()> Get
      Return Me.ptPlayedColor
    End Get
    <DebuggerStepThrough()> Set(ByVal value As Color)
      Me.ptPlayedColor = value
    End Set
  End Property

  Public Property PlayingColor() As Color
    <DebuggerStepThrough()> Get
      Return Me.ptPlayingColor
    End Get
    <DebuggerStepThrough()> Set(ByVal value As Color)
      Me.ptPlayingColor = value
    End Set
  End Property

  Public Property PlayedFlagOnPlaylistComplete() As Boolean
    <DebuggerStepThrough()> Get
      Return Me.pbPlayedFlagOnPlaylistComplete
    End Get
    <DebuggerStepThrough()> Set(ByVal value As Boolean)
      Me.pbPlayedFlagOnPlaylistComplete = value
    End Set
  End Property

  Public Property PlayedFlagOnPlaylistLoad() As Boolean
    <DebuggerStepThrough()> Get
      Return Me.pbPlayedFlagOnPlaylistLoad
    End Get
    <DebuggerStepThrough()> Set(ByVal value As Boolean)
      Me.pbPlayedFlagOnPlaylistLoad = value
    End Set
  End Property

  Public Property QuickQueueColor() As Color
    <DebuggerStepThrough()> Get
      Return Me.ptQuickQueueColor
    End Get
    <DebuggerStepThrough()> Set(ByVal value As Color)
      Me.ptQuickQueueColor = value
    End Set
  End Property

  Public Property RepeatMode() As Boolean
    <DebuggerStepThrough()> Get
      Return Me.pbRepeatMode
    End Get
    <DebuggerStepThrough()> Set(ByVal value As Boolean)
      Me.pbRepeatMode = value
    End Set
  End Property

  Public Property SearchLyricsURL() As String
    <DebuggerStepThrough()> Get
      Return Me.psSearchLyricsURL
    End Get
    <DebuggerStepThrough()> Set(ByVal value As String)
      Me.psSearchLyricsURL = value
    End Set
  End Property

  Public Property SearchTabURL() As String
    <DebuggerStepThrough()> Get
      Return Me.psSearchTabURL
    End Get
    <DebuggerStepThrough()> Set(ByVal value As String)
      Me.psSearchTabURL = value
    End Set
  End Property

  Public Property ShowDeleteDlg() As Boolean
    <DebuggerStepThrough()> Get
      Return Me.pbShowDeleteDlg
    End Get
    <DebuggerStepThrough()> Set(ByVal value As Boolean)
      Me.pbShowDeleteDlg = value
    End Set
  End Property

  Public Property ShowLyricsSearch() As Boolean
    <DebuggerStepThrough()> Get
      Return Me.pbShowLyricsSearch
    End Get
    <DebuggerStepThrough()> Set(ByVal value As Boolean)
      Me.pbShowLyricsSearch = value
    End Set
  End Property

  Public Property ShowTabSearch() As Boolean
    <DebuggerStepThrough()> Get
      Return Me.pbShowTabSearch
    End Get
    <DebuggerStepThrough()> Set(ByVal value As Boolean)
      Me.pbShowTabSearch = value
    End Set
  End Property

  Public Property ShuffleMode() As Boolean
    <DebuggerStepThrough()> Get
      Return Me.pbShuffleMode
    End Get
    <DebuggerStepThrough()> Set(ByVal value As Boolean)
      Me.pbShuffleMode = value
    End Set
  End Property

  Public Property SkipTrackOnDelete() As Boolean
    <DebuggerStepThrough()> Get
      Return Me.pbSkipTrackOnDelete
    End Get
    <DebuggerStepThrough()> Set(ByVal value As Boolean)
      Me.pbSkipTrackOnDelete = value
    End Set
  End Property

  Public Property SleepTimer() As SleepTimerOptions
    <DebuggerStepThrough()> Get
      Return Me.poSleepTimer
    End Get
    <DebuggerStepThrough()> Set(ByVal value As SleepTimerOptions)
      Me.poSleepTimer = value
    End Set
  End Property

  Public Property SystemVolume() As Boolean
    <DebuggerStepThrough()> Get
      Return Me.pbSystemVolume
    End Get
    <DebuggerStepThrough()> Set(ByVal value As Boolean)
      Me.pbSystemVolume = value
    End Set
  End Property

  Public Property SystemVolumeValue() As Integer
    <DebuggerStepThrough()> Get
      Return Me.piSystemVolume
    End Get
    <DebuggerStepThrough()> Set(ByVal value As Integer)
      Me.piSystemVolume = value
    End Set
  End Property

  Public Property TrackColor() As Color
    <DebuggerStepThrough()> Get
      Return Me.ptTrackColor
    End Get
    <DebuggerStepThrough()> Set(ByVal value As Color)
      Me.ptTrackColor = value
    End Set
  End Property

  Public Property TrackFocus() As Boolean
    <DebuggerStepThrough()> Get
      Return Me.pbTrackFocus
    End Get
    <DebuggerStepThrough()> Set(ByVal value As Boolean)
      Me.pbTrackFocus = value
    End Set
  End Property

  Public Property TrayIconItems() As TrayIconItems
    <DebuggerStepThrough()> Get
      Return Me.poTrayIconItems
    End Get
    <DebuggerStepThrough()> Set(ByVal value As TrayIconItems)
      Me.poTrayIconItems = value
    End Set
  End Property

  Public Property Volume() As Integer
    <DebuggerStepThrough()> Get
      Return Me.piVolume
    End Get
    <DebuggerStepThrough()> Set(ByVal value As Integer)
      Me.piVolume = value
    End Set
  End Property

#End Region

#Region "Methods"

  ''' <summary>
  ''' Reads in a fixed order: global values, catalog-scoped values when CatalogID &gt; 0, colors,
  ''' volume, maintenance date, fixed subkeys, then the base class. Returns True on success. On any
  ''' exception it logs, stops in the IDE, still runs MyBase.Load and returns False.
  ''' </summary>
  <DebuggerStepThrough()>
  Public Overrides Function Load() As Boolean
    Try
      goLog.StartProc("Options.Load()")
      ' Global reads pass the current field as their fallback, so a missing value keeps whatever
      ' the field already holds, which starts as its initializer.
      Me.pbAlwaysChooseCatalog = Registry.GetKeyB("AlwaysChooseCatalog", Me.pbAlwaysChooseCatalog)
      Me.peCatalogOrder = Registry.GetKeyE(Of CatalogOrderTypes)("CatalogOrder", Me.peCatalogOrder)
      Me.pbNotificationOnTrackStart = Registry.GetKeyB("NotificationOnTrackStart", Me.pbNotificationOnTrackStart)
      Me.psSearchLyricsURL = Registry.GetKey("SearchLyricsURL", Me.psSearchLyricsURL)
      Me.psSearchTabURL = Registry.GetKey("SearchTabURL", Me.psSearchTabURL)
      Me.pbShowDeleteDlg = Registry.GetKeyB("ShowDeleteDlg", Me.pbShowDeleteDlg)
      Me.pbShufflePlus = Registry.GetKeyB("ShufflePlus", Me.pbShufflePlus)

      Me.piShufflePlusCount = Registry.GetKeyI("ShufflePlusCount", Me.piShufflePlusCount)

      ' With CatalogID at zero this whole block is skipped, and these fields keep their current
      ' values.
      If Me.piCatalogID > 0 Then
        Me.pbAutoSkipMissingTrack = Registry.GetKeyB("AutoSkipMissingTrack", Me.pbAutoSkipMissingTrack, psCatalogKey)
        Me.pbAutoSkipRemoveTrack = Registry.GetKeyB("AutoSkipRemoveTrack", Me.pbAutoSkipRemoveTrack, psCatalogKey)
        Me.psExtensions = Registry.GetKey("Extensions", Me.psExtensions, psCatalogKey)
        Me.pbMarkPlayed = Registry.GetKeyB("MarkPlayed", Me.pbMarkPlayed, psCatalogKey)
        ' From here on, the fallbacks are literals, not the current fields. For example, a catalog
        ' with no stored SkipTrackOnDelete loads False, even though the field starts as True.
        Me.pbPlayedFlagOnPlaylistComplete = Registry.GetKeyB("PlayedFlagOnPlaylistComplete", False, psCatalogKey)
        Me.pbPlayedFlagOnPlaylistLoad = Registry.GetKeyB("PlayedFlagOnPlaylistLoad", False, psCatalogKey)
        Me.pbRepeatMode = Registry.GetKeyB("RepeatMode", False, psCatalogKey)
        Me.pbShuffleMode = Registry.GetKeyB("ShuffleMode", False, psCatalogKey)
        Me.pbSkipTrackOnDelete = Registry.GetKeyB("SkipTrackOnDelete", False, psCatalogKey)
        Me.pbTrackFocus = Registry.GetKeyB("TrackFocus", True, psCatalogKey)
        Me.pbCatalogVolume = Registry.GetKeyB("CatalogVolume", False, psCatalogKey)
        ' The literal fallbacks 500 and 25 apply only when the catalog subkey has no value for
        ' these names.
        Me.piCatalogVolume = Registry.GetKeyI("CatalogVolumeValue", 500, psCatalogKey)
        Me.pbSystemVolume = Registry.GetKeyB("SystemVolume", False, psCatalogKey)
        Me.piSystemVolume = Registry.GetKeyI("SystemVolumeValue", 25, psCatalogKey)

        Me.pbShowTabSearch = Registry.GetKeyB("ShowTabSearch", False, psCatalogKey)
        Me.pbShowLyricsSearch = Registry.GetKeyB("ShowLyricsSearch", False, psCatalogKey)

        'Excluded folders
        Me.poExcludedFolders.Clear()
        ' The list is cleared first, so a stored empty string leaves no stale entries. The Length
        ' check is needed because splitting an empty string yields one empty element.
        ' "C:\Music\Old|D:\Temp" gives two folders.
        Dim psExcludedFolders As String = Registry.GetKey("ExcludedFolders", "", psCatalogKey)
        If psExcludedFolders.Length > 0 Then Me.poExcludedFolders.AddRange(psExcludedFolders.Split("|"c))
      End If

      ' Colors are read from psCatalogKey even outside the CatalogID check. Each string goes
      ' through ColorTranslator.FromHtml, so a malformed stored value throws and sends Load to the
      ' Catch.
      Me.ptBookmarkColor = ColorTranslator.FromHtml(Registry.GetKey("BookmarkColor", "#008000", psCatalogKey))
      Me.ptErrorColor = ColorTranslator.FromHtml(Registry.GetKey("ErrorColor", "#ff0000", psCatalogKey))
      Me.ptLoopColor = ColorTranslator.FromHtml(Registry.GetKey("LoopColor", "#0080ff", psCatalogKey))
      Me.ptNextColor = ColorTranslator.FromHtml(Registry.GetKey("NextColor", "#0080ff", psCatalogKey))
      Me.ptQuickQueueColor = ColorTranslator.FromHtml(Registry.GetKey("QuickQueueColor", "#ff8000", psCatalogKey))
      Me.ptPlayedColor = ColorTranslator.FromHtml(Registry.GetKey("PlayedColor", "#AAAAAA", psCatalogKey))
      Me.ptPlayingColor = ColorTranslator.FromHtml(Registry.GetKey("PlayingColor", "#EEEE00", psCatalogKey))

      Me.ptTrackColor = ColorTranslator.FromHtml(Registry.GetKey("TrackColor", "#F5F5F5", psCatalogKey))

      ' Volume is global, not catalog-scoped, and falls back to 500.
      Me.piVolume = Registry.GetKeyI("Volume", 500)


      ' No fallback is passed here; the result for a missing value is whatever GetKeyDT returns.
      Me.pdtLastMaintenance = Registry.GetKeyDT("LastMaintenance")

      ' Tray icon flags use each member's current value as the fallback, all under the fixed
      ' TrayIconItems subkey.
      With Me.poTrayIconItems
        .Bookmark = Registry.GetKeyB("Bookmark", .Bookmark, "TrayIconItems")
        .Delete = Registry.GetKeyB("Delete", .Delete, "TrayIconItems")
        .Exclude = Registry.GetKeyB("Exclude", .Exclude, "TrayIconItems")
        .ExcludeAlbum = Registry.GetKeyB("ExcludeAlbum", .ExcludeAlbum, "TrayIconItems")
        .ExcludeArtist = Registry.GetKeyB("ExcludeArtist", .ExcludeArtist, "TrayIconItems")
        .OpenFolder = Registry.GetKeyB("OpenFolder", .OpenFolder, "TrayIconItems")
        .SkipAlbum = Registry.GetKeyB("SkipAlbum", .SkipAlbum, "TrayIconItems")
        .SkipArtist = Registry.GetKeyB("SkipArtist", .SkipArtist, "TrayIconItems")
      End With

      ' Sleep timer values use literal fallbacks under the SleepTimer subkey. Action is parsed
      ' back from the numeric text that Save writes.
      With Me.SleepTimer
        .Type = Registry.GetKeyI("Type", 1, "SleepTimer")
        .HourValue = Registry.GetKeyI("Hours", 2, "SleepTimer")
        .MinuteValue = Registry.GetKeyI("Minutes", 120, "SleepTimer")
        .Action = Registry.GetKeyE(Of SleepTimerOptions.SleepTimerOptionsActions)("Action", SleepTimerOptions.SleepTimerOptionsActions.Fade, "SleepTimer")
      End With

      ' Unlike the reads above, the progress window values pass BaseKeys.Application with the
      ' Progress subkey.
      Me.frmProgress.KeepOpen = Registry.GetKeyB("KeepOpen", False, "Progress", BaseKeys.Application)
      Me.frmProgress.ExpandedHeight = Registry.GetKeyI("ExpandedHeight", 0, "Progress", BaseKeys.Application)

      ' The base Load runs before the check below, so poSQL holds any stored connection values
      ' when Server is tested.
      MyBase.Load()

      'If no previous SQL Server settings exist.
      If Me.poSQL.Server.Length = 0 Then
        ' When no server is stored, the user, password and database are built from the product
        ' name. The database gets a "_Dev" suffix in the IDE, so "Player" becomes "Player_Dev".
        ' Server "." is the local machine. Save persists these at once, so later Loads skip this
        ' block.
        Me.poSQL.User = My.Application.Info.ProductName
        Me.poSQL.Password = My.Application.Info.ProductName.ToLower
        Me.poSQL.Database = My.Application.Info.ProductName & If(gbIsIDE, "_Dev", "")
        Me.poSQL.Server = "."
        Me.poSQL.WinAuth = False
        Me.Save()
      End If

      goLog.StopProc()
      Return True
    Catch ex As Exception
      goLog.StopProc(, ex)
      ' The Stop statement breaks into the debugger only when running in the IDE.
      If gbIsIDE Then Stop
      ' Base settings still load after a failure. If the failure came after the earlier
      ' MyBase.Load call, the base Load runs a second time.
      MyBase.Load()
      Return False
    End Try
  End Function

  ''' <summary>
  ''' Writes the same groups as Load, and also writes CatalogID inside the catalog block. The base
  ''' Save and Registry.Flush run last, so an exception before them skips both and returns False.
  ''' </summary>
  <DebuggerStepThrough()>
  Public Overrides Function Save() As Boolean
    Try
      goLog.StartProc("Options.Save()")
      Registry.SetKeyB("AlwaysChooseCatalog", Me.pbAlwaysChooseCatalog)
      ' The enum goes in as its integer value, matching Load's GetKeyE.
      Registry.SetKeyI("CatalogOrder", Me.peCatalogOrder)
      Registry.SetKeyB("NotificationOnTrackStart", Me.pbNotificationOnTrackStart)
      Registry.SetKey("SearchLyricsURL", Me.psSearchLyricsURL)
      Registry.SetKey("SearchTabURL", Me.psSearchTabURL)
      Registry.SetKeyB("ShowDeleteDlg", Me.pbShowDeleteDlg)
      Registry.SetKeyB("ShufflePlus", Me.pbShufflePlus)
      Registry.SetKeyI("ShufflePlusCount", Me.piShufflePlusCount)

      ' Volume is written globally, outside the catalog block, just as Load reads it.
      Registry.SetKeyI("Volume", Me.piVolume)

      If Me.piCatalogID > 0 Then
        ' CatalogID is stored as text, and only when positive.
        Registry.SetKey("CatalogID", Me.piCatalogID.ToString)
        Registry.SetKeyB("AutoSkipMissingTrack", Me.pbAutoSkipMissingTrack, psCatalogKey)
        Registry.SetKeyB("AutoSkipRemoveTrack", Me.pbAutoSkipRemoveTrack, psCatalogKey)
        ' Separators are normalized before storing, so "mp3;ogg|wav" is saved as "mp3,ogg,wav".
        Registry.SetKey("Extensions", Me.psExtensions.Replace(";"c, ","c).Replace("|"c, ","c), psCatalogKey)

        ' The pipe join mirrors Load's split, and an empty list stores an empty string, which Load
        ' reads back as no folders. A folder path containing '|' would come back as two entries.
        Registry.SetKey("ExcludedFolders", If(Me.poExcludedFolders.Count = 0, "", String.Join("|", Me.poExcludedFolders.ToArray)), psCatalogKey)

        Registry.SetKeyB("MarkPlayed", Me.pbMarkPlayed, psCatalogKey)
        Registry.SetKeyB("PlayedFlagOnPlaylistComplete", Me.pbPlayedFlagOnPlaylistComplete, psCatalogKey)
        Registry.SetKeyB("PlayedFlagOnPlaylistLoad", Me.pbPlayedFlagOnPlaylistLoad, psCatalogKey)
        Registry.SetKeyB("RepeatMode", Me.pbRepeatMode, psCatalogKey)
        Registry.SetKeyB("ShuffleMode", Me.pbShuffleMode, psCatalogKey)
        Registry.SetKeyB("SkipTrackOnDelete", Me.pbSkipTrackOnDelete, psCatalogKey)
        Registry.SetKeyB("TrackFocus", Me.pbTrackFocus, psCatalogKey)
        Registry.SetKeyB("CatalogVolume", Me.pbCatalogVolume, psCatalogKey)
        Registry.SetKeyI("CatalogVolumeValue", Me.piCatalogVolume, psCatalogKey)
        Registry.SetKeyB("SystemVolume", Me.pbSystemVolume, psCatalogKey)
        Registry.SetKeyI("SystemVolumeValue", Me.piSystemVolume, psCatalogKey)

        Registry.SetKeyB("ShowTabSearch", Me.pbShowTabSearch, psCatalogKey)
        Registry.SetKeyB("ShowLyricsSearch", Me.pbShowLyricsSearch, psCatalogKey)

      End If

      ' Each color is written as #RRGGBB, two uppercase hex digits per channel, and alpha is
      ' dropped. R=255, G=128, B=0 gives "#FF8000". Like the reads, these writes run outside the
      ' CatalogID check.
      Registry.SetKey("BookmarkColor", "#" & Me.ptBookmarkColor.R.ToString("X2") & Me.ptBookmarkColor.G.ToString("X2") & Me.ptBookmarkColor.B.ToString("X2"), psCatalogKey)
      Registry.SetKey("ErrorColor", "#" & Me.ptErrorColor.R.ToString("X2") & Me.ptErrorColor.G.ToString("X2") & Me.ptErrorColor.B.ToString("X2"), psCatalogKey)
      Registry.SetKey("LoopColor", "#" & Me.ptLoopColor.R.ToString("X2") & Me.ptLoopColor.G.ToString("X2") & Me.ptLoopColor.B.ToString("X2"), psCatalogKey)
      Registry.SetKey("NextColor", "#" & Me.ptNextColor.R.ToString("X2") & Me.ptNextColor.G.ToString("X2") & Me.ptNextColor.B.ToString("X2"), psCatalogKey)
      Registry.SetKey("PlayedColor", "#" & Me.ptPlayedColor.R.ToString("X2") & Me.ptPlayedColor.G.ToString("X2") & Me.ptPlayedColor.B.ToString("X2"), psCatalogKey)
      Registry.SetKey("PlayingColor", "#" & Me.ptPlayingColor.R.ToString("X2") & Me.ptPlayingColor.G.ToString("X2") & Me.ptPlayingColor.B.ToString("X2"), psCatalogKey)
      Registry.SetKey("QuickQueueColor", "#" & Me.ptQuickQueueColor.R.ToString("X2") & Me.ptQuickQueueColor.G.ToString("X2") & Me.ptQuickQueueColor.B.ToString("X2"), psCatalogKey)
      Registry.SetKey("TrackColor", "#" & Me.ptTrackColor.R.ToString("X2") & Me.ptTrackColor.G.ToString("X2") & Me.ptTrackColor.B.ToString("X2"), psCatalogKey)

      With Me.poTrayIconItems
        Registry.SetKeyB("Bookmark", .Bookmark, "TrayIconItems")
        Registry.SetKeyB("Delete", .Delete, "TrayIconItems")
        Registry.SetKeyB("Exclude", .Exclude, "TrayIconItems")
        Registry.SetKeyB("ExcludeAlbum", .ExcludeAlbum, "TrayIconItems")
        Registry.SetKeyB("ExcludeArtist", .ExcludeArtist, "TrayIconItems")
        Registry.SetKeyB("OpenFolder", .OpenFolder, "TrayIconItems")
        Registry.SetKeyB("SkipAlbum", .SkipAlbum, "TrayIconItems")
        Registry.SetKeyB("SkipArtist", .SkipArtist, "TrayIconItems")
      End With

      With Me.SleepTimer
        Registry.SetKeyI("Type", .Type, "SleepTimer")
        Registry.SetKeyI("Hours", .HourValue, "SleepTimer")
        Registry.SetKeyI("Minutes", .MinuteValue, "SleepTimer")
        ' ToString("d") writes the enum's numeric value, which Load's GetKeyE parses back.
        Registry.SetKey("Action", .Action.ToString("d"), "SleepTimer")
      End With

      Registry.SetKeyB("KeepOpen", Me.frmProgress.KeepOpen, "Progress", BaseKeys.Application)
      Registry.SetKeyI("ExpandedHeight", Me.frmProgress.ExpandedHeight, "Progress", BaseKeys.Application)

      ' Registry.Flush is the final registry call, made after the base class has written its own
      ' values.
      MyBase.Save()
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
  ''' Returns URI-escaped XML of selected application and system values. It returns an empty string
  ''' when telemetry is off, when the last run was 90 or fewer days ago, or when building fails.
  ''' bForce skips both checks.
  ''' </summary>
  Public Function Telemetry(Optional bForce As Boolean = False) As String
    If Not bForce Then
      ' Opt-in flag read under the Company base key; when it is absent, the fallback is False, so
      ' telemetry is off.
      Dim bActive As Boolean = Registry.GetKeyB("Telemetry", False, , BaseKeys.Company)
      If bActive = False Then Return ""
      Dim dtLast As Date = Registry.GetKeyDT("LastTelemetry", New Date(1973, 6, 16).ToString)
      ' TimeSpan.Days counts whole days, so 90 days and 23 hours still returns empty and 91 days
      ' proceeds. With no stored LastTelemetry, the fallback date is far enough back to pass.
      If (DateTime.Now - dtLast).Days <= 90 Then Return ""
    End If

    Try
      goLog.StartProc("Options.Telemetry()")

      goLog.Post("Please go to Options > Application > About > Privacy for details and settings.")

      Dim psXML As String = "<Normeto>" & Environment.NewLine

      ' UserKey is the machine name's string hash with any leading minus sign trimmed, so a hash
      ' of -12345 is sent as "12345".
      psXML &= String.Format(vbTab & "<Application Name='{0}' UserKey='{1}'>", My.Application.Info.ProductName, Environment.MachineName.GetHashCode.ToString.TrimStart("-"c)) & Environment.NewLine
      psXML &= vbTab & vbTab & "<Forms>" & Environment.NewLine
      ' String.Format renders the booleans as "True" or "False" inside each element.
      psXML &= String.Format(vbTab & vbTab & vbTab & "<LockWindowOpen>{0}</LockWindowOpen>", Registry.GetKeyB("LockWindowOpen", False, "Main", BaseKeys.Application)) & Environment.NewLine
      psXML &= String.Format(vbTab & vbTab & vbTab & "<MinimizeOnClose>{0}</MinimizeOnClose>", Registry.GetKeyB("MinimizeOnClose", False, "Main", BaseKeys.Application)) & Environment.NewLine
      psXML &= String.Format(vbTab & vbTab & vbTab & "<MinimizeToTray>{0}</MinimizeToTray>", Registry.GetKeyB("MinimizeToTray", False, "Main", BaseKeys.Application)) & Environment.NewLine
      ' PinToLocation is read with no subkey, unlike the three values above, which are read under
      ' Main.
      psXML &= String.Format(vbTab & vbTab & vbTab & "<PinToLocation>{0}</PinToLocation>", Registry.GetKeyB("PinToLocation", False, , BaseKeys.Application)) & Environment.NewLine
      psXML &= vbTab & vbTab & "</Forms>" & Environment.NewLine

      psXML &= vbTab & vbTab & "<System>" & Environment.NewLine
      psXML &= String.Format(vbTab & vbTab & vbTab & "<ApplicationLog>{0}</ApplicationLog>", Registry.GetKeyB("ApplicationLog", True, , BaseKeys.Company)) & Environment.NewLine
      psXML &= String.Format(vbTab & vbTab & vbTab & "<ApplicationLogMerge>{0}</ApplicationLogMerge>", Registry.GetKeyB("ApplicationLogMerge", False, , BaseKeys.Company)) & Environment.NewLine
      psXML &= String.Format(vbTab & vbTab & vbTab & "<ApplicationLogStyle>{0}</ApplicationLogStyle>", Registry.GetKey("ApplicationLogStyle", "Compact", , BaseKeys.Company)) & Environment.NewLine
      psXML &= String.Format(vbTab & vbTab & vbTab & "<IdleShutdown>{0}</IdleShutdown>", Registry.GetKeyB("IdleShutdown", False, , BaseKeys.Company)) & Environment.NewLine
      ' The IdleShutdownTime element takes its value from the stored IdleTime setting.
      psXML &= String.Format(vbTab & vbTab & vbTab & "<IdleShutdownTime>{0}</IdleShutdownTime>", Registry.GetKeyI("IdleTime", 10, , BaseKeys.Company)) & Environment.NewLine
      psXML &= String.Format(vbTab & vbTab & vbTab & "<UpdateSchedule>{0}</UpdateSchedule>", Registry.GetKeyI("UpdateSchedule", 3, , BaseKeys.Company)) & Environment.NewLine
      psXML &= String.Format(vbTab & vbTab & vbTab & "<UpdateAutomatically>{0}</UpdateAutomatically>", Registry.GetKeyB("UpdateAutomatically", False, , BaseKeys.Company)) & Environment.NewLine
      psXML &= String.Format(vbTab & vbTab & vbTab & "<Version>{0}</Version>", MyBase.Version) & Environment.NewLine
      ' The database version is the Version column of the row with the highest VersionID. A query
      ' failure lands in the Catch and returns empty without stamping LastTelemetry.
      psXML &= String.Format(vbTab & vbTab & vbTab & "<VersionDB>{0}</VersionDB>", goDatabase.GetString("SELECT TOP 1 Version FROM Version ORDER BY VersionID DESC")) & Environment.NewLine
      psXML &= vbTab & vbTab & "</System>" & Environment.NewLine

      psXML &= vbTab & "</Application>" & Environment.NewLine
      psXML &= "</Normeto>" & Environment.NewLine

      ' The stamp is written only after the XML is complete, so a failed attempt is tried again on
      ' the next call.
      Registry.SetKeyDT("LastTelemetry", DateTime.Now)
      goLog.StopProc(psXML)
      ' EscapeDataString percent-encodes brackets, quotes, tabs and newlines, so '<' becomes %3C
      ' and the whole document travels as one string.
      Return Uri.EscapeDataString(psXML)
    Catch ex As Exception
      goLog.StopProc(, ex)
      If gbIsIDE Then Stop
      Return ""
    End Try
  End Function

#End Region

  ''' <summary>
  ''' Holder for the progress window's two persisted values, which Load and Save keep under the
  ''' Progress subkey with the Application base key.
  ''' </summary>
  Public Class frmProgressOptions
    Public Property KeepOpen As Boolean = False
    Public Property ExpandedHeight As Integer = 0
  End Class


End Class
