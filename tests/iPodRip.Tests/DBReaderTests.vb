''' <summary>
''' Builds the library from drive E on the UI thread and checks what DataBase.Control reads: each
''' song's fields, the playlists and the song table. Song IDs count from 0, while the DBIDs start at
''' 100, as the iPod image numbers its tracks.
''' </summary>
Public Class DBReaderTests

    <Fact>
    Public Sub ControlReadsEverySongAndPlaylist()
        Start()
        Ui.Run(Sub()
                   myDS = New DataSet
                   Drive = "E"
                   DataBase.Control()
               End Sub)
        Dim songs() As Song = DataBase.songBook.Songs
        ' The book ends with one blank song.
        Assert.Equal(6, songs.Length)
        Assert.Null(songs(5).SongName)
        Dim blueTrain As Song = songs(0)
        ' The rating reads back as the image stores it, stars times 20, so 100 is five stars. The
        ' path's colon separators come back as backslashes.
        Assert.Equal({"0", "Blue Train", ":\iPod_Control\Music\F00\T001.mp3", "Blue train", "John coltrane", "Jazz", "MPEG audio file", "100", "12", "100"},
                     {blueTrain.SongID, blueTrain.SongName, blueTrain.SongPath, blueTrain.SongAlbum, blueTrain.SongArtist, blueTrain.SongGenre,
                      blueTrain.SongEncoding, blueTrain.SongStarRating, blueTrain.SongPlayCount, blueTrain.SongDBID})
        Assert.Equal({"So What", "AAC audio file", "80", "0", "101"}, {songs(1).SongName, songs(1).SongEncoding, songs(1).SongStarRating, songs(1).SongPlayCount, songs(1).SongDBID})
        ' A song with no genre is filed under Unknown.
        Assert.Equal({"Untitled", "Unknown", "20"}, {songs(4).SongName, songs(4).SongGenre, songs(4).SongStarRating})

        Assert.Equal({"iPod Library", "Favourites", "Late Night"}, PlayListNames)
        Assert.Equal({"100", "101", "102", "103", "104"}, PlayLists(0))
        Assert.Equal({"102", "100"}, PlayLists(1))
        Assert.Equal({"101", "103", "100"}, PlayLists(2))
        ' The blank song at the end fails the name filter, leaving the five named songs.
        Assert.Equal(5, myDS.Tables(1).Select("SongName <> ''").Length)
    End Sub

End Class
