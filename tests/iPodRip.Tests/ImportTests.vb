Imports iTunesLib

Public Class ImportTests

    ''' <summary>
    ''' This is the copy target, the folder named on the installer's first preference line. Prepare
    ''' empties it, so each test counts only its own copies.
    ''' </summary>
    Private ReadOnly Music As String = Environment.GetFolderPath(Environment.SpecialFolder.MyMusic)
    ''' <summary>
    ''' The copy's log starts with &lt;NO FILE ERRORS&gt; and lists, between those tags, any song
    ''' that could not be copied.
    ''' </summary>
    Private ReadOnly CopyLog As String = ProgramFiles & "\Example Soft\iPodRip\iPodRip_Debug.txt"

    ''' <summary>The full list by name (Blue Train, Freddie Freeloader, Paranoid, So What,
    ''' Untitled) with the given playlist chosen, the installer's preferences and an empty music
    ''' folder.</summary>
    Private Sub Prepare(ByVal playlist As Integer)
        Start()
        Install()
        If Directory.Exists(Music) Then Directory.Delete(Music, True)
        Directory.CreateDirectory(Music)
        Ui.Run(Sub()
                   MainWindow.Reloadprefs()
                   PrefWindow.PrepareForm()
                   ShowLibrary()
                   ' With -1 no playlist is chosen, and the tests below pick lstFiles rows by name
                   ' order: row 1 is Freddie Freeloader and row 3 is So What.
                   MainWindow.lstPlaylists.SelectedIndex = playlist
               End Sub)
    End Sub

    Private Sub WaitForTheCopy()
        ' The copy runs off the UI thread and is over once the copy form hides again.
        WaitFor(Function() Not CopyForm.Visible, 30)
    End Sub

    Private Function InLibrary(ByVal file As String) As IITTrack
        ' The expected path goes through Path.GetFullPath because AddFile stores full paths; with
        ' mixed slashes the two would never match.
        Return iTunesAppClass.Library.Tracks.Find(Function(track) track.Location = Path.GetFullPath(Music & file))
    End Function

    Private Function Files(ByVal list As IITPlaylist) As String()
        ' Cutting the music folder off leaves /artist/album/DBID.ext, the layout the copy writes.
        Return list.Tracks.Select(Function(track) track.Location.Substring(Music.Length)).ToArray
    End Function

    <Fact>
    Public Sub ImportCopiesTheChosenTracksAndAddsThemToiTunes()
        Prepare(-1)
        Ui.Run(Sub()
                   MainWindow.lstFiles.Items(0).Selected = True
                   MainWindow.lstFiles.Items(3).Selected = True
                   MainWindow.cmdImport.PerformClick()
               End Sub)
        ' The form is already up when PerformClick returns, so the copy goes on while the test
        ' waits.
        Assert.True(CopyForm.Visible)
        WaitForTheCopy()
        Assert.True(File.Exists(Music & "/John coltrane/Blue train/100.mp3"))
        Assert.True(File.Exists(Music & "/Miles davis/Kind of blue/101.m4a"))
        Dim blueTrain As IITTrack = InLibrary("/John coltrane/Blue train/100.mp3")
        ' With name import off, the track takes its file's name, the DBID 100, while play count
        ' and rating come over from the iPod.
        Assert.Equal({"100", "12", "100"}, {blueTrain.Name, CStr(blueTrain.PlayedCount), CStr(blueTrain.Rating)})
        ' A play count of 0 goes to iTunes as 1.
        Dim soWhat As IITTrack = InLibrary("/Miles davis/Kind of blue/101.m4a")
        Assert.Equal({1, 80}, {soWhat.PlayedCount, soWhat.Rating})
        Assert.Contains(soWhat.Location, File.ReadAllText(Documents & "/iTunes-stand-in.txt"))
        Assert.StartsWith("<NO FILE ERRORS>", File.ReadAllText(CopyLog))
        Assert.True(MainWindow.Visible)
    End Sub

    <Fact>
    Public Sub ImportAllFromTheLibraryRebuildsEveryPlaylist()
        Prepare(-1)
        Dim before As Integer = iTunesAppClass.Playlists.Count
        Ui.Run(Sub() MainWindow.cmdImportAll.PerformClick())
        ' Waiting for the form to show first keeps WaitForTheCopy from passing before the copy has
        ' begun.
        WaitFor(Function() CopyForm.Visible)
        WaitForTheCopy()
        Assert.Equal(5, Directory.GetFiles(Music, "*.*", SearchOption.AllDirectories).Length)
        Dim made = iTunesAppClass.Playlists.Skip(before).ToArray
        ' One playlist is made for the library, then one for each iPod playlist in the iPod's
        ' order, and each keeps its tracks' order.
        Assert.Equal({"iPod Library", "Favourites", "Late Night"}, made.Select(Function(list) list.Name))
        Assert.Equal({"/Black sabbath/Paranoid/102.mp3", "/John coltrane/Blue train/100.mp3"}, Files(made(1)))
        Assert.Equal({"/Miles davis/Kind of blue/101.m4a", "/Miles davis/Kind of blue/103.mp3", "/John coltrane/Blue train/100.mp3"}, Files(made(2)))
    End Sub

    <Fact>
    Public Sub ImportAllOfAPlaylistAsksAndMakesThatPlaylist()
        Prepare(1)
        Dim before As Integer = iTunesAppClass.Playlists.Count
        ' The Yes button answers the question box, and the first text that Ui.Run gives back is
        ' that question.
        Dim question As String = Ui.Run(Sub() MainWindow.mnuImportAll.PerformClick(), "Yes")(0)
        Assert.Equal("Do you wish to import these tracks as the playlist Favourites?", question)
        WaitForTheCopy()
        Dim made = iTunesAppClass.Playlists.Skip(before).ToArray
        Assert.Equal({"Favourites"}, made.Select(Function(list) list.Name))
        Assert.Equal({"/Black sabbath/Paranoid/102.mp3", "/John coltrane/Blue train/100.mp3"}, Files(made(0)))
    End Sub

    <Fact>
    Public Sub AMissingSongIsLoggedAndTheMessageNamesTheLog()
        Prepare(-1)
        ' T004 is the fourth song, Freddie Freeloader (DBID 103). Moving it aside makes its copy
        ' fail, and Finally puts it back for the other tests.
        Dim song As String = iPodFolder & "/E:/iPod_Control/Music/F00/T004.mp3"
        File.Move(song, song & ".away")
        Try
            Ui.Run(Sub()
                       MainWindow.lstFiles.Items(1).Selected = True
                       MainWindow.mnuImport.PerformClick()
                   End Sub)
            ' The message box after the failed copy is answered with OK, and its text names the
            ' log in lower case.
            Dim message As String = Answer("OK")
            Assert.Contains("ipodrip_debug.txt", message)
            WaitForTheCopy()
        Finally
            File.Move(song & ".away", song)
        End Try
        ' Carriage returns are removed first, so the check holds whichever line ending the log
        ' uses. The missing song's name sits under a Testing line.
        Assert.Contains("<NO FILE ERRORS>" & vbLf & "Testing" & vbLf & "Freddie Freeloader" & vbLf & "</NO FILE ERRORS>", File.ReadAllText(CopyLog).Replace(vbCr, ""))
    End Sub

    <Fact>
    Public Sub AMissingSongLeavesTheOthersToGoIntoiTunesAndThePlaylists()
        Prepare(-1)
        Dim before As Integer = iTunesAppClass.Playlists.Count
        Dim song As String = iPodFolder & "/E:/iPod_Control/Music/F00/T004.mp3"
        File.Move(song, song & ".away")
        Try
            Ui.Run(Sub() MainWindow.cmdImportAll.PerformClick())
            Answer("OK")
            WaitForTheCopy()
        Finally
            File.Move(song & ".away", song)
        End Try
        ' Freddie Freeloader (103) is in no playlist, and no other track stands in its place.
        Dim made = iTunesAppClass.Playlists.Skip(before).ToArray
        ' The library list holds the four copied songs in iPod order, and Late Night keeps 101 and
        ' 100, with nothing standing in for 103.
        Assert.Equal({"/John coltrane/Blue train/100.mp3", "/Miles davis/Kind of blue/101.m4a", "/Black sabbath/Paranoid/102.mp3", "/Miles davis/Demos/104.mp3"}, Files(made(0)))
        Assert.Equal({"/Miles davis/Kind of blue/101.m4a", "/John coltrane/Blue train/100.mp3"}, Files(made(2)))
    End Sub

    <Fact>
    Public Sub CancelStopsTheCopyBeforeTheNextSong()
        Prepare(-1)
        Ui.Run(Sub()
                   MainWindow.cmdImportAll.PerformClick()
                   ' Cancel is clicked in the same UI call as the import, so the copy stops before
                   ' its first song and nothing reaches the folder.
                   CopyForm.cmdCancel.PerformClick()
               End Sub)
        WaitForTheCopy()
        Assert.Empty(Directory.GetFiles(Music, "*.*", SearchOption.AllDirectories))
    End Sub

    <Fact>
    Public Sub AFileAlreadyThereIsSkippedOrCopiedOverAsSaved()
        Prepare(-1)
        Dim copy As String = Music & "/John coltrane/Blue train/100.mp3"
        ' cmbExists 1 keeps a file already there and 0 copies over it, which the check below tells
        ' apart by reading the file afterwards.
        For Each exists As Integer In {1, 0}
            Directory.CreateDirectory(Path.GetDirectoryName(copy))
            File.WriteAllText(copy, "changed by hand")
            Ui.Run(Sub()
                       PrefWindow.cmbExists.SelectedIndex = exists
                       ' Raise calls the form's private OK handler by name, which saves the choice
                       ' before the import reads it.
                       Raise(PrefWindow, "cmdOk_Click", EventArgs.Empty)
                       MainWindow.lstFiles.Items(0).Selected = True
                       MainWindow.cmdImport.PerformClick()
                   End Sub)
            WaitForTheCopy()
            Assert.Equal(exists = 1, File.ReadAllText(copy) = "changed by hand")
        Next
    End Sub

    <Fact>
    Public Sub NameImportSavedIsInForceFromTheStartAndShownWithoutTheWarning()
        Prepare(-1)
        ' A fifth preference line of 1 switches name import on; the installer writes only four.
        File.AppendAllText(Documents & "/iPodRip/preffile.txt", "1" & vbLf)
        ' The start as the main window's Load runs it; a warning would hold this step.
        Ui.Run(Sub()
                   ' showfiller runs on its own thread, as in Load, so the Loading dialog does not
                   ' hold this UI call.
                   Call New Threading.Thread(AddressOf MainWindow.showfiller).Start()
                   MainWindow.LoadPrefs()
                   Assert.True(PrefWindow.chkNames.Checked)
               End Sub)
        ' The Loading dialog's thread gives the main window back once its ShowDialog ends.
        WaitFor(Function() MainWindow.Enabled)
        Ui.Run(Sub()
                   MainWindow.lstFiles.Items(2).Selected = True
                   MainWindow.cmdImport.PerformClick()
               End Sub)
        WaitForTheCopy()
        ' With name import on, the track is named for the song, not for its DBID 102.
        Assert.Equal("Paranoid", InLibrary("/Black sabbath/Paranoid/102.mp3").Name)
    End Sub

    <Fact>
    Public Sub PreferencesAreSavedUsedAtOnceAndKeptOnCancel()
        Prepare(-1)
        Dim desktopTunes As String = Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory) & "\iPodRip Tunes"
        Ui.Run(Sub()
                   ' The installer's preferences check My Music and PlaySong.
                   Assert.True(PrefWindow.optMusic.Checked And PrefWindow.optPlaySong.Checked)
                   PrefWindow.optDesktop.Checked = True
                   PrefWindow.optImportAll.Checked = True
                   PrefWindow.cmbExists.SelectedIndex = 1
                   Raise(PrefWindow, "cmdOk_Click", EventArgs.Empty)
               End Sub)
        ' OK writes five lines, the folder first, and that folder then exists and is PutPath at
        ' once.
        Assert.Equal({desktopTunes, "1", "2", "1", "0"}, File.ReadAllLines(Documents & "/iPodRip/preffile.txt"))
        Assert.True(Directory.Exists(desktopTunes))
        Assert.Equal(desktopTunes, PutPath)

        Ui.Run(Sub()
                   PrefWindow.optMusic.Checked = True
                   PrefWindow.optImport.Checked = True
                   ' Cancel puts the form back to the saved choices and leaves PutPath as saved.
                   Raise(PrefWindow, "cmdCancel_Click", EventArgs.Empty)
                   Assert.Equal(desktopTunes, PutPath)
                   Assert.True(PrefWindow.optDesktop.Checked And PrefWindow.optImportAll.Checked)
                   Assert.Equal(1, PrefWindow.cmbExists.SelectedIndex)
               End Sub)

        ' Change takes the folder that the browser gives and checks Other without a second browser.
        Dim other As String = Path.GetFullPath(Root & "/other")
        Directory.CreateDirectory(other)
        ' The folder browser's own form is reached through CommonDialog's non-public form field,
        ' so that Ui.Run can press its OK once the dialog is up.
        Dim browserOK As Button = CType(GetType(CommonDialog).GetField("form", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(PrefWindow.FolderBrowserDialog1), Form).Controls.Cast(Of Control).First(Function(c) c.Text = "OK")
        Ui.Run(Sub()
                   PrefWindow.FolderBrowserDialog1.SelectedPath = other
                   Raise(PrefWindow, "cmdChange_Click", EventArgs.Empty)
               End Sub, browserOK)
        Assert.Equal(other, PutPath)
        Assert.True(PrefWindow.optOther.Checked)
    End Sub

End Class
