' Stand-in for iTunes (a host program, not rebuilt here), with the members that iPodRip calls.
' Every iTunesAppClass talks to the one library of this process, as each COM object talks to the
' one running iTunes. Quit writes what the library holds to iTunes-stand-in.txt in the documents
' folder: each track's file, name, play count and rating, then each playlist with its files.

Namespace iTunesLib

    Public Interface iTunesApp
    End Interface

    Public Class iTunesAppClass
        Implements iTunesApp

        Public Shared ReadOnly Library As New IITPlaylist("Library", Nothing)
        Public Shared ReadOnly Playlists As New List(Of IITPlaylist)

        Public ReadOnly Property BrowserWindow As New IITBrowserWindow

        Public ReadOnly Property LibraryPlaylist As IITPlaylist
            Get
                Return Library
            End Get
        End Property

        Public Function CreatePlaylist(ByVal name As String) As IITPlaylist
            Dim list As New IITPlaylist(name, Library)
            Playlists.Add(list)
            Return list
        End Function

        Public Sub Quit()
            Dim text As New Text.StringBuilder
            For Each list As IITPlaylist In {Library}.Concat(Playlists)
                text.AppendLine("[" & list.Name & "]")
                For Each track As IITTrack In list.Tracks
                    If list Is Library Then
                        text.AppendLine(track.Location & vbTab & track.Name & vbTab & track.PlayedCount & vbTab & track.Rating)
                    Else
                        text.AppendLine(track.Location)
                    End If
                Next
            Next
            File.WriteAllText(Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.Personal), "iTunes-stand-in.txt"), text.ToString)
        End Sub

    End Class

    Public Class IITBrowserWindow
        Public Property Minimized As Boolean
    End Class

    Public Class IITTrack
        Public Property Location As String
        Public Property Name As String
        Public Property PlayedCount As Integer
        Public Property Rating As Integer
    End Class

    ''' <summary>What AddFile answers: the tracks it added, counted from 1.</summary>
    Public Class IITOperationStatus
        Public ReadOnly Property Tracks As New Collection
    End Class

    Public Class IITPlaylist
        Private ReadOnly library As IITPlaylist
        Public ReadOnly Property Name As String
        Public ReadOnly Property Tracks As New List(Of IITTrack)

        Public Sub New(ByVal name As String, ByVal library As IITPlaylist)
            Me.Name = name
            Me.library = library
        End Sub

        ''' <summary>Adds a file that exists; a file new to the library goes into it too, and a file
        ''' already there gives its track.</summary>
        Public Function AddFile(ByVal file As String) As IITOperationStatus
            If Not IO.File.Exists(file) Then Throw New FileNotFoundException("iTunes cannot add a missing file", file)
            Dim location As String = Path.GetFullPath(file)
            Dim allTracks As List(Of IITTrack) = If(library, Me).Tracks
            Dim track As IITTrack = allTracks.Find(Function(t) t.Location = location)
            If track Is Nothing Then
                track = New IITTrack With {.Location = location, .Name = Path.GetFileNameWithoutExtension(file)}
                allTracks.Add(track)
            End If
            If library IsNot Nothing Then AddTrack(track)
            Dim status As New IITOperationStatus
            status.Tracks.Add(track)
            Return status
        End Function

        Public Sub AddTrack(ByVal track As IITTrack)
            If track Is Nothing Then Throw New ArgumentNullException("track")
            Tracks.Add(track)
        End Sub
    End Class

End Namespace
