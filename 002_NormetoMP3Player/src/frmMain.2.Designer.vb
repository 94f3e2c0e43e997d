Partial Class frmMain
    Inherits Normeto.[Inherits].Forms.FormBase

    Private Enum lblTrackMenuItems As Integer
        TitleArtist = 0
        TitleAlbumArtist = 1
        Filename = 2
    End Enum

    Private Enum slVolumeMenuItems As Integer
        CopyArtist = 0
        CopyAlbum = 1
    End Enum
End Class
