<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MainScreen
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents mnuUpdate As System.Windows.Forms.MenuItem
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Timer2 As System.Timers.Timer
    Friend WithEvents cmdImportAll As System.Windows.Forms.Button
    Friend WithEvents cmdImport As System.Windows.Forms.Button
    Friend WithEvents Timer1 As System.Timers.Timer
    Friend WithEvents mnuMain As System.Windows.Forms.MainMenu
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuFilePref As System.Windows.Forms.MenuItem
    Friend WithEvents mnuFileExit As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPlayPause As System.Windows.Forms.MenuItem
    Friend WithEvents mnuNext As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPrev As System.Windows.Forms.MenuItem
    Friend WithEvents mnuShuffle As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem7 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuVolUp As System.Windows.Forms.MenuItem
    Friend WithEvents mnuVolDown As System.Windows.Forms.MenuItem
    Friend WithEvents mnuImport As System.Windows.Forms.MenuItem
    Friend WithEvents mnuImportAll As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuHelp As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRegister As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSerial As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    Friend WithEvents AxPlayer As AxQTActiveXPlugin.AxQTActiveXPlugin
    Friend WithEvents lstArtist As System.Windows.Forms.ListBox
    Friend WithEvents lstGenre As System.Windows.Forms.ListBox
    Friend WithEvents lstAlbum As System.Windows.Forms.ListBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TrackName As System.Windows.Forms.ColumnHeader
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents ID As System.Windows.Forms.ColumnHeader
    Friend WithEvents Album As System.Windows.Forms.ColumnHeader
    Friend WithEvents Artist As System.Windows.Forms.ColumnHeader
    Friend WithEvents lstFiles As System.Windows.Forms.ListView
    Friend WithEvents cmdPrev As System.Windows.Forms.Button
    Friend WithEvents ImageList2 As System.Windows.Forms.ImageList
    Friend WithEvents cmdNext As System.Windows.Forms.Button
    Friend WithEvents cmdPause As System.Windows.Forms.Button
    Friend WithEvents cmdPlay As System.Windows.Forms.Button
    Friend WithEvents lstPlaylists As System.Windows.Forms.ListBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(MainScreen))
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.mnuUpdate = New System.Windows.Forms.MenuItem
        Me.Label1 = New System.Windows.Forms.Label
        Me.Timer2 = New System.Timers.Timer
        Me.cmdImportAll = New System.Windows.Forms.Button
        Me.cmdImport = New System.Windows.Forms.Button
        Me.Timer1 = New System.Timers.Timer
        Me.mnuMain = New System.Windows.Forms.MainMenu
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.mnuFilePref = New System.Windows.Forms.MenuItem
        Me.mnuFileExit = New System.Windows.Forms.MenuItem
        Me.MenuItem2 = New System.Windows.Forms.MenuItem
        Me.mnuPlayPause = New System.Windows.Forms.MenuItem
        Me.mnuNext = New System.Windows.Forms.MenuItem
        Me.mnuPrev = New System.Windows.Forms.MenuItem
        Me.mnuShuffle = New System.Windows.Forms.MenuItem
        Me.MenuItem7 = New System.Windows.Forms.MenuItem
        Me.mnuVolUp = New System.Windows.Forms.MenuItem
        Me.mnuVolDown = New System.Windows.Forms.MenuItem
        Me.mnuImport = New System.Windows.Forms.MenuItem
        Me.mnuImportAll = New System.Windows.Forms.MenuItem
        Me.MenuItem3 = New System.Windows.Forms.MenuItem
        Me.mnuHelp = New System.Windows.Forms.MenuItem
        Me.mnuRegister = New System.Windows.Forms.MenuItem
        Me.mnuSerial = New System.Windows.Forms.MenuItem
        Me.MenuItem4 = New System.Windows.Forms.MenuItem
        Me.AxPlayer = New AxQTActiveXPlugin.AxQTActiveXPlugin
        Me.lstArtist = New System.Windows.Forms.ListBox
        Me.lstGenre = New System.Windows.Forms.ListBox
        Me.lstAlbum = New System.Windows.Forms.ListBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.TrackName = New System.Windows.Forms.ColumnHeader
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog
        Me.Label5 = New System.Windows.Forms.Label
        Me.ID = New System.Windows.Forms.ColumnHeader
        Me.Album = New System.Windows.Forms.ColumnHeader
        Me.Artist = New System.Windows.Forms.ColumnHeader
        Me.lstFiles = New System.Windows.Forms.ListView
        Me.cmdPrev = New System.Windows.Forms.Button
        Me.ImageList2 = New System.Windows.Forms.ImageList(Me.components)
        Me.cmdNext = New System.Windows.Forms.Button
        Me.cmdPause = New System.Windows.Forms.Button
        Me.cmdPlay = New System.Windows.Forms.Button
        Me.lstPlaylists = New System.Windows.Forms.ListBox
        Me.Label6 = New System.Windows.Forms.Label
        CType(Me.Timer2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Timer1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AxPlayer, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(140, 76)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(213, 21)
        Me.Label3.TabIndex = 65
        Me.Label3.Text = "Genre"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(567, 76)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(213, 21)
        Me.Label2.TabIndex = 64
        Me.Label2.Text = "Album"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ImageList1
        '
        Me.ImageList1.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'mnuUpdate
        '
        Me.mnuUpdate.Index = 4
        Me.mnuUpdate.Text = "Check for Updates"
        Me.mnuUpdate.Visible = False
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(353, 76)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(214, 21)
        Me.Label1.TabIndex = 63
        Me.Label1.Text = "Artist"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Timer2
        '
        Me.Timer2.Enabled = True
        Me.Timer2.Interval = 1000
        Me.Timer2.SynchronizingObject = Me
        '
        'cmdImportAll
        '
        Me.cmdImportAll.BackColor = System.Drawing.Color.Transparent
        Me.cmdImportAll.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdImportAll.ForeColor = System.Drawing.SystemColors.Control
        Me.cmdImportAll.Image = CType(resources.GetObject("cmdImportAll.Image"), System.Drawing.Image)
        Me.cmdImportAll.Location = New System.Drawing.Point(680, 14)
        Me.cmdImportAll.Name = "cmdImportAll"
        Me.cmdImportAll.Size = New System.Drawing.Size(33, 32)
        Me.cmdImportAll.TabIndex = 68
        Me.cmdImportAll.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmdImport
        '
        Me.cmdImport.BackColor = System.Drawing.Color.Transparent
        Me.cmdImport.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdImport.ForeColor = System.Drawing.SystemColors.Control
        Me.cmdImport.Image = CType(resources.GetObject("cmdImport.Image"), System.Drawing.Image)
        Me.cmdImport.Location = New System.Drawing.Point(740, 14)
        Me.cmdImport.Name = "cmdImport"
        Me.cmdImport.Size = New System.Drawing.Size(33, 32)
        Me.cmdImport.TabIndex = 58
        Me.cmdImport.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Timer1
        '
        Me.Timer1.Interval = 1000
        Me.Timer1.SynchronizingObject = Me
        '
        'mnuMain
        '
        Me.mnuMain.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem1, Me.MenuItem2, Me.MenuItem3})
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 0
        Me.MenuItem1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuFilePref, Me.mnuFileExit})
        Me.MenuItem1.Text = "File"
        '
        'mnuFilePref
        '
        Me.mnuFilePref.Index = 0
        Me.mnuFilePref.Text = "Preferences"
        '
        'mnuFileExit
        '
        Me.mnuFileExit.Index = 1
        Me.mnuFileExit.Text = "E&xit"
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 1
        Me.MenuItem2.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuPlayPause, Me.mnuNext, Me.mnuPrev, Me.mnuShuffle, Me.MenuItem7, Me.mnuImport, Me.mnuImportAll})
        Me.MenuItem2.Text = "Controls"
        '
        'mnuPlayPause
        '
        Me.mnuPlayPause.Index = 0
        Me.mnuPlayPause.Text = "Play / Pause"
        '
        'mnuNext
        '
        Me.mnuNext.Index = 1
        Me.mnuNext.Text = "Next"
        '
        'mnuPrev
        '
        Me.mnuPrev.Index = 2
        Me.mnuPrev.Text = "Prev"
        '
        'mnuShuffle
        '
        Me.mnuShuffle.Index = 3
        Me.mnuShuffle.RadioCheck = True
        Me.mnuShuffle.Text = "Shuffle"
        '
        'MenuItem7
        '
        Me.MenuItem7.Index = 4
        Me.MenuItem7.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuVolUp, Me.mnuVolDown})
        Me.MenuItem7.Text = "Volume"
        '
        'mnuVolUp
        '
        Me.mnuVolUp.Index = 0
        Me.mnuVolUp.Text = "Up"
        '
        'mnuVolDown
        '
        Me.mnuVolDown.Index = 1
        Me.mnuVolDown.Text = "Down"
        '
        'mnuImport
        '
        Me.mnuImport.Index = 5
        Me.mnuImport.Text = "Import"
        '
        'mnuImportAll
        '
        Me.mnuImportAll.Index = 6
        Me.mnuImportAll.Text = "Import All"
        '
        'MenuItem3
        '
        Me.MenuItem3.Index = 2
        Me.MenuItem3.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuHelp, Me.mnuRegister, Me.mnuSerial, Me.MenuItem4, Me.mnuUpdate})
        Me.MenuItem3.Text = "Help"
        '
        'mnuHelp
        '
        Me.mnuHelp.Index = 0
        Me.mnuHelp.Text = "Online Help"
        '
        'mnuRegister
        '
        Me.mnuRegister.Index = 1
        Me.mnuRegister.Text = "Register"
        '
        'mnuSerial
        '
        Me.mnuSerial.Index = 2
        Me.mnuSerial.Text = "Enter Serial"
        '
        'MenuItem4
        '
        Me.MenuItem4.Index = 3
        Me.MenuItem4.Text = "About iPodRip"
        '
        'AxPlayer
        '
        Me.AxPlayer.Enabled = True
        Me.AxPlayer.Location = New System.Drawing.Point(507, 28)
        Me.AxPlayer.Name = "AxPlayer"
        Me.AxPlayer.OcxState = CType(resources.GetObject("AxPlayer.OcxState"), System.Windows.Forms.AxHost.State)
        Me.AxPlayer.Size = New System.Drawing.Size(0, 0)
        Me.AxPlayer.TabIndex = 66
        '
        'lstArtist
        '
        Me.lstArtist.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstArtist.Location = New System.Drawing.Point(353, 97)
        Me.lstArtist.Name = "lstArtist"
        Me.lstArtist.Size = New System.Drawing.Size(214, 82)
        Me.lstArtist.TabIndex = 61
        '
        'lstGenre
        '
        Me.lstGenre.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstGenre.Location = New System.Drawing.Point(140, 97)
        Me.lstGenre.Name = "lstGenre"
        Me.lstGenre.Size = New System.Drawing.Size(213, 82)
        Me.lstGenre.TabIndex = 60
        '
        'lstAlbum
        '
        Me.lstAlbum.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstAlbum.Location = New System.Drawing.Point(567, 97)
        Me.lstAlbum.Name = "lstAlbum"
        Me.lstAlbum.Size = New System.Drawing.Size(213, 82)
        Me.lstAlbum.TabIndex = 62
        '
        'Label4
        '
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(733, 49)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(47, 13)
        Me.Label4.TabIndex = 67
        Me.Label4.Text = "Import"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'TrackName
        '
        Me.TrackName.Text = "TrackName"
        Me.TrackName.Width = 255
        '
        'Label5
        '
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(667, 49)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(53, 13)
        Me.Label5.TabIndex = 69
        Me.Label5.Text = "Import All"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ID
        '
        Me.ID.Text = "ID"
        Me.ID.Width = 0
        '
        'Album
        '
        Me.Album.Text = "Album"
        Me.Album.Width = 244
        '
        'Artist
        '
        Me.Artist.Text = "Artist"
        Me.Artist.Width = 264
        '
        'lstFiles
        '
        Me.lstFiles.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.TrackName, Me.Artist, Me.Album, Me.ID})
        Me.lstFiles.FullRowSelect = True
        Me.lstFiles.Location = New System.Drawing.Point(140, 201)
        Me.lstFiles.Name = "lstFiles"
        Me.lstFiles.Size = New System.Drawing.Size(640, 354)
        Me.lstFiles.TabIndex = 59
        Me.lstFiles.View = System.Windows.Forms.View.Details
        '
        'cmdPrev
        '
        Me.cmdPrev.BackColor = System.Drawing.Color.Transparent
        Me.cmdPrev.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdPrev.ForeColor = System.Drawing.SystemColors.Control
        Me.cmdPrev.Image = CType(resources.GetObject("cmdPrev.Image"), System.Drawing.Image)
        Me.cmdPrev.Location = New System.Drawing.Point(20, 28)
        Me.cmdPrev.Name = "cmdPrev"
        Me.cmdPrev.Size = New System.Drawing.Size(25, 24)
        Me.cmdPrev.TabIndex = 57
        '
        'ImageList2
        '
        Me.ImageList2.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.ImageList2.ImageSize = New System.Drawing.Size(32, 32)
        Me.ImageList2.ImageStream = CType(resources.GetObject("ImageList2.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList2.TransparentColor = System.Drawing.Color.White
        '
        'cmdNext
        '
        Me.cmdNext.BackColor = System.Drawing.Color.Transparent
        Me.cmdNext.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdNext.ForeColor = System.Drawing.SystemColors.Control
        Me.cmdNext.Image = CType(resources.GetObject("cmdNext.Image"), System.Drawing.Image)
        Me.cmdNext.Location = New System.Drawing.Point(96, 28)
        Me.cmdNext.Name = "cmdNext"
        Me.cmdNext.Size = New System.Drawing.Size(25, 24)
        Me.cmdNext.TabIndex = 56
        '
        'cmdPause
        '
        Me.cmdPause.BackColor = System.Drawing.Color.Transparent
        Me.cmdPause.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdPause.ForeColor = System.Drawing.SystemColors.Control
        Me.cmdPause.Image = CType(resources.GetObject("cmdPause.Image"), System.Drawing.Image)
        Me.cmdPause.Location = New System.Drawing.Point(56, 24)
        Me.cmdPause.Name = "cmdPause"
        Me.cmdPause.Size = New System.Drawing.Size(33, 32)
        Me.cmdPause.TabIndex = 55
        Me.cmdPause.Visible = False
        '
        'cmdPlay
        '
        Me.cmdPlay.BackColor = System.Drawing.Color.Transparent
        Me.cmdPlay.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdPlay.ForeColor = System.Drawing.SystemColors.Control
        Me.cmdPlay.Image = CType(resources.GetObject("cmdPlay.Image"), System.Drawing.Image)
        Me.cmdPlay.Location = New System.Drawing.Point(56, 24)
        Me.cmdPlay.Name = "cmdPlay"
        Me.cmdPlay.Size = New System.Drawing.Size(33, 31)
        Me.cmdPlay.TabIndex = 54
        '
        'lstPlaylists
        '
        Me.lstPlaylists.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstPlaylists.Location = New System.Drawing.Point(13, 97)
        Me.lstPlaylists.Name = "lstPlaylists"
        Me.lstPlaylists.Size = New System.Drawing.Size(120, 433)
        Me.lstPlaylists.TabIndex = 70
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.SystemColors.Control
        Me.Label6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(13, 76)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(120, 21)
        Me.Label6.TabIndex = 71
        Me.Label6.Text = "Playlists"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'MainScreen
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(793, 569)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label6, Me.lstPlaylists, Me.lstArtist, Me.lstGenre, Me.lstAlbum, Me.Label4, Me.Label5, Me.lstFiles, Me.cmdPrev, Me.cmdNext, Me.cmdPause, Me.cmdPlay, Me.Label3, Me.Label2, Me.Label1, Me.cmdImportAll, Me.cmdImport, Me.AxPlayer})
        Me.ForeColor = System.Drawing.SystemColors.Control
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Menu = Me.mnuMain
        Me.Name = "MainScreen"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "iPodRip"
        CType(Me.Timer2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Timer1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AxPlayer, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
