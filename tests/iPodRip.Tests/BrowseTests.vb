Public Class BrowseTests

    <Fact>
    Public Sub GenreArtistAndAlbumNarrowTheListsAndAllResets()
        Start()
        Ui.Run(Sub()
                   MainWindow.lstPlaylists.SelectedIndex = 0
                   MainWindow.lstGenre.SelectedIndex = 1
                   Assert.Equal({"All (2 Artists)", "John coltrane", "Miles davis"}, Items(MainWindow.lstArtist))
                   Assert.Equal({"All (2 Albums)", "Blue train", "Kind of blue"}, Items(MainWindow.lstAlbum))
                   Assert.Equal({"Blue Train", "So What", "Freddie Freeloader"}, Tracks)

                   ' Within the genre, the artist's song of another genre stays out.
                   MainWindow.lstArtist.SelectedIndex = 2
                   Assert.Equal({"All (1 Albums)", "Kind of blue"}, Items(MainWindow.lstAlbum))
                   Assert.Equal({"So What", "Freddie Freeloader"}, Tracks)
                   MainWindow.lstAlbum.SelectedIndex = 1
                   MainWindow.FillThread.Join()
                   Assert.Equal({"So What", "Freddie Freeloader"}, Tracks)

                   ' All artists keeps the genre; all genres clears every filter.
                   MainWindow.lstArtist.SelectedIndex = 0
                   Assert.Equal({"All (2 Artists)", "John coltrane", "Miles davis"}, Items(MainWindow.lstArtist))
                   Assert.Equal(3, Tracks.Length)
                   MainWindow.lstGenre.SelectedIndex = 0
                   Assert.Equal("All (3 Artists)", Items(MainWindow.lstArtist)(0))
                   Assert.Equal(5, Tracks.Length)

                   ' With no genre, the artist is matched in every genre, and then the album too.
                   MainWindow.lstArtist.SelectedIndex = 3
                   Assert.Equal({"All (2 Albums)", "Demos", "Kind of blue"}, Items(MainWindow.lstAlbum))
                   Assert.Equal({"Freddie Freeloader", "So What", "Untitled"}, Tracks.OrderBy(Function(name) name))
                   MainWindow.lstAlbum.SelectedIndex = 1
                   MainWindow.FillThread.Join()
                   Assert.Equal({"Untitled"}, Tracks)
               End Sub)
    End Sub

    <Fact>
    Public Sub APlaylistListsItsTracksInOrderAndTheLibraryComesBack()
        Start()
        Ui.Run(Sub()
                   MainWindow.lstPlaylists.SelectedIndex = 2
                   Assert.Equal({"So What", "Freddie Freeloader", "Blue Train"}, Tracks)
                   MainWindow.lstPlaylists.SelectedIndex = 1
                   Assert.Equal({"Paranoid", "Blue Train"}, Tracks)
                   MainWindow.lstPlaylists.SelectedIndex = 0
                   Assert.Equal({"Blue Train", "Freddie Freeloader", "Paranoid", "So What", "Untitled"}, Tracks)

                   ' Leaving a playlist refills the artist and album lists, so the artist or album
                   ' clicked has no entry left (-1): the handlers' threads then change nothing, and
                   ' the whole library shows.
                   MainWindow.lstPlaylists.SelectedIndex = 1
                   MainWindow.lstArtist.SelectedIndex = 1
                   MainWindow.lstPlaylists.SelectedIndex = 1
                   MainWindow.lstAlbum.SelectedIndex = 1
                   MainWindow.FillThread.Join()
                   Assert.Equal({-1, -1}, {MainWindow.lstArtist.SelectedIndex, MainWindow.lstAlbum.SelectedIndex})
                   MainWindow.ChangeArtist()
                   MainWindow.ChangeAlbum()
                   Assert.Equal(5, Tracks.Length)
               End Sub)
    End Sub

    <Fact>
    Public Sub AColumnHeaderSortsTheTracksByThatColumn()
        Start()
        Ui.Run(Sub()
                   MainWindow.lstPlaylists.SelectedIndex = 0
                   Raise(MainWindow, "lstFiles_ColumnClick", New ColumnClickEventArgs(2))
                   Dim rows = MainWindow.lstFiles.Items.Cast(Of ListViewItem).ToArray
                   Assert.Equal({"Blue train", "Demos", "Kind of blue", "Kind of blue", "Paranoid"}, rows.Select(Function(row) row.SubItems(2).Text))
                   Assert.Equal({Color.FromArgb(230, 255, 255), Color.White}, rows.Take(2).Select(Function(row) row.BackColor))
                   ' The sort holds for later fills, so the other tests get the list unsorted again.
                   MainWindow.lstFiles.ListViewItemSorter = Nothing
               End Sub)
    End Sub

End Class
