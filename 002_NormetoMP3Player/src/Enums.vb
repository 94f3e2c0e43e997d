''' <summary>
''' Play groups in the order of the lstPlaygroups items and the playlist image indexes.
''' </summary>
Public Enum PlayGroups
    None = -1
    Tracks = 0
    All = 0
    Artist = 1
    Album = 2
    Genre = 3
End Enum

Public Enum ListSortType
    ArtistAlbumTrack
End Enum

Public Enum ExportMode
    Folder
    TextFile
End Enum

Public Enum ViewStates
    [Default]
    NewOnly
    ExistingOnly
End Enum

Public Enum CatalogOrderTypes
    Name
    Created
    Modified
End Enum

Public Enum RollingStackOrder
    LIFO
    FIFO
End Enum

Public Enum ToolbuttonIndexes
    Play
    Pause
    [Stop]
    [Next]
    Previous
    Restart
End Enum

Public Enum TrayIconMenuItems
    Play
    [Next]
    [Stop]
    Pause
    Bookmark
    SkipArtist
    SkipAlbum
    Delete
    Exclude
    ExcludeAlbum
    ExcludeArtist
    OpenFolder
End Enum

''' <summary>
''' Offsets passed to SetItemFocus as the number of rows kept above the focused one.
''' </summary>
Public Enum eControls
    TrackView = 3
End Enum
