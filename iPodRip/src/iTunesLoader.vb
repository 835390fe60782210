' Creates an iTunes automation object whenever a loader is constructed.
Imports iTunesLib

Public Class iTunesLoader

    Public iTunesObj As iTunesApp = New iTunesAppClass

End Class
