''' <summary>
''' Reads the ID3v2 tag of an mp3 file into a Track, through TagLibSharp. Nothing means the tag
''' could not be read.
''' </summary>
Public Class MP3Tag

    Public Shared Function ReadID3v2Tag(ByVal sFileName As String) As Track
        Return ReadTag(sFileName, TagLib.TagTypes.Id3v2)
    End Function

    ''' <summary>
    ''' Fills Artist, Album, Title, Genre, TrackNumber and FileName from the given tag of the file.
    ''' </summary>
    Friend Shared Function ReadTag(ByVal sFileName As String, ByVal eType As TagLib.TagTypes) As Track
        Try
            Using oFile As TagLib.File = TagLib.File.Create(sFileName)
                Dim oTag As TagLib.Tag = oFile.GetTag(eType, False)
                If oTag Is Nothing Then oTag = oFile.Tag
                Return New Track With {
                    .Artist = If(oTag.JoinedPerformers, ""),
                    .Album = If(oTag.Album, ""),
                    .Title = If(oTag.Title, IO.Path.GetFileNameWithoutExtension(sFileName)),
                    .Genre = If(oTag.FirstGenre, ""),
                    .TrackNumber = CInt(oTag.Track),
                    .FileName = sFileName
                }
            End Using
        Catch ex As Exception
            goLog.StartStopProc($"MP3Tag.ReadTag({sFileName})", "", ex)
            Return Nothing
        End Try
    End Function

End Class

''' <summary>
''' Reads the Vorbis comment of a flac file into a Track, through TagLibSharp.
''' </summary>
Public Class FLACTag

    Public Shared Function ReadFLACTag(ByVal sFileName As String) As Track
        Return MP3Tag.ReadTag(sFileName, TagLib.TagTypes.Xiph)
    End Function

End Class
