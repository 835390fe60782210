Option Explicit On 

Partial Class Storage
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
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
    Friend WithEvents Timer1 As System.Timers.Timer
    Friend WithEvents cmdImport As System.Windows.Forms.Button
    Friend WithEvents TrackName As System.Windows.Forms.ColumnHeader
    Friend WithEvents Album As System.Windows.Forms.ColumnHeader
    Friend WithEvents Artist As System.Windows.Forms.ColumnHeader
    Friend WithEvents lstFiles As System.Windows.Forms.ListView
    Friend WithEvents ID As System.Windows.Forms.ColumnHeader
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents cmdPrev As System.Windows.Forms.Button
    Friend WithEvents cmdNext As System.Windows.Forms.Button
    Friend WithEvents cmdPause As System.Windows.Forms.Button
    Friend WithEvents cmdPlay As System.Windows.Forms.Button
    Friend WithEvents ImageList2 As System.Windows.Forms.ImageList
    Friend WithEvents lstPlay As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cmdImportAll As System.Windows.Forms.Button
    Friend WithEvents AxPlayer As AxQTActiveXPlugin.AxQTActiveXPlugin
    Friend WithEvents Timer2 As System.Timers.Timer
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents mnuUpdate As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPlayPause As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    Friend WithEvents lstArtist As System.Windows.Forms.ListBox
    Friend WithEvents mnuNext As System.Windows.Forms.MenuItem
    Friend WithEvents lstGenre As System.Windows.Forms.ListBox
    Friend WithEvents lstAlbum As System.Windows.Forms.ListBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuFilePref As System.Windows.Forms.MenuItem
    Friend WithEvents mnuFileExit As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPrev As System.Windows.Forms.MenuItem
    Friend WithEvents mnuShuffle As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem7 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuVolUp As System.Windows.Forms.MenuItem
    Friend WithEvents mnuVolDown As System.Windows.Forms.MenuItem
    Friend WithEvents mnuImport As System.Windows.Forms.MenuItem
    Friend WithEvents mnuImportAll As System.Windows.Forms.MenuItem
    Friend WithEvents mnuHelp As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRegister As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSerial As System.Windows.Forms.MenuItem
    Friend WithEvents mnuMain As System.Windows.Forms.MainMenu
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(Storage))
        Me.Timer1 = New System.Timers.Timer()
        Me.cmdImport = New System.Windows.Forms.Button()
        Me.TrackName = New System.Windows.Forms.ColumnHeader()
        Me.Album = New System.Windows.Forms.ColumnHeader()
        Me.Artist = New System.Windows.Forms.ColumnHeader()
        Me.lstFiles = New System.Windows.Forms.ListView()
        Me.ID = New System.Windows.Forms.ColumnHeader()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.cmdPrev = New System.Windows.Forms.Button()
        Me.cmdNext = New System.Windows.Forms.Button()
        Me.cmdPause = New System.Windows.Forms.Button()
        Me.cmdPlay = New System.Windows.Forms.Button()
        Me.ImageList2 = New System.Windows.Forms.ImageList(Me.components)
        Me.lstPlay = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cmdImportAll = New System.Windows.Forms.Button()
        Me.AxPlayer = New AxQTActiveXPlugin.AxQTActiveXPlugin()
        Me.Timer2 = New System.Timers.Timer()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.Label1 = New System.Windows.Forms.Label()
        Me.mnuUpdate = New System.Windows.Forms.MenuItem()
        Me.mnuPlayPause = New System.Windows.Forms.MenuItem()
        Me.MenuItem4 = New System.Windows.Forms.MenuItem()
        Me.lstArtist = New System.Windows.Forms.ListBox()
        Me.mnuNext = New System.Windows.Forms.MenuItem()
        Me.lstGenre = New System.Windows.Forms.ListBox()
        Me.lstAlbum = New System.Windows.Forms.ListBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.MenuItem1 = New System.Windows.Forms.MenuItem()
        Me.mnuFilePref = New System.Windows.Forms.MenuItem()
        Me.mnuFileExit = New System.Windows.Forms.MenuItem()
        Me.MenuItem2 = New System.Windows.Forms.MenuItem()
        Me.mnuPrev = New System.Windows.Forms.MenuItem()
        Me.mnuShuffle = New System.Windows.Forms.MenuItem()
        Me.MenuItem7 = New System.Windows.Forms.MenuItem()
        Me.mnuVolUp = New System.Windows.Forms.MenuItem()
        Me.mnuVolDown = New System.Windows.Forms.MenuItem()
        Me.mnuImport = New System.Windows.Forms.MenuItem()
        Me.mnuImportAll = New System.Windows.Forms.MenuItem()
        Me.mnuHelp = New System.Windows.Forms.MenuItem()
        Me.MenuItem3 = New System.Windows.Forms.MenuItem()
        Me.mnuRegister = New System.Windows.Forms.MenuItem()
        Me.mnuSerial = New System.Windows.Forms.MenuItem()
        Me.mnuMain = New System.Windows.Forms.MainMenu()
        CType(Me.Timer1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AxPlayer, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Timer2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Timer1
        '
        Me.Timer1.Enabled = true
        Me.Timer1.Interval = 1000
        Me.Timer1.SynchronizingObject = Me
        '
        'cmdImport
        '
        Me.cmdImport.BackColor = System.Drawing.Color.Transparent
        Me.cmdImport.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdImport.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdImport.ForeColor = System.Drawing.SystemColors.Control
        Me.cmdImport.Image = CType(resources.GetObject("cmdImport.Image"),System.Drawing.Image)
        Me.cmdImport.Location = New System.Drawing.Point(848, 8)
        Me.cmdImport.Name = "cmdImport"
        Me.cmdImport.Size = New System.Drawing.Size(37, 37)
        Me.cmdImport.TabIndex = 41
        Me.cmdImport.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'TrackName
        '
        Me.TrackName.Text = "TrackName"
        Me.TrackName.Width = 248
        '
        'Album
        '
        Me.Album.Text = "Album"
        Me.Album.Width = 217
        '
        'Artist
        '
        Me.Artist.Text = "Artist"
        Me.Artist.Width = 227
        '
        'lstFiles
        '
        Me.lstFiles.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.TrackName, Me.Artist, Me.Album, Me.ID})
        Me.lstFiles.FullRowSelect = true
        Me.lstFiles.Location = New System.Drawing.Point(208, 224)
        Me.lstFiles.Name = "lstFiles"
        Me.lstFiles.Size = New System.Drawing.Size(696, 408)
        Me.lstFiles.TabIndex = 42
        Me.lstFiles.View = System.Windows.Forms.View.Details
        '
        'ID
        '
        Me.ID.Text = "ID"
        Me.ID.Width = 0
        '
        'cmdPrev
        '
        Me.cmdPrev.BackColor = System.Drawing.Color.Transparent
        Me.cmdPrev.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdPrev.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdPrev.ForeColor = System.Drawing.SystemColors.Control
        Me.cmdPrev.Image = CType(resources.GetObject("cmdPrev.Image"),System.Drawing.Image)
        Me.cmdPrev.Location = New System.Drawing.Point(16, 24)
        Me.cmdPrev.Name = "cmdPrev"
        Me.cmdPrev.Size = New System.Drawing.Size(28, 28)
        Me.cmdPrev.TabIndex = 40
        '
        'cmdNext
        '
        Me.cmdNext.BackColor = System.Drawing.Color.Transparent
        Me.cmdNext.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdNext.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdNext.ForeColor = System.Drawing.SystemColors.Control
        Me.cmdNext.Image = CType(resources.GetObject("cmdNext.Image"),System.Drawing.Image)
        Me.cmdNext.Location = New System.Drawing.Point(88, 24)
        Me.cmdNext.Name = "cmdNext"
        Me.cmdNext.Size = New System.Drawing.Size(28, 28)
        Me.cmdNext.TabIndex = 39
        '
        'cmdPause
        '
        Me.cmdPause.BackColor = System.Drawing.Color.Transparent
        Me.cmdPause.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdPause.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdPause.ForeColor = System.Drawing.SystemColors.Control
        Me.cmdPause.Image = CType(resources.GetObject("cmdPause.Image"),System.Drawing.Image)
        Me.cmdPause.Location = New System.Drawing.Point(48, 16)
        Me.cmdPause.Name = "cmdPause"
        Me.cmdPause.Size = New System.Drawing.Size(36, 36)
        Me.cmdPause.TabIndex = 38
        Me.cmdPause.Visible = false
        '
        'cmdPlay
        '
        Me.cmdPlay.BackColor = System.Drawing.Color.Transparent
        Me.cmdPlay.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdPlay.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdPlay.ForeColor = System.Drawing.SystemColors.Control
        Me.cmdPlay.Image = CType(resources.GetObject("cmdPlay.Image"),System.Drawing.Image)
        Me.cmdPlay.Location = New System.Drawing.Point(48, 16)
        Me.cmdPlay.Name = "cmdPlay"
        Me.cmdPlay.Size = New System.Drawing.Size(36, 36)
        Me.cmdPlay.TabIndex = 37
        '
        'ImageList2
        '
        Me.ImageList2.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.ImageList2.ImageSize = New System.Drawing.Size(32, 32)
        Me.ImageList2.ImageStream = CType(resources.GetObject("ImageList2.ImageStream"),System.Windows.Forms.ImageListStreamer)
        Me.ImageList2.TransparentColor = System.Drawing.Color.White
        '
        'lstPlay
        '
        Me.lstPlay.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1})
        Me.lstPlay.FullRowSelect = true
        Me.lstPlay.Location = New System.Drawing.Point(16, 224)
        Me.lstPlay.Name = "lstPlay"
        Me.lstPlay.Size = New System.Drawing.Size(176, 408)
        Me.lstPlay.TabIndex = 53
        Me.lstPlay.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Playlists"
        Me.ColumnHeader1.Width = 172
        '
        'Label5
        '
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(760, 48)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(64, 16)
        Me.Label5.TabIndex = 52
        Me.Label5.Text = "Import All"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'cmdImportAll
        '
        Me.cmdImportAll.BackColor = System.Drawing.Color.Transparent
        Me.cmdImportAll.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdImportAll.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdImportAll.ForeColor = System.Drawing.SystemColors.Control
        Me.cmdImportAll.Image = CType(resources.GetObject("cmdImportAll.Image"),System.Drawing.Image)
        Me.cmdImportAll.Location = New System.Drawing.Point(776, 8)
        Me.cmdImportAll.Name = "cmdImportAll"
        Me.cmdImportAll.Size = New System.Drawing.Size(37, 37)
        Me.cmdImportAll.TabIndex = 51
        Me.cmdImportAll.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'AxPlayer
        '
        Me.AxPlayer.Enabled = true
        Me.AxPlayer.Location = New System.Drawing.Point(544, 8)
        Me.AxPlayer.Name = "AxPlayer"
        Me.AxPlayer.OcxState = CType(resources.GetObject("AxPlayer.OcxState"),System.Windows.Forms.AxHost.State)
        Me.AxPlayer.Size = New System.Drawing.Size(0, 0)
        Me.AxPlayer.TabIndex = 49
        '
        'Timer2
        '
        Me.Timer2.Enabled = true
        Me.Timer2.Interval = 1000
        Me.Timer2.SynchronizingObject = Me
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 10!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(16, 72)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(296, 24)
        Me.Label3.TabIndex = 48
        Me.Label3.Text = "Genre"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 10!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(608, 72)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(296, 24)
        Me.Label2.TabIndex = 47
        Me.Label2.Text = "Album"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ImageList1
        '
        Me.ImageList1.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"),System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 10!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(312, 72)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(296, 24)
        Me.Label1.TabIndex = 46
        Me.Label1.Text = "Artist"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'mnuUpdate
        '
        Me.mnuUpdate.Index = 4
        Me.mnuUpdate.Text = "Check for Updates"
        '
        'mnuPlayPause
        '
        Me.mnuPlayPause.Index = 0
        Me.mnuPlayPause.Text = "Play / Pause"
        '
        'MenuItem4
        '
        Me.MenuItem4.Index = 3
        Me.MenuItem4.Text = "About iPodRip"
        '
        'lstArtist
        '
        Me.lstArtist.ItemHeight = 16
        Me.lstArtist.Location = New System.Drawing.Point(312, 96)
        Me.lstArtist.Name = "lstArtist"
        Me.lstArtist.Size = New System.Drawing.Size(296, 116)
        Me.lstArtist.TabIndex = 44
        '
        'mnuNext
        '
        Me.mnuNext.Index = 1
        Me.mnuNext.Text = "Next"
        '
        'lstGenre
        '
        Me.lstGenre.ItemHeight = 16
        Me.lstGenre.Location = New System.Drawing.Point(16, 96)
        Me.lstGenre.Name = "lstGenre"
        Me.lstGenre.Size = New System.Drawing.Size(296, 116)
        Me.lstGenre.TabIndex = 43
        '
        'lstAlbum
        '
        Me.lstAlbum.ItemHeight = 16
        Me.lstAlbum.Location = New System.Drawing.Point(608, 96)
        Me.lstAlbum.Name = "lstAlbum"
        Me.lstAlbum.Size = New System.Drawing.Size(296, 116)
        Me.lstAlbum.TabIndex = 45
        '
        'Label4
        '
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(840, 48)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(56, 16)
        Me.Label4.TabIndex = 50
        Me.Label4.Text = "Import"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopCenter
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
        'mnuPrev
        '
        Me.mnuPrev.Index = 2
        Me.mnuPrev.Text = "Prev"
        '
        'mnuShuffle
        '
        Me.mnuShuffle.Index = 3
        Me.mnuShuffle.RadioCheck = true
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
        'mnuHelp
        '
        Me.mnuHelp.Index = 0
        Me.mnuHelp.Text = "Online Help"
        '
        'MenuItem3
        '
        Me.MenuItem3.Index = 2
        Me.MenuItem3.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuHelp, Me.mnuRegister, Me.mnuSerial, Me.MenuItem4, Me.mnuUpdate})
        Me.MenuItem3.Text = "Help"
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
        'mnuMain
        '
        Me.mnuMain.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem1, Me.MenuItem2, Me.MenuItem3})
        '
        'Storage
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 15)
        Me.ClientSize = New System.Drawing.Size(936, 657)
        Me.Controls.Add(Me.lstPlay)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.cmdImportAll)
        Me.Controls.Add(Me.AxPlayer)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lstArtist)
        Me.Controls.Add(Me.lstGenre)
        Me.Controls.Add(Me.lstAlbum)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.cmdImport)
        Me.Controls.Add(Me.lstFiles)
        Me.Controls.Add(Me.cmdPrev)
        Me.Controls.Add(Me.cmdNext)
        Me.Controls.Add(Me.cmdPause)
        Me.Controls.Add(Me.cmdPlay)
        Me.Menu = Me.mnuMain
        Me.Name = "Storage"
        Me.Text = "Storage"
        CType(Me.Timer1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AxPlayer, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Timer2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(false)

    End Sub

End Class
