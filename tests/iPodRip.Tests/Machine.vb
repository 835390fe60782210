''' <summary>
''' Leaves this machine as the installer and a plugged-in iPod would, under the folders that
''' test.runsettings gives the tests, and starts the program once.
''' </summary>
Public Module Machine

    Public ReadOnly Root As String = "/tmp/iPodRip.Tests"
    Public ReadOnly iPodFolder As String = Root & "/ipod"
    Public ReadOnly Documents As String = Environment.GetFolderPath(Environment.SpecialFolder.Personal)
    Public ReadOnly ProgramFiles As String = Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles)

    ''' <summary>Ids on the iPod are 100 on, in this order; each song lasts its seconds.</summary>
    Public ReadOnly SongList() As String = {
        "song: Blue Train | JOHN COLTRANE | Blue Train | Jazz | mp3 | 5 | 12 | 3",
        "song: So What | Miles Davis | Kind of Blue | Jazz | m4a | 4 | 0 | 4",
        "song: Paranoid | Black Sabbath | Paranoid | Rock | mp3 | 3 | 7 | 5",
        "song: Freddie Freeloader | Miles Davis | Kind of Blue | Jazz | mp3 | 0 | 2 | 1",
        "song: Untitled | Miles Davis | Demos |  | mp3 | 1 | 1 | 2",
        "playlist: Favourites | 3, 1",
        "playlist: Late Night | 2, 4, 1"}

    Public Welcome As String
    Private prepared, started As Boolean

    Public Sub Prepare()
        If prepared Then Return
        prepared = True
        If Directory.Exists(Root) Then Directory.Delete(Root, True)
        Directory.CreateDirectory(Environment.GetFolderPath(Environment.SpecialFolder.MyMusic))
        Directory.CreateDirectory(ProgramFiles & "\Example Soft\iPodRip")
        Directory.CreateDirectory(ProgramFiles & "\The valvalix\iPodRip")
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "EULA.rtf"), ProgramFiles & "\The valvalix\iPodRip\EULA.rtf", True)
        iPodImage.Write(SongList, iPodFolder, "E")
        Environment.CurrentDirectory = iPodFolder
        Install()
    End Sub

    ''' <summary>The installer step on a machine that has had no trial yet.</summary>
    Public Sub Install()
        Registry.LocalMachine.DeleteSubKeyTree("SOFTWARE\\ValvaLix", False)
        Registry.LocalMachine.DeleteSubKeyTree("SOFTWARE\\BELNOLIN", False)
        If Directory.Exists(Documents & "\iPodRip") Then Directory.Delete(Documents & "\iPodRip", True)
        Deployment.Module1.Main()
    End Sub

    ''' <summary>Starts the program as MainStart does: the splash, its welcome, then the main window.</summary>
    Public Sub Start()
        Prepare()
        If started Then Return
        started = True
        Install()
        Welcome = Ui.Run(Sub() StartSplash.Show(), "OK")(0)
        WaitFor(Function() StartSplash.DialogResult = DialogResult.OK)
        Ui.Run(Sub()
                   StartSplash.Hide()
                   MainWindow.Show()
               End Sub)
    End Sub

    ''' <summary>On the UI thread: the full library in the track list and the filters cleared, as
    ''' the start fills them. The second choice fires whichever playlist was chosen before.</summary>
    Public Sub ShowLibrary()
        MainWindow.lstPlaylists.SelectedIndex = 0
        MainWindow.lstPlaylists.SelectedIndex = -1
    End Sub

End Module
