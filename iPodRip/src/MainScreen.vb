''' <summary>
''' The main window of the program. It lists songs from the shared dataset's second table and
''' narrows that list by genre, artist, album or playlist through ListControl. It plays the rows
''' through AxPlayer and hands selected song IDs to CopyForm for import. Playback state lives in a
''' few fields that PlayPause, NextSong, PrevSong and Play all read and set: the row index kept as
''' text in Current, CurrentPlaying, and the Playing, Paused, Changed and Moved flags. On load, a
''' second thread shows the Filler dialog while LoadPrefs reads the preferences and fills every
''' list, and LoadPrefs then closes Filler. A timer moves to the next row when the player reaches
''' the track's end time.
''' </summary>
Public Class MainScreen
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub
    Public ListThread As System.Threading.Thread
    ''' <summary>
    ''' Thread that each genre, artist or album selection change runs its refill on. The genre and
    ''' artist handlers Join it, so they wait for the refill to finish. The album handler does not
    ''' Join it.
    ''' </summary>
    Public FillThread As System.Threading.Thread
    ''' <summary>
    ''' Third line of the preference file. 1 imports the selected rows on a double click, 2 imports
    ''' every row and 3 plays. Any other value makes a double click do nothing.
    ''' </summary>
    Dim DoubleClickAction As Integer
    Dim CurrentPosition As Integer
    ''' <summary>
    ''' Row that carries the playing icon (ImageIndex 0). Moving to another track clears the icon on
    ''' this row before the row changes.
    ''' </summary>
    Dim CurrentPlaying As Integer
    ''' <summary>
    ''' Stays False until Play first runs. Until then, PlayPause treats an empty selection as "start
    ''' at row 0" and sets CurrentPlaying from the selection.
    ''' </summary>
    Dim PlayedOnce As Boolean = False
    ''' <summary>
    ''' Row index held as text and converted with CDbl or CInt at each use. -1 means no row is
    ''' chosen. Like CurrentPlaying, it is a position in lstFiles, so a sort or a refill changes
    ''' which song it names.
    ''' </summary>
    Dim Current As String
    Dim NewPath As String
    Dim Playing As Boolean
    Dim Paused As Boolean
    ''' <summary>
    ''' Makes PlayPause start playback even while the pause button shows. Every PlayPause call
    ''' clears it at the end.
    ''' </summary>
    Dim DoubleClickPlay As Boolean
    ''' <summary>
    ''' Set by NextSong and PrevSong so that the next PlayPause keeps their Current instead of
    ''' reading the list selection.
    ''' </summary>
    Dim Moved As Boolean
    Dim TrackID As Integer
    ''' <summary>
    ''' Set whenever the song list is refilled, or on a double-click play, so that the next
    ''' PlayPause starts a track instead of resuming the stopped one.
    ''' </summary>
    Dim Changed As Boolean
    Dim Shuffle As Boolean

    Public Sub Reloadprefs()
        Dim path As String = Environment.GetFolderPath(Environment.SpecialFolder.Personal) & "\iPodRip\preffile.txt"
        Dim myreader As New System.IO.StreamReader(path)
        GlobalVariables.PutPath = myreader.ReadLine
        myreader.ReadLine()
        DoubleClickAction = CType(myreader.ReadLine, Integer)
        GlobalVariables.OnExists = CType(myreader.ReadLine, Integer)
        myreader.Close()
    End Sub
    ''' <summary>
    ''' Runs while the Filler dialog shows: reads the preferences, fills every list, then closes the
    ''' dialog once its thread has shown it.
    ''' </summary>
    Public Sub LoadPrefs()
        Reloadprefs()
        ' PrepareForm reads the five saved choices, name import among them, into force.
        PrefWindow.PrepareForm()
        FillList()
        ListControl.FillGenre()
        ListControl.FillArtist()
        ListControl.FillAlbum()
        ' Messages are handled meanwhile, as showing the dialog may wait on this thread.
        Do Until Filler.Visible
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
        ' Filler's timer is stopped before the dialog is closed.
        Filler.Timer1.Enabled = False
        Filler.Close()
    End Sub
    Private Sub FillList()
        Dim i As Integer
        Dim AlternateColour As Boolean
        lstFiles.Items.Clear()
        Dim uirow() As DataRow
        Dim uiTable As DataTable = GlobalVariables.myDS.Tables(1)
        ' An empty filter returns every row, sorted by SongName.
        uirow = uiTable.Select("", "SongName")
        ' Starting at 1 leaves out the first row in SongName order. AlternateColour starts False,
        ' so the first added row gets the light cyan back colour and the rows after it alternate
        ' with white. Column 3 holds SongID, which Play and Import read back.
        For i = 1 To uirow.Length - 1
            If AlternateColour Then
                AlternateColour = False
                Dim Details(3) As String
                Details(0) = uirow(i)("SongName").ToString
                Details(1) = uirow(i)("SongArtist").ToString
                Details(2) = uirow(i)("SongAlbum").ToString
                Details(3) = uirow(i)("SongID").ToString
                Dim lvi As ListViewItem = New ListViewItem(Details, -1, Color.Empty, Color.White, Nothing)
                GlobalVariables.MainWindow.lstFiles.Items.Add(lvi)
            Else
                AlternateColour = True
                Dim Details(3) As String
                Details(0) = uirow(i)("SongName").ToString
                Details(1) = uirow(i)("SongArtist").ToString
                Details(2) = uirow(i)("SongAlbum").ToString
                Details(3) = uirow(i)("SongID").ToString
                Dim lvi As ListViewItem = New ListViewItem(Details, -1, Color.Empty, Color.FromArgb(230, 255, 255), Nothing)
                GlobalVariables.MainWindow.lstFiles.Items.Add(lvi)
            End If
        Next
        Changed = True
        ' Resetting here makes the next PlayPause start a track from the new list instead of
        ' resuming.
        Current = CStr(-1)
        lstPlaylists.Update()
        lstPlaylists.Items.Clear()
        Dim k As Integer
        ' Every playlist name is added, entry 0 included. Elsewhere, selecting entry 0 shows the
        ' full song list.
        For k = 0 To GlobalVariables.PlayListNames.GetUpperBound(0)
            lstPlaylists.Items.Add(GlobalVariables.PlayListNames(k))
        Next
        lstPlaylists.EndUpdate()
    End Sub
    Private Sub PlayPause()
        ' Starts playback when the play button shows or on a double click, and pauses otherwise.
        ' Within the play branch, a new track starts unless the player is only paused with the
        ' list unchanged, in which case it resumes.
        If cmdPlay.Visible Or DoubleClickPlay Then
            cmdPause.Visible = True
            cmdPlay.Visible = False
            If Not Paused Or Changed Then
                If Not Moved Then
                    Try
                        ' SelectedIndices(0) throws when nothing is selected, and the Catch turns
                        ' that into -1.
                        Current = CStr(lstFiles.SelectedIndices(0))
                    Catch
                        Current = CStr(-1)
                    End Try
                End If
                Moved = False
                ' Example: on the first play with nothing selected, Current becomes "0" and row 0
                ' plays. If row 4 is selected instead, CurrentPlaying becomes 3. Row 3's icon is
                ' cleared, row 4 gets the icon, and Play then sets CurrentPlaying to 4.
                If CDbl(Current) = -1 And Not PlayedOnce Then
                    Current = CStr(0)
                    CurrentPlaying = 1
                    PlayedOnce = True
                ElseIf CDbl(Current) = -1 Then
                    Current = CStr(0)
                Else
                    If Not PlayedOnce Then
                        CurrentPlaying = CInt(CDbl(Current) - 1)
                    End If
                End If
                If DoubleClickPlay Then
                    If CurrentPlaying <> -1 And CurrentPlaying < lstFiles.Items.Count Then
                        lstFiles.Items(CurrentPlaying).ImageIndex = -1
                    End If
                End If
                ' The Catch drops the error when CurrentPlaying is outside a list that has since
                ' been refilled with fewer rows.
                Try
                    lstFiles.Items(CurrentPlaying).ImageIndex = -1
                Catch
                End Try
                lstFiles.Items(CInt(Current)).ImageIndex = 0
                Play()
            Else
                ResumePlay()
            End If
            Changed = False
            Paused = False
        Else
            cmdPause.Visible = False
            cmdPlay.Visible = True
            Pause()
            Changed = False
        End If
        DoubleClickPlay = False
    End Sub
    Private Sub NextSong()
        Paused = False
        ' Wraps at the end. With 10 rows and row 9 playing, Current becomes -1 and the increment
        ' below gives 0.
        If CurrentPlaying = lstFiles.Items.Count - 1 Then
            Current = CStr(-1)
        End If
        lstFiles.Update()
        Try
            lstFiles.Items(CurrentPlaying).ImageIndex = -1
        Catch
        End Try
        lstFiles.Refresh()
        lstFiles.EndUpdate()
        ' Advances from Current, not from CurrentPlaying. In shuffle mode with more than one row,
        ' Int(Rnd() * Count) picks any row from 0 to Count - 1, which can be the same row again.
        If Not Shuffle Then
            Current = CStr(CDbl(Current) + 1)
        Else
            If lstFiles.Items.Count = 1 Then
                Current = CStr(CDbl(Current) + 1)
            Else
                Randomize()
                Current = CStr(Int(Rnd() * lstFiles.Items.Count))
            End If
        End If
        lstFiles.Items(CInt(Current)).ImageIndex = 0
        ' When not playing, only the icon and Current move. Moved then makes the next PlayPause
        ' start the new row.
        If Playing Then
            Play()
        End If
        CurrentPlaying = CInt(Current)
        Moved = True
    End Sub
    Private Sub PrevSong()
        Paused = False
        ' Wraps at the start. With 10 rows and Current at 0, Current becomes "10" and then 9 after
        ' the decrement. CurrentPlaying is set to 0 so that row 0 loses its icon.
        If CDbl(Current) < 0 Then
            Current = CStr(lstFiles.Items.Count)
        ElseIf CDbl(Current) = 0 Then
            Current = CStr(lstFiles.Items.Count)
            CurrentPlaying = 0
        End If
        Current = CStr(CDbl(Current) - 1)
        lstFiles.BeginUpdate()
        lstFiles.Items(CInt(Current)).ImageIndex = 0
        Try
            lstFiles.Items(CurrentPlaying).ImageIndex = -1
        Catch
        End Try
        lstFiles.EndUpdate()
        If Playing Then
            Play()
        End If
        CurrentPlaying = CInt(Current)
        Moved = True
    End Sub
    Public Sub Import()
        ' The playlist flag is cleared on every import. It turns True only after a Yes to the
        ' playlist question below.
        PList = False
        If Not ImportAll Then
            ' With nothing selected, the ReDim to -1 leaves SelectedSongIDs empty.
            ReDim SelectedSongIDs(Me.lstFiles.SelectedIndices.Count - 1)
            GlobalVariables.CopyFileCount = lstFiles.SelectedIndices.Count
            Dim count As Integer
            For count = 0 To Me.lstFiles.SelectedIndices.Count - 1
                Dim SelectedItem As Integer
                SelectedItem = Me.lstFiles.SelectedIndices(count)
                SelectedSongIDs(count) = CInt(Me.lstFiles.Items(SelectedItem).SubItems(3).Text)
            Next
        Else 'Import All selected
            ' Every row currently listed is sent, so after a genre, artist, album or playlist
            ' choice this means the filtered rows only.
            ReDim SelectedSongIDs(lstFiles.Items.Count - 1)
            CopyFileCount = lstFiles.Items.Count
            Dim temp As Integer
            For temp = 0 To lstFiles.Items.Count - 1
                SelectedSongIDs(temp) = CInt(lstFiles.Items(temp).SubItems(3).Text)
            Next
            ' The question comes up only when a playlist other than entry 0 is selected, meaning
            ' lstFiles shows that playlist's tracks.
            If lstPlaylists.SelectedIndex > 0 Then
                playlistnumber = lstPlaylists.SelectedIndex
                Select Case MsgBox("Do you wish to import these tracks as the playlist " & PlayListNames(playlistnumber) & "?", _
                MsgBoxStyle.YesNo)
                    Case MsgBoxResult.Yes
                        PList = True
                        Level = 3
                    Case MsgBoxResult.No
                End Select
            End If
        End If
        If IO.Directory.Exists(PutPath) Then
            ' CopyForm is reset before its timer is enabled and it is shown. Each import then
            ' starts with a zero bar and the cancel button enabled. If the path is missing, only
            ' the message appears, although SelectedSongIDs and the count have already been set.
            CopyForm.lblCount.Text = "Preparing to copy"
            CopyForm.lblName.Text = ""
            CopyForm.cmdCancel.Enabled = True
            CopyForm.ProgressBar1.Value = 0
            CopyCancel = False 'Resets the cancel variable
            CopyForm.Timer1.Enabled = True
            CopyForm.Visible = True
        Else
            MsgBox("Import Path " & PutPath & " not found")
        End If
    End Sub
    Public Sub Pause()
        ' Paused makes the next PlayPause call ResumePlay unless Changed has been set since. The
        ' player is told to Stop.
        Paused = True
        Playing = False
        AxPlayer.Stop()
    End Sub
    Public Sub Play()
        Paused = False
        Playing = True
        lstFiles.Items(CInt(Current)).ImageIndex = 0
        ' The SongID in column 3 is looked up in the table, and the row's songPath is prefixed
        ' with "file:\\" and Drive. If no row matches, uirow(0) throws. The volume is applied
        ' again for every new track.
        TrackID = CInt(lstFiles.Items(CInt(Current)).SubItems(3).Text)
        Dim uirow() As DataRow
        Dim uiTable As DataTable
        uiTable = GlobalVariables.myDS.Tables(1)
        uirow = uiTable.Select("SongID = '" & CStr(TrackID) & "'")
        NewPath = uirow(0)("songPath").ToString
        NewPath = "file:\\" & Drive & NewPath
        AxPlayer.SetURL(NewPath)
        AxPlayer.SetVolume(GlobalVariables.VolumeLevel)
        CurrentPlaying = CInt(Current)
        PlayedOnce = True
    End Sub
    Public Sub ResumePlay()
        Paused = False
        Playing = True
        ' The player URL is left as it is, so the same track goes on.
        AxPlayer.Play()
        CurrentPlaying = CInt(Current)
    End Sub
    Public Sub ChangeGenre()
        ' Entry 0 means no genre filter, so every list is refilled and the genre state is cleared.
        ' Any other entry narrows the artist and album lists to that genre.
        If lstGenre.SelectedIndex = 0 Then
            'Reset to no genre selected behaviour
            FillList()
            ListControl.FillAlbum()
            ListControl.FillArtist()
            Level = 0
            CurrentGenre = Nothing
            GenreSort = False
        Else
            ListControl.ReFillArtist(GenreList(lstGenre.SelectedIndex))
            ListControl.ReFillAlbum(1, GenreList(lstGenre.SelectedIndex))
            Changed = True
            Current = CStr(-1)
            GenreSort = True
        End If
    End Sub
    Public Sub ChangeArtist()
        ' Entry 0 keeps the genre filter when one is set, and otherwise resets everything. With no
        ' entry chosen (-1, as after a playlist choice refills the list) nothing changes.
        If lstArtist.SelectedIndex = 0 Then
            If CurrentGenre <> Nothing Then
                ListControl.ReFillArtist(CurrentGenre)
                ListControl.ReFillAlbum(1, CurrentGenre)
            Else
                ListControl.FillArtist()
                ListControl.FillAlbum()
                GenreSort = False
                Level = 0
                CurrentGenre = Nothing
            End If
        ElseIf lstArtist.SelectedIndex > 0 Then
            ' Mode 2 narrows the album list to the chosen artist's name.
            ListControl.ReFillAlbum(2, ArtistList(lstArtist.SelectedIndex))
            Changed = True
            Current = CStr(-1)
        End If
    End Sub
    Public Sub ChangeAlbum()
        ' Entry 0 of the album list does nothing, and neither does no entry (-1).
        If lstAlbum.SelectedIndex > 0 Then
            Dim ind As Integer
            ' SelectedIndices(0) is read here. For a single selection it matches SelectedIndex.
            ind = lstAlbum.SelectedIndices(0)
            ListControl.RefillList(3, AlbumList(ind))
            Changed = True
            Current = CStr(-1)
        End If
    End Sub
    Public Sub showfiller()
        ' Runs on the HelpFiller thread so that the modal loop does not block Load. LoadPrefs
        ' closes the dialog once it is visible.
        Filler.ShowDialog()
    End Sub
    Private Sub MainScreen_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The dialog thread must start before LoadPrefs, because LoadPrefs waits until
        ' Filler.Visible is True.
        HelpFiller = New Threading.Thread(AddressOf showfiller)
        HelpFiller.Start()

        LoadPrefs()
        If Registered Then
            mnuRegister.Enabled = False
            mnuSerial.Enabled = False
        End If
        Moved = False
        DoubleClickPlay = False
        lstFiles.SmallImageList = ImageList1
        Changed = False
        ' Set after LoadPrefs, so it is the volume Play applies to the first track.
        VolumeLevel = 300
    End Sub

    Private Sub mnuFileExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileExit.Click
        ' Setting DialogResult closes the form when it was opened with ShowDialog.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub

    Private Sub cmdPause_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPause.Click
        ' Focus goes back to the song list so that the key shortcuts in lstfiles_KeyPress keep
        ' working after a button click.
        lstFiles.Focus()
        PlayPause()
    End Sub
    Private Sub cmdNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNext.Click
        lstFiles.Focus()
        NextSong()
    End Sub

    Private Sub cmdPrev_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrev.Click
        lstFiles.Focus()
        PrevSong()
    End Sub

    Private Sub cmdPlay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPlay.Click
        lstFiles.Focus()
        PlayPause()
    End Sub

    Private Sub cmdImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdImport.Click
        lstFiles.Focus()
        ImportAll = False
        Import()
    End Sub

    Private Sub mnuFilePref_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFilePref.Click
        PrefWindow.PrepareForm()
        PrefWindow.ShowDialog()
    End Sub
    Private Sub Timer1_Elapsed(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs) Handles Timer1.Elapsed
        ' Disables itself first, so the preference window opens only once while the main form
        ' stays disabled.
        Timer1.Enabled = False
        PrefWindow.Visible = True
        Me.Enabled = False
    End Sub
    Private Sub lstFiles_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstFiles.DoubleClick
        ' ImportAll is cleared first so that a play or a plain import does not inherit an earlier
        ' import-all choice.
        ImportAll = False
        Select Case DoubleClickAction
            Case 1 'Import Selected
                Import()
            Case 2 'Import All
                ImportAll = True
                Import()
            Case 3 'Play
                ' These flags make PlayPause read the double-clicked selection and start it, even
                ' while another track plays. The old row's icon is cleared through the guarded
                ' check in PlayPause.
                DoubleClickPlay = True
                Moved = False
                Changed = True
                PlayPause()
        End Select
    End Sub

    Private Sub lstFiles_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lstFiles.ColumnClick
        lstFiles.BeginUpdate()
        ' Sorting moves rows, so the alternating colours are set again from row 0, starting with
        ' cyan. Current and CurrentPlaying keep their old positions.
        lstFiles.ListViewItemSorter = New ListViewItemComparer(e.Column)
        lstFiles.Sort()
        Dim i As Integer
        Dim AlternateColour As Boolean
        For i = 0 To lstFiles.Items.Count - 1
            If AlternateColour Then
                AlternateColour = False
                lstFiles.Items(i).BackColor = Color.White
            Else
                AlternateColour = True
                lstFiles.Items(i).BackColor = Color.FromArgb(230, 255, 255)
            End If
        Next
        lstFiles.EndUpdate()
    End Sub

    Private Sub lstGenre_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstGenre.SelectedIndexChanged
        ' If a playlist was selected, clearing it raises lstPlaylists_SelectedIndexChanged. Its
        ' Else branch refills the full lists before this change runs.
        lstPlaylists.SelectedIndex = -1
        FillThread = New Threading.Thread(AddressOf ChangeGenre)
        FillThread.Start()
        ' Join makes this handler wait until the refill thread ends.
        FillThread.Join()
    End Sub

    Private Sub lstArtist_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstArtist.SelectedIndexChanged
        lstPlaylists.SelectedIndex = -1
        FillThread = New Threading.Thread(AddressOf ChangeArtist)
        FillThread.Start()
        FillThread.Join()
    End Sub

    Private Sub lstAlbum_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstAlbum.SelectedIndexChanged
        lstPlaylists.SelectedIndex = -1
        FillThread = New Threading.Thread(AddressOf ChangeAlbum)
        ' No Join here, so this handler returns while ChangeAlbum may still be running.
        FillThread.Start()
    End Sub

    Private Sub mnuPlayPause_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPlayPause.Click
        lstFiles.Focus()
        PlayPause()
    End Sub

    Private Sub mnuNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNext.Click
        lstFiles.Focus()
        NextSong()
    End Sub

    Private Sub mnuPrev_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPrev.Click
        lstFiles.Focus()
        PrevSong()
    End Sub

    Private Sub mnuVolDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuVolDown.Click
        ' Steps of 50, the same as the "[" and "]" keys. The value is passed to the player as it
        ' is.
        VolumeLevel = VolumeLevel - 50
        AxPlayer.SetVolume(VolumeLevel)
    End Sub

    Private Sub mnuVolUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuVolUp.Click
        VolumeLevel = VolumeLevel + 50
        AxPlayer.SetVolume(VolumeLevel)
    End Sub

    Private Sub mnuRegister_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRegister.Click
        GlobalVariables.external.Purchase()
    End Sub

    Private Sub mnuSerial_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSerial.Click
        SerialForm.ShowDialog()
    End Sub

    Private Sub mnuHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHelp.Click
        Help.ShowHelp(Me, Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles) & "\The valvalix\iPodRip\Help\iPodRip Help.chm")
    End Sub

    Private Sub MenuItem4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem4.Click
        About.ShowDialog()
    End Sub

    Private Sub mnuImportAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuImportAll.Click
        ImportAll = True
        Import()
    End Sub

    Private Sub mnuImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuImport.Click
        ImportAll = False
        Import()
    End Sub

    Private Sub Timer2_Elapsed(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs) Handles Timer2.Elapsed
        Try
            If Playing = True Then
                ' A track counts as finished when its position equals its end time. NextSong then
                ' plays the next row because Playing is True. Any error from the player is
                ' swallowed.
                If AxPlayer.GetTime = AxPlayer.GetEndTime Then
                    NextSong()
                End If
            End If
        Catch
        End Try
    End Sub


    Private Sub cmdImportAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdImportAll.Click
        ImportAll = True
        Import()
    End Sub


    Private Sub mnuShuffle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuShuffle.Click
        ' The menu check mark and the Shuffle flag are kept in step, and NextSong reads the flag.
        If mnuShuffle.Checked = True Then
            mnuShuffle.Checked = False
            Shuffle = False
        Else
            mnuShuffle.Checked = True
            Shuffle = True
        End If
    End Sub

    Private Sub lstPlaylists_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstPlaylists.SelectedIndexChanged
        Dim AlternateColour As Boolean
        Dim uiTable As DataTable
        uiTable = GlobalVariables.myDS.Tables(1)
        ' Entries above 0 list a playlist's tracks. Entry 0, or no selection (-1), restores the
        ' full list and clears the genre state.
        If lstPlaylists.SelectedIndex > 0 Then
            'list the tracks from the playlist
            Dim TrackRows() As DataRow
            lstFiles.Update()
            lstFiles.Items.Clear()
            ' Each playlist holds SongDBID values as strings, and each value is matched against
            ' the table. If no row matches, TrackRows(0) throws and the Catch skips that entry, so
            ' the list can be shorter than the playlist.
            ListArray = CType(PlayLists(lstPlaylists.SelectedIndex), String())
            Dim i As Integer
            For i = 0 To ListArray.Length - 1
                Try
                    TrackRows = uiTable.Select("SongDBID = '" & ListArray(i) & "'")
                    If AlternateColour Then
                        AlternateColour = False
                        Dim Details(3) As String
                        Details(0) = TrackRows(0)("SongName").ToString
                        Details(1) = TrackRows(0)("SongArtist").ToString
                        Details(2) = TrackRows(0)("SongAlbum").ToString
                        Details(3) = TrackRows(0)("SongID").ToString
                        Dim lvi As ListViewItem = New ListViewItem(Details, -1, Color.Empty, Color.White, Nothing)
                        GlobalVariables.MainWindow.lstFiles.Items.Add(lvi)
                    Else
                        AlternateColour = True
                        Dim Details(3) As String
                        Details(0) = TrackRows(0)("SongName").ToString
                        Details(1) = TrackRows(0)("SongArtist").ToString
                        Details(2) = TrackRows(0)("SongAlbum").ToString
                        Details(3) = TrackRows(0)("SongID").ToString
                        Dim lvi As ListViewItem = New ListViewItem(Details, -1, Color.Empty, Color.FromArgb(230, 255, 255), Nothing)
                        GlobalVariables.MainWindow.lstFiles.Items.Add(lvi)
                    End If
                Catch ex As Exception
                End Try
            Next
            lstFiles.EndUpdate()

            Exit Sub
        Else
            FillList()
            ListControl.FillAlbum()
            ListControl.FillArtist()
            Level = 0
            CurrentGenre = Nothing
            GenreSort = False
        End If
    End Sub

    Private Sub lstfiles_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress, lstFiles.KeyPress, lstAlbum.KeyPress, lstArtist.KeyPress
        ' Shared by the form and three lists. "[" and "]" step the volume by 50, "p" toggles play,
        ' "." goes to the next row and "," goes to the previous one.
        Select Case e.KeyChar
            Case "["c
                VolumeLevel = VolumeLevel - 50
                AxPlayer.SetVolume(VolumeLevel)
            Case "]"c
                VolumeLevel = VolumeLevel + 50
                AxPlayer.SetVolume(VolumeLevel)
            Case "p"c
                PlayPause()
            Case "."c
                NextSong()
            Case ","c
                PrevSong()
        End Select
    End Sub

    Private Sub lstFiles_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstFiles.SelectedIndexChanged

    End Sub

End Class
