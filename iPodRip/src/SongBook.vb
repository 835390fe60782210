Imports System.Xml.Serialization
Public Class SongBook
    Inherits ImportData

    ''' <summary>
    ''' Holds the songs themselves, and XML serialization skips it so that the Songs array is
    ''' written instead.
    ''' </summary>
    <XmlIgnore()> Public Items As ArrayList = New ArrayList

    ''' <summary>
    ''' Creates an empty song, adds it, and returns it for the caller to fill in.
    ''' </summary>
    Public Function AddSong() As Song
        Dim NewSong As Song = New Song
        Items.Add(NewSong)
        Return NewSong
    End Function

    ''' <summary>
    ''' Get returns a new array copy, so editing that array leaves Items unchanged, while Set
    ''' replaces every item and Nothing leaves the book empty.
    ''' </summary>
    Public Property Songs() As Song()
        Get
            Dim SongArray(Items.Count - 1) As Song
            Items.CopyTo(SongArray)
            Return SongArray
        End Get
        Set(ByVal Value As Song())
            Items.Clear()
            If Not Value Is Nothing Then
                Dim SongItem As Song
                For Each SongItem In Value
                    Items.Add(SongItem)
                Next
            End If
        End Set
    End Property
End Class
