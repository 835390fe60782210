Imports System.Threading

Public Class PlaybackTests

    ''' <summary>The full list by name: Blue Train 3 s, Freddie Freeloader 1 s, Paranoid 5 s,
    ''' So What 4 s, Untitled 2 s. Playback stops, and the given row is chosen. A play and pause
    ''' first clear a Next or Prev, which would keep its track for the next play.</summary>
    Private Sub Choose(ByVal row As Integer)
        Start()
        Ui.Run(Sub()
                   ' Pausing a track that is still playing lets the play-and-pause pair below
                   ' start from a stopped player.
                   If MainWindow.cmdPause.Visible Then MainWindow.cmdPause.PerformClick()
                   MainWindow.cmdPlay.PerformClick()
                   MainWindow.cmdPause.PerformClick()
                   ShowLibrary()
                   MainWindow.lstFiles.SelectedIndices.Clear()
                   ' Row numbers follow the name order given above; -1 leaves nothing chosen.
                   If row >= 0 Then MainWindow.lstFiles.Items(row).Selected = True
               End Sub)
    End Sub

    ''' <summary>
    ''' Gives the indices of the rows showing image 0, the mark that each play here puts on the
    ''' track being played.
    ''' </summary>
    Private Function Marked() As Integer()
        Return MainWindow.lstFiles.Items.Cast(Of ListViewItem).Where(Function(item) item.ImageIndex = 0).Select(Function(item) item.Index).ToArray
    End Function

    <Fact>
    Public Sub PlayPausesAndResumesTheChosenTrack()
        ' Row 2 is Paranoid, 5 s, so the player's end time is 5000 ms.
        Choose(2)
        Ui.Run(Sub() MainWindow.cmdPlay.PerformClick())
        Assert.True(MainWindow.cmdPause.Visible And Not MainWindow.cmdPlay.Visible)
        Assert.Equal({2}, Marked)
        Assert.Equal(5000, MainWindow.AxPlayer.GetEndTime)
        ' After about 300 ms of play, the pause position must lie between 250 and 1000 ms and hold
        ' still while paused.
        Thread.Sleep(300)
        Ui.Run(Sub() MainWindow.cmdPause.PerformClick())
        Dim pausedAt As Long = MainWindow.AxPlayer.GetTime
        Thread.Sleep(300)
        Assert.InRange(pausedAt, 250, 1000)
        Assert.Equal(pausedAt, MainWindow.AxPlayer.GetTime)
        Ui.Run(Sub() MainWindow.cmdPlay.PerformClick())
        Thread.Sleep(100)
        Assert.Equal(5000, MainWindow.AxPlayer.GetEndTime)
        Assert.True(MainWindow.AxPlayer.GetTime > pausedAt)
        ' Choose(-1) leaves the player paused with nothing chosen for the tests that follow in the
        ' same window.
        Choose(-1)
    End Sub

    <Fact>
    Public Sub WithNothingChosenPlayStartsTheFirstTrack()
        Choose(-1)
        ' With no row chosen, Play takes row 0, Blue Train, whose end time is 3000 ms.
        Ui.Run(Sub() MainWindow.mnuPlayPause.PerformClick())
        Assert.Equal({0}, Marked)
        Assert.Equal(3000, MainWindow.AxPlayer.GetEndTime)
        Choose(-1)
    End Sub

    <Fact>
    Public Sub NextAndPrevWrapAtTheEnds()
        Choose(4)
        Ui.Run(Sub()
                   ' Next from the last row, Untitled, wraps to row 0 (3000 ms). Prev from there
                   ' wraps back to row 4 (2000 ms).
                   MainWindow.cmdPlay.PerformClick()
                   MainWindow.cmdNext.PerformClick()
               End Sub)
        Assert.Equal({0}, Marked)
        Assert.Equal(3000, MainWindow.AxPlayer.GetEndTime)
        Ui.Run(Sub() MainWindow.cmdPrev.PerformClick())
        Assert.Equal({4}, Marked)
        Assert.Equal(2000, MainWindow.AxPlayer.GetEndTime)
        Choose(-1)
    End Sub

    <Fact>
    Public Sub TheNextTrackStartsWhenOneEnds()
        Choose(1)
        Ui.Run(Sub() MainWindow.cmdPlay.PerformClick())
        Assert.Equal(1000, MainWindow.AxPlayer.GetEndTime)
        ' Freddie Freeloader lasts 1 s. Within 5 s, playback moves on to row 2, Paranoid, whose
        ' end time is 5000 ms.
        WaitFor(Function() MainWindow.AxPlayer.GetEndTime = 5000, 5)
        Assert.Equal({2}, Marked)
        Choose(-1)
    End Sub

    <Fact>
    Public Sub DoubleClickPlaysWhenThatIsThePreference()
        Choose(3)
        ' Install puts the preferences back to the installer's, and Reloadprefs makes the window
        ' read them before the private double-click handler runs.
        Install()
        Ui.Run(Sub()
                   MainWindow.Reloadprefs()
                   Raise(MainWindow, "lstFiles_DoubleClick", EventArgs.Empty)
               End Sub)
        Assert.Equal({3}, Marked)
        Assert.Equal(4000, MainWindow.AxPlayer.GetEndTime)
        Choose(-1)
    End Sub

    <Fact>
    Public Sub KeysAndMenuChangeTheVolumeBySteps()
        Choose(-1)
        Ui.Run(Sub()
                   ' These asserts run on the UI thread, where Run catches a failure and throws it
                   ' again on the test thread. The ] key raises 300 to 350, the [ key lowers it to
                   ' 300, and Volume Down lowers it to 250, in steps of 50.
                   VolumeLevel = 300
                   Raise(MainWindow, "lstfiles_KeyPress", New KeyPressEventArgs("]"c))
                   Assert.Equal(350, VolumeLevel)
                   Raise(MainWindow, "lstfiles_KeyPress", New KeyPressEventArgs("["c))
                   MainWindow.mnuVolDown.PerformClick()
                   Assert.Equal(250, VolumeLevel)
               End Sub)
    End Sub

End Class
