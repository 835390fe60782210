''' <summary>
''' Plain record for one track's metadata, with every field, counts and ratings included, held as a
''' string.
''' </summary>
Public Class Song
    Inherits ImportData

    Public SongID As String
    Public SongName As String
    Public SongPath As String
    Public SongAlbum As String
    Public SongArtist As String
    Public SongGenre As String
    Public SongEncoding As String
    Public SongStarRating As String
    Public SongPlayCount As String
    Public SongDBID As String
    Public iTunesDBID As String
End Class
