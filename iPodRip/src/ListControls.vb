Imports Microsoft.Win32
Imports System.Drawing.Color
Imports System.Drawing.Font
Imports iPodRip.GlobalVariables

''' <summary>
''' Fills the genre, artist, album and song lists on MainWindow from myDS.Tables(1), whose rows
''' carry SongGenre, SongArtist, SongAlbum, SongName and SongID. Index 0 of each list array holds an
''' All entry with the item count.
''' </summary>
Public Class ListControls

    ''' <summary>
    ''' These are counts of distinct values over the whole table, set by the First Load methods,
    ''' with the All entry excluded.
    ''' </summary>
    Public TotalGenres, TotalAlbums, TotalArtists As Integer

    ''' <summary>
    ''' Doubles single quotes so the value can sit inside a quoted DataTable.Select literal, so Rock
    ''' 'n' Roll becomes Rock ''n'' Roll. Every filter in this class is built through this.
    ''' </summary>
    Private Function EscapeFilter(ByVal Value As String) As String
        Return Replace(Value, "'", "''")
    End Function

#Region "First Load"

    Sub FillGenre()

        ReDim GenreList(0)
        Dim s As DataTable = myDS.Tables(1)
        Dim matches() As DataRow, s1 As String
        Dim m, n As Integer
        ' An empty filter selects every row. Sorting by genre keeps equal values next to each
        ' other, so comparing each value with the previous one drops duplicates. For example,
        ' Jazz, Jazz, Rock gives All, Jazz, Rock.
        matches = s.Select("", "SongGenre")
        GenreList(0) = "All"

        ' Starting from "" means rows with an empty or null genre are never listed, because null's
        ' ToString is "" and such rows sort first and all equal Last.
        Dim Last As String = ""

        For m = 1 To matches.Length
            s1 = matches(m - 1)("SongGenre").ToString
            If Not s1 = Last Then
                ' Grows the array by one and fills the new last slot; index 0 stays reserved for
                ' the All entry.
                ReDim Preserve GenreList(GenreList.Length)
                GenreList(GenreList.GetUpperBound(0)) = s1
            End If
            Last = s1
        Next

        ' Excludes the All slot: with Jazz and Rock, Length is 3 and TotalGenres is 2.
        TotalGenres = GenreList.Length - 1

        GenreList(0) = "All (" & TotalGenres & " Genres)"

        MainWindow.lstGenre.Items.Clear()

        For n = 0 To GenreList.Length - 1
            MainWindow.lstGenre.Items.Add(GenreList(n))
        Next

    End Sub

    Sub FillArtist()

        ReDim ArtistList(0)

        Dim s As DataTable = myDS.Tables(1)
        Dim matches() As DataRow, s1 As String
        Dim m, n As Integer

        matches = s.Select("", "SongArtist")

        ArtistList(0) = "All"

        Dim Last As String = ""

        For m = 1 To matches.Length
            s1 = matches(m - 1)("SongArtist").ToString
            If Not s1 = Last Then
                ReDim Preserve ArtistList(ArtistList.Length)
                ArtistList(ArtistList.GetUpperBound(0)) = s1
            End If
            Last = s1
        Next

        TotalArtists = ArtistList.Length - 1

        ArtistList(0) = "All (" & TotalArtists & " Artists)"

        ' BeginUpdate stops repainting while items are added; it needs the matching EndUpdate
        ' below or the control does not redraw.
        MainWindow.lstArtist.BeginUpdate()
        MainWindow.lstArtist.Items.Clear()

        For n = 0 To ArtistList.Length - 1
            MainWindow.lstArtist.Items.Add(ArtistList(n))
        Next

        MainWindow.lstArtist.EndUpdate()

    End Sub

    Sub FillAlbum()

        ReDim AlbumList(0)

        Dim s As DataTable = myDS.Tables(1)
        Dim matches() As DataRow, s1 As String
        Dim m, n As Integer

        matches = s.Select("", "SongAlbum")

        AlbumList(0) = "All"

        Dim Last As String = ""

        For m = 1 To matches.Length
            s1 = matches(m - 1)("SongAlbum").ToString
            If Not s1 = Last Then
                ReDim Preserve AlbumList(AlbumList.Length)
                AlbumList(AlbumList.GetUpperBound(0)) = s1
            End If
            Last = s1
        Next

        TotalAlbums = AlbumList.Length - 1

        AlbumList(0) = "All (" & TotalAlbums & " albums)"

        MainWindow.lstAlbum.BeginUpdate()
        MainWindow.lstAlbum.Items.Clear()

        For n = 0 To AlbumList.Length - 1
            MainWindow.lstAlbum.Items.Add(AlbumList(n))
        Next

        MainWindow.lstAlbum.EndUpdate()


    End Sub

#End Region

#Region "Re-Fill"

    Sub ReFillArtist(ByVal Search As String)

        ReDim ArtistList(0)

        Dim ArtistToFind As String = Search
        ArtistList(0) = "All"

        Dim s As DataTable = myDS.Tables(1)
        Dim matches() As DataRow, s1 As String
        Dim m, n As Integer

        ' Search is matched against SongGenre, so only artists with songs in that genre are
        ' listed.
        matches = s.Select("SongGenre = '" & EscapeFilter(ArtistToFind) & "'", "SongArtist")

        ArtistList(0) = "All"

        Dim Last As String = ""

        For m = 1 To matches.Length

            s1 = matches(m - 1)("SongArtist").ToString

            If Not s1 = Last Then

                ReDim Preserve ArtistList(ArtistList.Length)
                ArtistList(ArtistList.GetUpperBound(0)) = s1

            End If

            Last = s1
        Next

        ' The filtered count goes only into the header; TotalArtists keeps the full-table count
        ' set by FillArtist.
        ArtistList(0) = "All (" & ArtistList.Length - 1 & " Artists)"

        MainWindow.lstArtist.BeginUpdate()
        MainWindow.lstArtist.Items.Clear()

        For n = 0 To ArtistList.Length - 1
            MainWindow.lstArtist.Items.Add(ArtistList(n))
        Next

        MainWindow.lstArtist.EndUpdate()


    End Sub

    Sub ReFillAlbum(ByVal Type As Integer, ByVal Search As String)

        ReDim AlbumList(0)
        AlbumList(0) = "All"

        Dim n As Integer

        ' Type 1 treats Search as a genre and 2 treats it as an artist. Any other value leaves
        ' just the All header with a count of 0 and does not touch the song list.
        Select Case Type
            Case 1

                Dim s As DataTable = myDS.Tables(1)
                Dim matches() As DataRow, s1 As String
                Dim m As Integer

                matches = s.Select("SongGenre = '" & EscapeFilter(Search) & "'", "SongAlbum")
                AlbumList(0) = "All"
                Dim lastitem As String = ""

                For m = 1 To matches.Length
                    s1 = matches(m - 1)("SongAlbum").ToString
                    If Not s1 = lastitem Then
                        ReDim Preserve AlbumList(AlbumList.Length)
                        AlbumList(AlbumList.GetUpperBound(0)) = s1
                    End If
                    lastitem = s1
                Next

                ' This also refreshes the song list and sets Level to 1 and CurrentGenre to
                ' Search.
                RefillList(1, Search)

            Case 2

                Dim ArtistToFind As String = Search
                Dim s As DataTable = myDS.Tables(1)
                Dim matches() As DataRow, s1 As String
                Dim m As Integer

                ' With a genre chosen, only the artist's albums in that genre are listed.
                matches = s.Select("SongArtist = '" & EscapeFilter(ArtistToFind) & "'" & If(GenreSort, " and SongGenre = '" & EscapeFilter(CurrentGenre) & "'", ""), "SongAlbum")
                AlbumList(0) = "All"
                Dim lastitem As String = ""

                For m = 1 To matches.Length
                    s1 = matches(m - 1)("SongAlbum").ToString
                    If Not s1 = lastitem Then
                        ReDim Preserve AlbumList(AlbumList.Length)
                        AlbumList(AlbumList.GetUpperBound(0)) = s1
                    End If
                    lastitem = s1
                Next

                ' When GenreSort is False, Level 0 makes RefillList match the artist across all
                ' genres instead of only within CurrentGenre.
                If GenreSort = False Then
                    Level = 0
                End If

                ' RefillList sets Level to 2 and CurrentArtist to Search.
                RefillList(2, ArtistToFind)

        End Select

        AlbumList(0) = "All (" & AlbumList.Length - 1 & " Albums)"

        MainWindow.lstAlbum.BeginUpdate()
        MainWindow.lstAlbum.Items.Clear()

        For n = 0 To AlbumList.Length - 1
            MainWindow.lstAlbum.Items.Add(AlbumList(n))
        Next

        MainWindow.lstAlbum.EndUpdate()

    End Sub


    Sub RefillList(ByVal Type As Integer, ByVal Search As String)

        MainWindow.lstFiles.BeginUpdate()
        MainWindow.lstFiles.Items.Clear()

        ' noColor starts False, so the first row gets the FromArgb(230, 255, 255) tint and later
        ' rows alternate with white.
        Dim noColor As Boolean
        Dim p As Integer = -1

        ' Type 1 is genre, 2 is artist and 3 is album. Types 1 and 2 record the choice in Level
        ' and in CurrentGenre or CurrentArtist, which later calls read to narrow their filters.
        ' Any other Type leaves the list empty.
        Select Case Type
            Case 1 ' Genre
                Dim t As DataTable = myDS.Tables(1)
                Dim matches() As DataRow = t.Select("SongGenre = '" & EscapeFilter(Search) & "'")
                For p = 0 To matches.Length - 1

                    If noColor = True Then
                        noColor = False
                        ' Instantiate the array of strings that holds the song name,
                        ' artist, album and ID
                        Dim arr(3) As String
                        ' The subitem order fixes the column order as name, artist, album, ID.
                        ' ToString turns a null field into an empty string.
                        arr(0) = (matches(p)("SongName").ToString)
                        arr(1) = (matches(p)("SongArtist").ToString)
                        arr(2) = (matches(p)("SongAlbum").ToString)
                        arr(3) = (matches(p)("SongID").ToString)

                        ' Instantiate the ListViewItem using the array of strings
                        Dim songItem As New ListViewItem(arr, -1, Empty, White, Nothing)

                        ' Add the songItem to the ListViewItem collection
                        MainWindow.lstFiles.Items.Add(songItem)
                    Else
                        noColor = True
                        ' Instantiate the array of strings that holds the song name,
                        ' artist, album and ID
                        Dim arr(3) As String
                        arr(0) = (matches(p)("SongName").ToString)
                        arr(1) = (matches(p)("SongArtist").ToString)
                        arr(2) = (matches(p)("SongAlbum").ToString)
                        arr(3) = (matches(p)("SongID").ToString)

                        ' Instantiate the ListViewItem using the array of strings
                        Dim songItem As New ListViewItem(arr, -1, Empty, FromArgb(230, 255, 255), Nothing)

                        ' Add the songItem to the ListViewItem collection
                        MainWindow.lstFiles.Items.Add(songItem)
                    End If
                Next
                ' Later artist and album choices read these values to stay within this genre.
                Level = 1
                CurrentGenre = Search
            Case 2 ' Artist
                ' Level 1 or 2 means a genre was chosen before, so the artist is matched only
                ' within CurrentGenre.
                If Level = 1 Or Level = 2 Then
                    Dim t As DataTable = myDS.Tables(1)
                    Dim matches() As DataRow = t.Select("SongArtist = '" & EscapeFilter(Search) & "' and SongGenre = '" & EscapeFilter(CurrentGenre) & "'", "SongArtist")
                    For p = 0 To matches.Length - 1
                        If noColor = True Then
                            noColor = False
                            ' Instantiate the array of strings that holds the song name,
                            ' artist, album and ID
                            Dim arr(3) As String
                            arr(0) = (matches(p)("SongName").ToString)
                            arr(1) = (matches(p)("SongArtist").ToString)
                            arr(2) = (matches(p)("SongAlbum").ToString)
                            arr(3) = (matches(p)("SongID").ToString)

                            ' Instantiate the ListViewItem using the array of strings
                            Dim songItem As New ListViewItem(arr, -1, Empty, White, Nothing)

                            ' Add the songItem to the ListViewItem collection
                            MainWindow.lstFiles.Items.Add(songItem)
                        Else
                            noColor = True
                            ' Instantiate the array of strings that holds the song name,
                            ' artist, album and ID
                            Dim arr(3) As String
                            arr(0) = (matches(p)("SongName").ToString)
                            arr(1) = (matches(p)("SongArtist").ToString)
                            arr(2) = (matches(p)("SongAlbum").ToString)
                            arr(3) = (matches(p)("SongID").ToString)

                            ' Instantiate the ListViewItem using the array of strings
                            Dim songItem As New ListViewItem(arr, -1, Empty, FromArgb(230, 255, 255), Nothing)

                            ' Add the songItem to the ListViewItem collection
                            MainWindow.lstFiles.Items.Add(songItem)
                        End If
                    Next
                Else
                    Dim t As DataTable = myDS.Tables(1)
                    Dim matches() As DataRow = t.Select("SongArtist = '" & EscapeFilter(Search) & "'", "SongArtist")
                    For p = 0 To matches.Length - 1
                        If noColor = True Then
                            noColor = False
                            ' Instantiate the array of strings that holds the song name,
                            ' artist, album and ID
                            Dim arr(3) As String
                            arr(0) = (matches(p)("SongName").ToString)
                            arr(1) = (matches(p)("SongArtist").ToString)
                            arr(2) = (matches(p)("SongAlbum").ToString)
                            arr(3) = (matches(p)("SongID").ToString)

                            ' Instantiate the ListViewItem using the array of strings
                            Dim songItem As New ListViewItem(arr, -1, Empty, White, Nothing)

                            ' Add the songItem to the ListViewItem collection
                            MainWindow.lstFiles.Items.Add(songItem)
                        Else
                            noColor = True
                            ' Instantiate the array of strings that holds the song name,
                            ' artist, album and ID
                            Dim arr(3) As String
                            arr(0) = (matches(p)("SongName").ToString)
                            arr(1) = (matches(p)("SongArtist").ToString)
                            arr(2) = (matches(p)("SongAlbum").ToString)
                            arr(3) = (matches(p)("SongID").ToString)

                            ' Instantiate the ListViewItem using the array of strings
                            Dim songItem As New ListViewItem(arr, -1, Empty, FromArgb(230, 255, 255), Nothing)

                            ' Add the songItem to the ListViewItem collection
                            MainWindow.lstFiles.Items.Add(songItem)
                        End If
                    Next
                End If
                ' Level 2 keeps the genre condition for the next artist choice and adds the artist
                ' condition for album choices.
                Level = 2
                CurrentArtist = Search
            ' An album choice narrows the filter but leaves Level, CurrentGenre and CurrentArtist
            ' unchanged.
            Case 3 ' Album
                ' At Level 0 no genre or artist has been chosen, so the match is on album alone.
                If Level = 0 Then
                    Dim t As DataTable = myDS.Tables(1)
                    Dim matches() As DataRow = t.Select("SongAlbum = '" & EscapeFilter(Search) & "'", "SongAlbum")
                    For p = 0 To matches.Length - 1
                        If noColor = True Then
                            noColor = False
                            ' Instantiate the array of strings that holds the song name,
                            ' artist, album and ID
                            Dim arr(3) As String
                            arr(0) = (matches(p)("SongName").ToString)
                            arr(1) = (matches(p)("SongArtist").ToString)
                            arr(2) = (matches(p)("SongAlbum").ToString)
                            arr(3) = (matches(p)("SongID").ToString)

                            ' Instantiate the ListViewItem using the array of strings
                            Dim songItem As New ListViewItem(arr, -1, Empty, White, Nothing)

                            ' Add the songItem to the ListViewItem collection
                            MainWindow.lstFiles.Items.Add(songItem)
                        Else
                            noColor = True
                            ' Instantiate the array of strings that holds the song name,
                            ' artist, album and ID
                            Dim arr(3) As String
                            arr(0) = (matches(p)("SongName").ToString)
                            arr(1) = (matches(p)("SongArtist").ToString)
                            arr(2) = (matches(p)("SongAlbum").ToString)
                            arr(3) = (matches(p)("SongID").ToString)

                            ' Instantiate the ListViewItem using the array of strings
                            Dim songItem As New ListViewItem(arr, -1, Empty, FromArgb(230, 255, 255), Nothing)

                            ' Add the songItem to the ListViewItem collection
                            MainWindow.lstFiles.Items.Add(songItem)
                        End If
                    Next
                Else
                    ' At Level 1 a genre was chosen, so the album is matched within CurrentGenre.
                    If Level = 1 Then
                        Dim t As DataTable = myDS.Tables(1)
                        Dim matches() As DataRow = t.Select("SongAlbum = '" & EscapeFilter(Search) & "' and SongGenre = '" & EscapeFilter(CurrentGenre) & "'", "SongAlbum")
                        For p = 0 To matches.Length - 1
                            If noColor = True Then
                                noColor = False
                                ' Instantiate the array of strings that holds the song name,
                                ' artist, album and ID
                                Dim arr(3) As String
                                arr(0) = (matches(p)("SongName").ToString)
                                arr(1) = (matches(p)("SongArtist").ToString)
                                arr(2) = (matches(p)("SongAlbum").ToString)
                                arr(3) = (matches(p)("SongID").ToString)

                                ' Instantiate the ListViewItem using the array of strings
                                Dim songItem As New ListViewItem(arr, -1, Empty, White, Nothing)

                                ' Add the songItem to the ListViewItem collection
                                MainWindow.lstFiles.Items.Add(songItem)
                            Else
                                noColor = True

                                ' Instantiate the array of strings that holds the song name,
                                ' artist, album and ID
                                Dim arr(3) As String
                                arr(0) = (matches(p)("SongName").ToString)
                                arr(1) = (matches(p)("SongArtist").ToString)
                                arr(2) = (matches(p)("SongAlbum").ToString)
                                arr(3) = (matches(p)("SongID").ToString)

                                ' Instantiate the ListViewItem using the array of strings
                                Dim songItem As New ListViewItem(arr, -1, Empty, FromArgb(230, 255, 255), Nothing)

                                ' Add the songItem to the ListViewItem collection
                                MainWindow.lstFiles.Items.Add(songItem)
                            End If
                        Next
                    Else
                        ' Any Level other than 0 and 1 filters by the current artist, and also by
                        ' genre when one is set.
                        Dim t As DataTable = myDS.Tables(1)
                        Dim matches() As DataRow

                        ' In VB, comparing a String with Nothing is also True for an empty string,
                        ' so an empty CurrentGenre drops the genre condition just as Nothing does.
                        If Not CurrentGenre = Nothing Then
                            matches = t.Select("SongAlbum = '" & EscapeFilter(Search) & "' and SongGenre = '" & EscapeFilter(CurrentGenre) & "' and SongArtist = '" & EscapeFilter(CurrentArtist) & "'", "SongAlbum")
                        Else
                            matches = t.Select("SongAlbum = '" & EscapeFilter(Search) & "' and SongArtist = '" & EscapeFilter(CurrentArtist) & "'", "SongAlbum")
                        End If

                        For p = 0 To matches.Length - 1
                            If noColor = True Then

                                noColor = False
                                ' Instantiate the array of strings that holds the song name,
                                ' artist, album and ID
                                Dim arr(3) As String
                                arr(0) = (matches(p)("SongName").ToString)
                                arr(1) = (matches(p)("SongArtist").ToString)
                                arr(2) = (matches(p)("SongAlbum").ToString)
                                arr(3) = (matches(p)("SongID").ToString)

                                ' Instantiate the ListViewItem using the array of strings
                                Dim songItem As New ListViewItem(arr, -1, Empty, White, Nothing)

                                ' Add the songItem to the ListViewItem collection
                                MainWindow.lstFiles.Items.Add(songItem)
                            Else

                                noColor = True
                                ' Instantiate the array of strings that holds the song name,
                                ' artist, album and ID
                                Dim arr(3) As String
                                arr(0) = (matches(p)("SongName").ToString)
                                arr(1) = (matches(p)("SongArtist").ToString)
                                arr(2) = (matches(p)("SongAlbum").ToString)
                                arr(3) = (matches(p)("SongID").ToString)

                                ' Instantiate the ListViewItem using the array of strings
                                Dim songItem As New ListViewItem(arr, -1, Empty, FromArgb(230, 255, 255), Nothing)

                                ' Add the songItem to the ListViewItem collection
                                MainWindow.lstFiles.Items.Add(songItem)

                            End If
                        Next

                    End If
                End If

        End Select

        MainWindow.lstFiles.EndUpdate()

    End Sub

#End Region

End Class

#Region "ListView Column Sorting"
''' <summary>
''' Sorts ListView rows in ascending order by the text of one column, using String.Compare.
''' </summary>
Public Class ListViewItemComparer
    Implements IComparer
    Private col As Integer
    Public Sub New()
        ' By default the sort uses the first column, the song name.
        col = 0
    End Sub

    Public Sub New(ByVal column As Integer)
        col = column
    End Sub

    Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
        ' The comparison is by text, so in the ID column "10" sorts before "9". col must be a
        ' valid subitem index, 0 to 3 for the rows built above, or SubItems throws.
        Return [String].Compare(DirectCast(x, ListViewItem).SubItems(col).Text, DirectCast(y, ListViewItem).SubItems(col).Text)
    End Function

End Class
#End Region
