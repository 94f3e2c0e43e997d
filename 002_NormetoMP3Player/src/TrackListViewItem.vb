''' <summary>
''' A list row for a track, keyed by its TrackID. Rows made from a Track show Title, Artist and
''' time; rows made from values show Title, Album and Artist.
''' </summary>
Public Class TrackListViewItem
    Inherits Normeto.Controls.PKListViewItem

    Public Property Artist As String = ""
    Public Property Album As String = ""

    Public Sub New()
    End Sub

    Public Sub New(ByVal oTrack As Track)
        MyBase.New(oTrack.ID, oTrack.Title)
        Artist = oTrack.Artist
        Album = oTrack.Album
        SubItems.Add(oTrack.Artist)
        SubItems.Add(oTrack.DurationTime)
    End Sub

    Public Sub New(ByVal sID As String, ByVal sTitle As String, ByVal sAlbum As String, ByVal sArtist As String)
        Me.sID = sID
        Text = sTitle
        Artist = sArtist
        Album = sAlbum
        SubItems.Add(sAlbum)
        SubItems.Add(sArtist)
    End Sub

End Class
