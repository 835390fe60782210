''' <summary>
''' Checks the program's start with the iPod image present and with it absent, and checks that a
''' main window can be disposed. Each test first calls Start, which opens the program once for the
''' whole run, so the window and lists these tests read are shared with the other test classes.
''' </summary>
Public Class StartTests

    <Fact>
    Public Sub StartFindsTheiPodAndOpensTheMainWindowWithItsLists()
        Start()
        Assert.Equal("Loading iPod Data...", StartSplash.lblLoading.Text)
        Assert.Equal("Welcome to iPodRip for windows", Welcome)
        Assert.True(File.Exists(Documents & "/SongBook.xml"))
        WaitFor(Function() Not Filler.Visible)
        Ui.Run(Sub()
                   Assert.True(MainWindow.Visible)
                   ShowLibrary()
                   Assert.Equal({"iPod Library", "Favourites", "Late Night"}, Items(MainWindow.lstPlaylists))
                   Assert.Equal({"All (3 Genres)", "Jazz", "Rock", "Unknown"}, Items(MainWindow.lstGenre))
                   ' Names are shown in sentence case, and the song with no genre is listed under
                   ' Unknown, one of the 3 genres counted.
                   Assert.Equal({"All (3 Artists)", "Black sabbath", "John coltrane", "Miles davis"}, Items(MainWindow.lstArtist))
                   Assert.Equal({"All (4 albums)", "Blue train", "Demos", "Kind of blue", "Paranoid"}, Items(MainWindow.lstAlbum))
                   Dim rows = MainWindow.lstFiles.Items.Cast(Of ListViewItem).ToArray
                   Assert.Equal({"Blue Train", "Freddie Freeloader", "Paranoid", "So What", "Untitled"}, rows.Select(Function(r) r.Text))
                   Assert.Equal({"John coltrane", "Kind of blue"}, {rows(0).SubItems(1).Text, rows(1).SubItems(2).Text})
                   ' Rows alternate between a light cyan and white, starting with the cyan.
                   Assert.Equal({Color.FromArgb(230, 255, 255), Color.White, Color.FromArgb(230, 255, 255)}, rows.Take(3).Select(Function(r) r.BackColor))
               End Sub)
    End Sub

    <Fact>
    Public Sub TheMainWindowReleasesWhatItHoldsWhenDisposed()
        Start()
        Ui.Run(Sub()
                   Dim window As New MainScreen
                   window.Dispose()
                   Assert.True(window.IsDisposed)
               End Sub)
    End Sub

    <Fact>
    Public Sub WithNoiPodTheSplashSaysSoAndLooksAgain()
        Start()
        Install()
        Dim splash As StartUp = Nothing
        ' Away from the iPod folder, the new splash finds no iPod and keeps its timer running to
        ' look again. The Finally puts the folder back for later tests.
        Environment.CurrentDirectory = Root
        Try
            Ui.Run(Sub()
                       splash = New StartUp
                       splash.Show()
                   End Sub)
            Assert.Equal("No iPod Found - Please Connect", splash.lblLoading.Text)
            Assert.True(splash.Timer1.Enabled)
        Finally
            Environment.CurrentDirectory = iPodFolder
        End Try
        myDS = New DataSet
        ' With the folder restored and an empty data set, the timer's next look finds the iPod and
        ' shows the welcome, which is answered here from the test thread.
        Assert.Equal("Welcome to iPodRip for windows", Answer("OK"))
        Assert.Equal("Loading iPod Data...", splash.lblLoading.Text)
        Assert.Equal(6, myDS.Tables(1).Rows.Count)
    End Sub

End Class
