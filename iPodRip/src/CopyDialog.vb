' Copies the selected songs from the iPod drive into artist and album folders under PutPath, then
' adds them to iTunes and writes an error log. A timer starts DoCopying on a worker thread. For
' each song, DoCopying queues a progress update for the UI thread, then CopyFiles copies the file
' and records its details in iTunesAddArray. Once the loop ends, AddToiTunes and, when allowed,
' AddPlaylists read that array. The three error arrays reserve index 0, so a real entry raises
' their upper bound above 0. Cancel sets the shared CopyCancel flag, which the loop checks between
' songs.
Option Explicit On 

Imports System.Threading
Imports iTunesLib
Imports System.Timers
Imports System.IO

Public Class CopyDialog

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' i is the position in SelectedSongIDs and the column in iTunesAddArray; j is the SongID being
    ''' copied.
    ''' </summary>
    Private i, Selected, j As Integer
    ''' <summary>
    ''' Both are late-bound. iTunes holds the loader whose iTunesObj is set in DoCopying.
    ''' iTunesPlist holds the playlist that AddToiTunes or AddPlaylists is filling.
    ''' </summary>
    Private iTunes, iTunesPlist As Object
    ''' <summary>
    ''' Set when the iTunes loader cannot be created; every later iTunes step is then skipped or
    ''' fails inside a Try.
    ''' </summary>
    Private NoiTunes As Boolean
    ''' <summary>
    ''' Rows: 0 copied path, 1 song name, 2 play count, 3 rating, 4 SongDBID, 5 the iTunes track
    ''' object. There is one column per selected song, sized in DoCopying.
    ''' </summary>
    Private iTunesAddArray(5, 2) As Object
    ''' <summary>
    ''' Output of FindTrack: a column of iTunesAddArray, or -1.
    ''' </summary>
    Private TrackColumn As Integer
    Public Event Displaycomplete()
    Public CancelThread, CopyThread, DisplayThread As Threading.Thread

    Public Sub DisHandler()
        ' i counts the songs already handled, and Timer1_Elapsed sets Maximum to the song count.
        ' With 3 songs the bar moves through 0, 1 and 2 while the label reads 1, 2 and 3 of 3.
        ProgressBar1.Value = i
        lblCount.Text = "Copying File " & i + 1 & " of " & CopyFileCount
        Dim UseDataTable As DataTable
        Dim temps() As DataRow

        UseDataTable = myDS.Tables(1)
        ' The filter quotes the SongID. It takes the first matching row, so a SongID with no row
        ' in Tables(1) throws here on the UI thread.
        temps = UseDataTable.Select("SongID = '" & j & "'")
        lblName.Text = temps(0).Item("SongName").ToString
    End Sub

    Protected Sub DisplayHandler()
        BeginInvoke(New DiHandler(AddressOf Me.DisHandler))
    End Sub
    ''' <summary>
    ''' A parameterless delegate, used both for the named handler and for the inline lambdas passed
    ''' to Invoke.
    ''' </summary>
    Delegate Sub DiHandler()

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        ' Cancelling only raises the flag, so the song being copied still finishes, and the import
        ' of the songs copied so far still runs.
        ChooseThreads(2)
        cmdCancel.Enabled = False
    End Sub

    Public Sub Cancel()
        CopyCancel = True
    End Sub

    Public Sub DoCopying()
        NoiTunes = False
        i = 0
        ' Every column starts as Nothing, so a song whose file never arrives is passed over later.
        ReDim iTunesAddArray(5, SelectedSongIDs.GetUpperBound(0))
        ' Each import reports only its own errors.
        ReDim NoFile(0), CopyError(0), ImportError(0)
        ' Cancellation is checked only before each song.
        While CopyCancel = False And i <= SelectedSongIDs.GetUpperBound(0)
            Selected = SelectedSongIDs(i)
            j = Selected
            ' Display only posts DisHandler with BeginInvoke, so Join returns once the update is
            ' queued, not once it is drawn.
            DisplayThread = New Threading.Thread(AddressOf Display)
            DisplayThread.Start()
            DisplayThread.Join()
            'do copy
            CopyFiles(Selected)
            i = i + 1
        End While
        'copy completed either due to normal operation, or user cancel
        Try
            ' If the loader fails, no iTunes object exists, and the iTunes calls below throw into
            ' their Catch blocks.
            iTunes = New iTunesLoader
        Catch ex As Exception
            MsgBox("Songs will not be imported into iTunes", , "Unable to load iTunes")
            NoiTunes = True
        End Try

        ' The dialog's controls belong to the UI thread, so they are changed there.
        Invoke(New DiHandler(Sub()
                                 lblCount.Text = "Now updating iTunes"
                                 lblName.Text = ""
                                 ProgressBar1.Visible = False
                             End Sub))
        If Not NoiTunes Then
            ' Minimising the window here, and again before each add, keeps iTunes in the
            ' background during the import.
            iTunes.iTunesObj = New iTunesLib.iTunesAppClass
            iTunes.iTunesObj.BrowserWindow.Minimized = True
        End If
        Try
            ' With PList set, every copied song goes into one new playlist named
            ' PlayListNames(playlistnumber) instead of the library.
            If PList Then
                iTunesPlist = iTunes.iTunesObj.CreatePlaylist(PlayListNames(playlistnumber))
                AddToiTunes()
            Else
                AddToiTunes()
            End If
            ' AddPlaylists finds tracks only through row 5, which is filled only in library mode.
            If CopyCancel = False And ImportAll = True And Level < 1 Then
                AddPlaylists()
            End If
        Catch ex As Exception
            'some error throwing happened
        End Try
        Dim ErrorIndex As Integer
        SaveFile_Path = Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles) & "\Example Soft\iPodRip\iPodRip_Debug.txt"

        ' Creating the file first means the writer below always opens an existing file. The writer
        ' replaces its contents, so the log holds only the latest run.
        If Not File.Exists(SaveFile_Path) Then
            File.CreateText(SaveFile_Path).Close()
        End If

        SaveFile = New StreamWriter(SaveFile_Path)

        SaveFile.WriteLine("<NO FILE ERRORS>")
        Try
            ' Each section starts with the "Testing" placeholder at index 0.
            For ErrorIndex = 0 To NoFile.GetUpperBound(0)
                SaveFile.WriteLine(NoFile(ErrorIndex))
            Next
        Catch ex As Exception

        End Try

        SaveFile.WriteLine("</NO FILE ERRORS>")
        SaveFile.WriteLine()
        SaveFile.WriteLine("<FILE COPY ERRORS>")

        Try
            For ErrorIndex = 0 To CopyError.GetUpperBound(0)
                SaveFile.WriteLine(CopyError(ErrorIndex))
            Next
        Catch ex As Exception

        End Try
        SaveFile.WriteLine("</FILE COPY ERRORS>")
        SaveFile.WriteLine()
        SaveFile.WriteLine("<IMPORT ERRORS>")
        Try
            For ErrorIndex = 0 To ImportError.GetUpperBound(0)
                SaveFile.WriteLine(ImportError(ErrorIndex))
            Next
        Catch ex As Exception

        End Try

        SaveFile.WriteLine("</IMPORT ERRORS>")
        SaveFile.WriteLine()
        SaveFile.Close()

        Try
            ' With index 0 reserved, one failed copy makes NoFile's upper bound 1, and the message
            ' appears.
            If NoFile.GetUpperBound(0) > 0 Or CopyError.GetUpperBound(0) > 0 Or ImportError.GetUpperBound(0) > 0 Then
                MsgBox("Some errors occured in the importing process," & _
                       vbCr & "To see a list of affected songs see the file located at:" & vbCr & "c:\program files\Example Soft\ipodrip\ipodrip_debug.txt")
            End If
        Catch ex As Exception

        End Try

        If Not NoiTunes Then iTunes.iTunesObj.Quit()
        iTunes = Nothing
        ' Reset so the next run imports into the library unless PList is set again.
        PList = False
        ' The forms belong to the UI thread, so they are shown and hidden there.
        Invoke(New DiHandler(Sub()
                                 MainWindow.Visible = True
                                 Me.Visible = False
                             End Sub))
    End Sub
    Public Sub Display()
        BeginInvoke(New DiHandler(AddressOf Me.DisHandler))
    End Sub

    Private Sub ChooseThreads(ByVal ThreadNumber As Integer)
        Select Case ThreadNumber
            Case 1
                ' Copying runs off the UI thread; every control change from that thread goes
                ' through Invoke or BeginInvoke.
                CopyThread = New Threading.Thread(AddressOf DoCopying)
                CopyThread.Start()
            Case 2
                CancelThread = New Threading.Thread(AddressOf Cancel)
                CancelThread.Start()
        End Select
    End Sub

    Private Sub Timer1_Elapsed(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs) Handles Timer1.Elapsed
        ' Disabling the timer first stops the copy thread from being started again.
        Timer1.Enabled = False
        ' Load set the maximum to the upper bound; this raises it to the song count.
        ProgressBar1.Maximum = SelectedSongIDs.GetUpperBound(0) + 1
        ChooseThreads(1)
    End Sub

    Private Sub CopyDialog_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Selected = 0
        CopyCancel = False
        ' Load also clears CopyCancel, so a dialog that was cancelled can run again.
        ProgressBar1.Maximum = SelectedSongIDs.GetUpperBound(0)
    End Sub

    Public Sub CopyFiles(ByVal Index As Integer)
        Dim temps() As DataRow
        Dim OriginalPath As String
        Dim iTunesArtist As String
        Dim iTunesAlbum As String
        Dim iTunesSongDBID As String
        Dim iTunesSongPath As String
        Dim iTunesSongName As String
        Dim iTunesSongRating As Integer
        Dim iTunesSongPlayCount As Integer
        Dim Extension As String
        Dim UseDataTable As DataTable
        UseDataTable = myDS.Tables(1)
        ' The song is looked up by j; the Index argument is not read.
        temps = UseDataTable.Select("SongID = '" & j & "'")

        iTunesArtist = temps(0).Item("SongArtist").ToString()
        iTunesAlbum = temps(0).Item("SongAlbum").ToString()
        iTunesSongDBID = temps(0).Item("SongDBID").ToString()
        iTunesSongPath = temps(0).Item("SongPath").ToString()

        ' The first three characters of SongEncoding choose the extension. Any other encoding is
        ' shown in a message box, and the file then gets no extension.
        Select Case Microsoft.VisualBasic.Left((temps(0).Item("SongEncoding").ToString), 3)
            Case "AAC"
                Extension = ".m4a"
            Case "Pro"
                Extension = ".m4a"
            Case "MPE"
                Extension = ".mp3"
            Case Else
                MsgBox(temps(0).Item("SongEncoding").ToString)
        End Select

        ' CInt throws on an empty or non-numeric field; DBReader writes both as numbers for every
        ' song that the track list shows.
        iTunesSongRating = CInt(temps(0).Item("SongStarRating").ToString)
        iTunesSongPlayCount = CInt(temps(0).Item("SongPlayCount").ToString)
        ' A play count of 0 is written to iTunes as 1.
        If iTunesSongPlayCount = 0 Then
            iTunesSongPlayCount = 1
        End If
        ' The placeholder keeps index 0 filled, so real errors always start at index 1.
        NoFile(0) = "Testing"
        CopyError(0) = "Testing"
        ImportError(0) = "Testing"
        iTunesSongName = temps(0).Item("SongName").ToString

        Dim BlankRemoved As Boolean = False

        ' Trailing spaces are removed one at a time, so "Abba  " becomes "Abba". An empty name
        ' gives an empty Right, and the loop ends.
        Do
            If Microsoft.VisualBasic.Right(iTunesArtist, 1) = " " Then
                Try
                    iTunesArtist = iTunesArtist.Remove((iTunesArtist.Length - 1), 1)
                Catch ex As Exception
                    iTunesArtist = "Unknown"
                End Try
            Else
                BlankRemoved = True
            End If
        Loop Until BlankRemoved = True

        BlankRemoved = False

        Do
            If Microsoft.VisualBasic.Right(iTunesAlbum, 1) = " " Then
                Try
                    iTunesAlbum = iTunesAlbum.Remove((iTunesAlbum.Length - 1), 1)
                Catch ex As Exception
                    iTunesAlbum = "Unknown"
                End Try
            Else
                BlankRemoved = True
            End If
        Loop Until BlankRemoved = True

        ' A name such as ".." would lead outside PutPath. IsWithinFolder rejects it, and the
        ' generic folder is used.
        If Not IsWithinFolder(PutPath, PutPath & "\" & iTunesArtist) Then
            iTunesArtist = "Unknown Artist"
        End If

        If Not IsWithinFolder(PutPath, PutPath & "\" & iTunesArtist & "\" & iTunesAlbum) Then
            iTunesAlbum = "Unknown Album"
        End If

        If Not Directory.Exists(PutPath) Then
            'root directory not there
            Directory.CreateDirectory(PutPath)
        End If

        ' A new artist folder means its album folder is missing too. Creation failures fall back
        ' to the Unknown folder names, and those names are then used in the path.
        If Not Directory.Exists(PutPath & "\" & iTunesArtist) Then
            'artist directory not there
            Try
                Directory.CreateDirectory(PutPath & "\" & iTunesArtist)
            Catch ex As Exception
                Directory.CreateDirectory(PutPath & "\" & "Unknown Artist")
                iTunesArtist = "Unknown Artist"
            End Try
            Try
                Directory.CreateDirectory(PutPath & "\" & iTunesArtist & "\" & iTunesAlbum)
            Catch ex As Exception

                Directory.CreateDirectory(PutPath & "\" & iTunesArtist & "\Unknown Album")
                iTunesAlbum = "Unknown Album"
            End Try

        Else
            If Not Directory.Exists(PutPath & "\" & iTunesArtist & "\" & iTunesAlbum) Then
                'album dir not there, but artist is a look allike for artist dir
                'look up album
                Try
                    Directory.CreateDirectory(PutPath & "\" & iTunesArtist & "\" & iTunesAlbum)
                Catch ex As Exception

                    Directory.CreateDirectory(PutPath & "\" & iTunesArtist & "\Unknown Album")
                    iTunesAlbum = "Unknown Album"
                End Try
            End If
        End If

        Try

            ' The source is the song's iPod path on the selected drive.
            OriginalPath = Drive & temps(0).Item("SongPath").ToString

            ' The copy is named by SongDBID, for example PutPath\Artist\Album\1234.mp3. Two songs
            ' with the same DBID share a file.
            ImportedPath = PutPath & "\" & iTunesArtist & "\" & iTunesAlbum & "\" & temps(0).Item("SongDBID").ToString & Extension

            If Not File.Exists(ImportedPath) Then
                Try
                    File.Copy(OriginalPath, ImportedPath)
                Catch ex As Exception
                    ' Each failed copy grows NoFile by one slot and stores the song name there.
                    ReDim Preserve NoFile(NoFile.GetUpperBound(0) + 1)
                    NoFile(NoFile.GetUpperBound(0)) = iTunesSongName
                End Try
            ElseIf OnExists = 0 Then
                ' Overwrite (0); with Skip File (1) the file that is there stays as it is.

                Try
                    File.Copy(OriginalPath, ImportedPath, True)
                Catch ex As Exception
                    ' The overwrite failed, so the copy is tried once more.
                    Try
                        File.Copy(Drive & iTunesSongPath, ImportedPath)
                    Catch retryEx As Exception
                        ReDim Preserve NoFile(NoFile.GetUpperBound(0) + 1)
                        NoFile(NoFile.GetUpperBound(0)) = iTunesSongName
                    End Try
                End Try
            End If

            ' Only a song whose file is there, copied or kept, is queued for iTunes; a column left
            ' empty is passed over.
            If File.Exists(ImportedPath) Then
                ' The column is the song's position i in SelectedSongIDs, so columns line up with
                ' the selection order.
                iTunesAddArray(0, i) = ImportedPath
                iTunesAddArray(1, i) = iTunesSongName

                iTunesAddArray(2, i) = iTunesSongPlayCount
                iTunesAddArray(3, i) = iTunesSongRating
                iTunesAddArray(4, i) = iTunesSongDBID
            End If
        Catch ex As Exception
            ' Errors outside the copy calls, such as a failed directory creation, are logged as
            ' copy errors.
            ReDim Preserve CopyError(CopyError.GetUpperBound(0) + 1)
            CopyError(CopyError.GetUpperBound(0)) = iTunesSongName
        End Try

    End Sub

    Private Sub AddToiTunes()
        Dim Track As Object
        Dim iPodTrack As Object
        Dim Column As Integer

        ' Columns never filled by CopyFiles hold Nothing in row 0 and are skipped.
        For Column = 0 To iTunesAddArray.GetUpperBound(1)
            If Not NoiTunes And iTunesAddArray(0, Column) IsNot Nothing Then
                If PList = False Then
                    If iTunes.iTunesObj.BrowserWindow.Minimized = False Then
                        iTunes.iTunesObj.BrowserWindow.Minimized = True
                    End If

                    ' AddFile returns a result whose track collection starts at index 1; its first
                    ' item is the track that was just added.
                    Track = iTunes.iTunesObj.LibraryPlaylist.AddFile(iTunesAddArray(0, Column))
                    iPodTrack = Track.tracks.item(1)
                    If NameImport = True Then
                        iPodTrack.name = iTunesAddArray(1, Column)
                    End If
                    iPodTrack.playedcount = iTunesAddArray(2, Column)
                    iPodTrack.rating = iTunesAddArray(3, Column)
                    ' Kept so that AddPlaylists can add the same track object to the saved
                    ' playlists.
                    iTunesAddArray(5, Column) = iPodTrack
                    iPodTrack = Nothing
                Else
                    If iTunes.iTunesObj.BrowserWindow.Minimized = False Then
                        iTunes.iTunesObj.BrowserWindow.Minimized = True
                    End If
                    ' In playlist mode the track is not stored in row 5, so FindTrack later finds
                    ' no track object for it.
                    Track = iTunesPlist.addfile(iTunesAddArray(0, Column))
                    iPodTrack = Track.tracks.item(1)
                    If NameImport = True Then
                        iPodTrack.name = iTunesAddArray(1, Column)
                    End If
                    iPodTrack.playedcount = iTunesAddArray(2, Column)

                    iPodTrack.rating = iTunesAddArray(3, Column)
                    iPodTrack = Nothing
                End If
            End If

        Next
    End Sub
    Private Sub AddPlaylists()
        Dim Track As Object
        Dim PlayTrack As Object
        Dim temps() As DataRow
        Dim iTunesArtist As String
        Dim iTunesAlbum As String
        Dim Extension As String

        Dim UseDataTable As DataTable
        UseDataTable = myDS.Tables(1)

        ' Any failing statement is skipped, for example temps(0) when no row matches, or addtrack
        ' when PlayTrack is Nothing.
        On Error Resume Next
        ' The field i is reused as the playlist index; the copy loop that also used it has already
        ' finished.
        i = 0
        While i <= PlayListNames.GetUpperBound(0)
            ' ListArray holds the SongDBIDs of playlist i, and each one is matched against row 4.
            ListArray = PlayLists(i)
            iTunesPlist = iTunes.iTunesObj.CreatePlaylist(PlayListNames(i))
            Dim Entry As Integer

            For Entry = 0 To ListArray.GetUpperBound(0)
                ' A song not copied in this run adds nothing, not the track before it.
                PlayTrack = Nothing

                temps = UseDataTable.Select("SongDBID = '" & ListArray(Entry) & "'")
                iTunesArtist = temps(0).Item("SongArtist").ToString()
                iTunesAlbum = temps(0).Item("SongAlbum").ToString()
                ImportedPath = PutPath & "\" & iTunesArtist & "\" & iTunesAlbum & "\" & temps(0).Item("SongDBID").ToString & Extension
                FindTrack(CInt(ListArray(Entry)))
                If Not TrackColumn = -1 Then
                    PlayTrack = iTunesAddArray(5, TrackColumn)
                End If

                If iTunes.iTunesObj.BrowserWindow.Minimized = False Then
                    iTunes.iTunesObj.BrowserWindow.Minimized = True
                End If

                ' A song not copied in this run leaves PlayTrack as Nothing, and that add fails
                ' and is skipped.
                Track = iTunesPlist.addtrack(PlayTrack)

            Next
            i = i + 1
        End While
    End Sub

    Private Shared Function IsWithinFolder(ByVal baseFolder As String, ByVal candidate As String) As Boolean
        Try
            ' Both paths are resolved and stripped of trailing separators before they are
            ' compared.
            Dim root As String = Path.GetFullPath(baseFolder).TrimEnd(Path.DirectorySeparatorChar, Path.AltDirectorySeparatorChar)
            Dim full As String = Path.GetFullPath(candidate).TrimEnd(Path.DirectorySeparatorChar, Path.AltDirectorySeparatorChar)
            ' Appending the separator keeps a sibling out. With root C:\Music, C:\MusicX\A is
            ' rejected, and so is C:\Music\..\Other, which resolves to C:\Other.
            Return String.Equals(full, root, StringComparison.OrdinalIgnoreCase) OrElse _
                   full.StartsWith(root & Path.DirectorySeparatorChar, StringComparison.OrdinalIgnoreCase)
        Catch ex As Exception
            ' A path that cannot be resolved counts as outside the folder.
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Sets TrackColumn to the first column whose row 4 equals SongDBID, or -1 when there is none.
    ''' </summary>
    Private Sub FindTrack(ByVal SongDBID As Integer)
        Dim Column As Integer
        ' TrackColumn is reset first, so a search that finds nothing still leaves -1 behind.
        TrackColumn = -1
        For Column = 0 To iTunesAddArray.GetUpperBound(1)

            ' Row 4 holds the DBID as a string, and the late-bound comparison converts it to
            ' compare with the integer.
            If iTunesAddArray(4, Column) = SongDBID Then
                TrackColumn = Column
                Exit Sub
            End If
        Next
        TrackColumn = -1
    End Sub

End Class
