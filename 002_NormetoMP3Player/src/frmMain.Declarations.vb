' Declares, for the main form, delegate signatures for progress, bookmark, recycle bin and history
' notifications, and enums that number its list and extras menu items.
Imports Normeto.Core
Imports Normeto.Slider
Imports Normeto.Controls

Partial Public Class frmMain
    Inherits Normeto.[Inherits].Forms.FormBase

#Region "Delegates"

    ''' <summary>
    ''' Each delegate passes a list item, a track, a catalog ID or nothing.
    ''' </summary>
    Public Delegate Sub ProgressUpdated(oLVItem As System.Windows.Forms.ListViewItem)
    Public Delegate Sub Bookmarks_Bookmarked()
    Public Delegate Sub Bookmarks_TrackDeleted()
    Public Delegate Sub Bookmarks_CatalogChanged(iCatalogID As Integer)
    Public Delegate Sub RecycleBin_TrackDeleted(oTrack As Track)
    Public Delegate Sub RecycleBin_TrackDeletedBulk()
    Public Delegate Sub RecycleBin_CatalogChanged(iCatalogID As Integer)
    Public Delegate Sub History_TrackPlayed(oTrack As Track)
    Public Delegate Sub History_TrackDeleted()
    Public Delegate Sub History_CatalogChanged(iCatalogID As Integer)

#End Region

#Region "Published Enums"

    Protected Enum LVPlaylistMenuItems
        Bookmark
        '-
        Delete
        AddTracks
    End Enum

    ''' <summary>
    ''' Members count up from zero, so Delete is 14 and CurrentTrackCopyFilename is 16; the dash
    ''' comments take no value, so inserting a member shifts every later number.
    ''' </summary>
    Protected Enum LVTracksMenuItems
        SetNextTrack
        SetLoopTrack
        MarkAsPlayed
        '-
        QueueAdd
        QueueRemove
        '-
        SetMaxVolume
        '-
        OpenArtistPlaylist
        OpenAlbumPlaylist
        OpenGenrePlaylist
        '-
        OpenFolder
        '-
        SearchForTablature
        SearchForLyrics
        '-
        Copy
        Paste
        '-
        Delete
        Exclude
        CurrentTrackCopyFilename
    End Enum

#End Region

#Region "Private Enums"

    Private Enum LVTracksBookmarkMenuItems
        ''' <summary>
        ''' Starting at 40 keeps this range, 40 through View at 46, apart from the track menu's 0 to
        ''' 16.
        ''' </summary>
        Bookmark = 40
        '-
        Delete
        Add2Playlist
        Highlight
        '-
        Seperator
        ClearAll
        View
    End Enum

    Private Enum ExtrasMenuItems
        Bookmarks
        History
        RecycleBin
        '-
        Timer
    End Enum

    Private Enum ExtrasExportMenuItems
        CurrentPlaylistToFolder
        CurrentPlaylistToFile
        SelectedItemsToFolder
        SelectedItemsToFile
    End Enum

#End Region

#Region "Inherited Components"

#End Region

End Class
