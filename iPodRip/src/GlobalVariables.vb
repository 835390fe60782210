' Holds application-wide state as public module fields: one shared instance of each form and
' helper class, created on first use of the module, plus song selection, copy progress, import,
' playlist data and thread handles that any code in the program can read or set. Because each form
' exists once here, other code reaches it through these fields rather than creating new ones.
Imports System.Threading
Imports System.IO


Module GlobalVariables

    Public SerialForm As New ManualSerial
    Public MainWindow As New MainScreen
    Public PrefWindow As New Preferences
    Public DataBase As New DBReader
    Public ListControl As New ListControls
    Public EULAForm As New EULA
    Public CopyForm As New CopyDialog
    Public external As New Serial
    Public Kill As New Expired
    Public copier As New CopyDB
    Public About As New AboutMe
    Public StartSplash As New StartUp
    Public Filler As New FillTime
    Public VersionChecker As New Internet

    ''' <summary>
    ''' These arrays start with one element at index 0, so they are not Nothing until code reassigns
    ''' them.
    ''' </summary>
    Public CopyError(0) As String
    Public ImportError(0) As String

    Public NoFile(0) As String
    Public Drive As String
    Public PutPath As String

    Public SelectedSongIDs() As Integer
    Public CopyFileCount As Integer
    Public CopyCancel As Boolean

    Public GenreList() As String
    Public ArtistList() As String
    Public AlbumList() As String

    Public Level As Integer
    Public CurrentGenre As String
    Public CurrentArtist As String

    Public GenreSort As Boolean

    Public Valid As Boolean

    Public ShowHide As Thread
    Public ShowHide2 As Thread
    Public ArtistThread As Thread
    Public AlbumThread As Thread
    Public GenreThread As Thread

    Public myDS As New DataSet
    ''' <summary>
    ''' It is declared without a type, so it is an Object and accepts any value.
    ''' </summary>
    Public SerialNumber
    Public OnExists As Integer
    Public Registered As Boolean

    Public HelpFiller As Thread
    Public MainThread As Thread

    Public Screens As ShowScreens
    Public ImportedPath As String
    Public AltImportedPath As String

    Public ListArray() As String
    Public PlayLists() As Object
    Public NameImport As Boolean
    Public SaveFile As StreamWriter
    Public SaveFile_Path As String
    Public PlayListNames() As String
    Public playlistnumber As Integer
    Public PList As Boolean
    Public VolumeLevel As Integer
    Public UnknownCount As Integer
    Public ImportAll As Boolean

End Module
