' Reads the iPod's iTunesDB file under GlobalVariables.Drive and turns its playlist and track
' records into GlobalVariables arrays and a SongBook saved as XML. Scanner methods walk the byte
' stream until the last four characters read spell a record tag such as mhlp, mhyp, mhip, mhit or
' mhod, leaving the reader just past that tag. GetInfo then gathers a string record into Info, and
' RemoveSpaces turns it into plain text. The tag window (temp1 to temp4 and Full), Info and the
' flags StopNow, TrackBorder and Finished are shared fields, so each scan starts where the
' previous read left the reader. Control runs the whole import: load the SongBook, read the
' playlists, reopen the file and read the tracks, then save and reload the XML.
Imports System.IO

Public Class DBReader
    Public songBook As SongBook
    Private DBWritePath As String
    Private DBWriter As BinaryWriter
    Private DBW As FileStream
    Private DBPath As String
    Private DB As FileStream
    Private Reader As BinaryReader
    Private SaveFile As StreamWriter
    Private path As String
    ''' <summary>
    ''' Sliding window of the last four characters read; Findmhod, Findmhip and Findmhyp shift it
    ''' one byte at a time, so they continue from whatever the previous scan left here.
    ''' </summary>
    Private temp1 As String
    Private temp2 As String
    Private temp3 As String
    Private temp4 As String
    Private Full As String
    ''' <summary>
    ''' Accumulates one string record; callers clear it before GetInfo, because GetInfo only
    ''' appends.
    ''' </summary>
    Private Info As String
    ''' <summary>
    ''' Set by GetInfo when a string record ends at a track tag (mhit) or a section tag (mhsd);
    ''' SongDataControl uses it to close the current track.
    ''' </summary>
    Public TrackBorder As Boolean
    Private Count As Integer
    Private AllSongs As Boolean
    Private TrackName As String
    Private Artist As String
    Private Album As String
    Private TrackPath As String
    Private Genre As String
    Private Finished As Boolean
    Private EndCheck As Integer
    Private Encoding As String
    Private StarRating As Integer
    Private PlayCount As Integer
    ''' <summary>
    ''' Set by scanners when a read throws, typically at end of stream; PlayListControl and
    ''' ListCounter use it as their stop or retry signal.
    ''' </summary>
    Private StopNow As Boolean
    Private FirstRun As Boolean
    Private TrackID As Integer
    Private NextList As Boolean
    Private PlaylistCount As Integer
    Private ItemCount As Integer

    ''' <summary>
    ''' Reads until the window spells "mhit"; any read failure, including end of file, is caught and
    ''' reported through StopNow instead of being thrown.
    ''' </summary>
    Sub Findmhit()
        Try
            Do
                If Count = Count Then
                    temp1 = ChrW(Reader.ReadByte)
                    temp2 = ChrW(Reader.ReadByte)
                    temp3 = ChrW(Reader.ReadByte)
                    temp4 = ChrW(Reader.ReadByte)
                Else
                    temp1 = temp2
                    temp2 = temp3
                    temp3 = temp4
                    temp4 = ChrW(Reader.ReadByte)
                End If
                Full = temp1 & temp2 & temp3 & temp4
                Count = Count + 1
            Loop Until Full = "mhit"
        Catch ex As Exception
            StopNow = True
        End Try
    End Sub

    ''' <summary>
    ''' Shifts the window by one byte per read until it spells "mhod", so a tag is found at any byte
    ''' offset.
    ''' </summary>
    Sub Findmhod()
        Do
            temp1 = temp2
            temp2 = temp3
            temp3 = temp4
            Try
                temp4 = ChrW(Reader.ReadByte)
            Catch
                Reader.ReadByte()
            End Try
            Full = temp1 & temp2 & temp3 & temp4
        Loop Until Full = "mhod"
    End Sub

    ''' <summary>
    ''' After the "mhlp" tag, skips four bytes, reads the playlist count as an Int32 and skips one
    ''' more byte; failures set StopNow.
    ''' </summary>
    Sub Findmhlp()
        Try

            Do
                If Count = Count Then
                    temp1 = ChrW(Reader.ReadByte)
                    temp2 = ChrW(Reader.ReadByte)
                    temp3 = ChrW(Reader.ReadByte)
                    temp4 = ChrW(Reader.ReadByte)
                Else
                    temp1 = temp2
                    temp2 = temp3
                    temp3 = temp4
                    temp4 = ChrW(Reader.ReadByte)
                End If
                Full = temp1 & temp2 & temp3 & temp4
                Count = Count + 1
            Loop Until Full = "mhlp"
            Reader.ReadByte()
            Reader.ReadByte()
            Reader.ReadByte()
            Reader.ReadByte()
            PlaylistCount = Reader.ReadInt32
            Reader.ReadByte()
        Catch ex As Exception
            StopNow = True
        End Try
    End Sub

    ''' <summary>
    ''' Stops at the next playlist item (mhip) or at the next playlist header (mhyp); the latter is
    ''' reported through NextList.
    ''' </summary>
    Sub Findmhip()
        Do
            temp1 = temp2
            temp2 = temp3
            temp3 = temp4
            Try
                temp4 = ChrW(Reader.ReadByte)
            Catch
                Reader.ReadByte()
            End Try
            Full = temp1 & temp2 & temp3 & temp4
        Loop Until Full = "mhip" Or Full = "mhyp"

        If Full = "mhyp" Then
            NextList = True
        End If
    End Sub

    ''' <summary>
    ''' After the "mhyp" tag, skips three Int32 values and takes the fourth, 16 bytes past the tag,
    ''' as the playlist's item count.
    ''' </summary>
    Sub Findmhyp()
        Try
            Do
                temp1 = temp2
                temp2 = temp3
                temp3 = temp4
                Try
                    temp4 = ChrW(Reader.ReadByte)
                Catch
                    Reader.ReadByte()
                End Try
                Full = temp1 & temp2 & temp3 & temp4
            Loop Until Full = "mhyp"
            Reader.ReadInt32()
            Reader.ReadInt32()
            Reader.ReadInt32()
            ItemCount = Reader.ReadInt32
        Catch ex As Exception
            StopNow = True
        End Try
    End Sub

    ''' <summary>
    ''' Counts bytes from 1 after the mhod tag: bytes 1 to 7 and 10 to 35 are dropped, bytes 8 and 9
    ''' are added as decimal text (a byte of 1 becomes "1"), and bytes from 36 on are added as
    ''' characters. Because reading stops only when the window spells a tag, that tag's four
    ''' characters end up at the end of Info.
    ''' </summary>
    Sub GetInfo()
        Dim count2 As Integer = 1
        Do
            temp1 = temp2
            temp2 = temp3
            temp3 = temp4
            ' Assigning a Byte to the String field gives its decimal digits rather than a
            ' character, which is how the record type becomes Info's leading digit.
            If count2 = 8 Or count2 = 9 Then
                temp4 = Reader.ReadByte
            Else
                temp4 = ChrW(Reader.ReadByte)
            End If

            Select Case count2
                Case Is < 8
                Case Is < 10
                    Info = Info & temp4
                Case Is < 36
                Case Else
                    Info = Info & temp4
            End Select

            Full = temp1 & temp2 & temp3 & temp4
            count2 = count2 + 1

        Loop Until Full = "mhod" Or Full = "mhit" Or Full = "mhsd" Or Full = "mhip"
        If Full = "mhit" Then
            TrackBorder = True
        End If
        If Full = "mhsd" Then
            TrackBorder = True
            Finished = True
        End If
    End Sub

    Sub GetPlaylistInfo()
        Dim count2 As Integer = 1
        Do
            temp1 = temp2
            temp2 = temp3
            temp3 = temp4
            If count2 = 8 Or count2 = 9 Then
                temp4 = Reader.ReadByte
            Else
                temp4 = ChrW(Reader.ReadByte)
            End If

            Select Case count2
                Case Is < 8
                Case Is < 10
                    Info = Info & temp4
                Case Is < 36
                Case Else
                    Info = Info & temp4
            End Select

            Full = temp1 & temp2 & temp3 & temp4
            count2 = count2 + 1

        Loop Until Full = "mhod" Or Full = "mhip"

    End Sub

    Sub PlayListControl()
        ' Opens the database read-only; the reader is closed at the end of the method and reopened
        ' on each retry.
        DBPath = GlobalVariables.Drive & ":\iPod_Control\iTunes\iTunesDB"
        DB = New FileStream(DBPath, FileMode.Open, FileAccess.Read)
        Reader = New BinaryReader(DB)

        StopNow = False

        Dim line As Int32
        Dim i As Integer
        Dim varcount As Integer = 0
        Dim listNumber As Integer = 0
        Dim check As Integer = 0
        line = -1

        NextList = False

        Findmhlp()

        ' If no mhlp tag was found, each retry reopens the file and skips line + 1 bytes before
        ' scanning again, so the start moves forward one byte per try: from 1 byte up to 6 bytes,
        ' the last try being when line reaches 5.
        If StopNow Then
            Do
                line = line + 1
                StopNow = False
                Reader.Close()
                DB = New FileStream(DBPath, FileMode.Open, FileAccess.Read)
                Reader = New BinaryReader(DB)
                For i = 0 To line
                    Reader.ReadByte()
                Next
                Findmhlp()
            Loop Until StopNow = False Or line = 5
        End If

        ' Rejects a count that is negative or larger than the bytes left, before it sizes the
        ' arrays; a count of 0 leaves both arrays empty and skips the loop.
        PlaylistCount = CheckedCount(PlaylistCount)
        ReDim GlobalVariables.PlayLists(PlaylistCount - 1)
        ReDim GlobalVariables.PlayListNames(PlaylistCount - 1)
        ' For each playlist: find its mhyp header for the item count, then its first string record
        ' for the name, then one mhip record per item.
        For i = 0 To PlaylistCount - 1
            Findmhyp()
            Findmhod()
            GetInfo()
            RemoveSpaces()

            'if the last character of the name is 0, remove it
            EndCheck = Asc(Microsoft.VisualBasic.Right(Info, 1))
            If EndCheck = 0 Then
                Info = Info.Remove(Info.Length - 1, 1)
            End If

            ' The first playlist always gets the fixed name, whatever its string record says; the
            ' others drop Info's leading type digit.
            If i = 0 Then
                GlobalVariables.PlayListNames(i) = "iPod Library"
            Else
                GlobalVariables.PlayListNames(i) = Microsoft.VisualBasic.Right(Info, Info.Length - 1)
            End If

            ItemCount = CheckedCount(ItemCount)
            ' ReDim without Preserve makes a new array for every playlist, so each entry stored in
            ' PlayLists keeps its own item list.
            ReDim GlobalVariables.ListArray(ItemCount - 1)
            For line = 0 To ItemCount - 1
                Findmhip()


                varcount = 0
                ' Each pass reads one byte and one Int32; passes 1 to 3 skip 15 bytes, pass 4
                ' skips five more, and the Int32 stored is the one 20 bytes after the mhip tag.
                Do
                    Reader.ReadByte()
                    varcount = varcount + 1

                    Select Case varcount
                        Case 4
                            Reader.ReadInt32()
                            GlobalVariables.ListArray(check) = Reader.ReadInt32()
                            Exit Do
                        Case Else
                            Reader.ReadInt32()
                    End Select

                Loop

                check = check + 1

            Next
            Info = ""
            GlobalVariables.PlayLists(listNumber) = GlobalVariables.ListArray
            listNumber = listNumber + 1
            check = 0
            NextList = False
        Next

        Reader.Close()
    End Sub

    Sub SongDataControl()
        DBPath = GlobalVariables.Drive & ":\iPod_Control\iTunes\iTunesDB"
        DB = New FileStream(DBPath, FileMode.Open, FileAccess.Read)
        Reader = New BinaryReader(DB)

        AllSongs = False
        Finished = False

        Dim SongCount As Integer

        SongCount = 0

        ' Positions the reader after the first track tag and reads its numeric fields; errors from
        ' that first ReadData are ignored.
        Findmhit()
        Try
            ReadData()
        Catch ex As Exception

        End Try
        Findmhod()
        Do
            ' While inside a track, each string record is routed by its type digit; when GetInfo
            ' reached an mhit or mhsd tag, the collected fields are stored as one song.
            If TrackBorder = False Then
                Info = ""
                GetInfo()
                RemoveSpaces()

                Select Case (Microsoft.VisualBasic.Left(Info, 1))
                    Case 1
                        ' Both Nothing and an empty string pass this test, so only the first
                        ' type-1 string of each track becomes its title.
                        If TrackName = Nothing Then
                            TrackName = Microsoft.VisualBasic.Mid(Info, 2)

                            'if the last character of the title is 0, remove it
                            EndCheck = Asc(Microsoft.VisualBasic.Right(TrackName, 1))
                            If EndCheck = 0 Then
                                TrackName = TrackName.Remove(TrackName.Length - 1, 1)
                            End If
                        End If
                    Case 2
                        TrackPath = Microsoft.VisualBasic.Mid(Info, 2)

                        Dim part1 As String
                        Dim part2 As String
                        Dim part3 As String
                        Dim part4 As String

                        ' Fixed positions split the stored path: characters 2 to 13, 15 to 19 and
                        ' 21 to 23, then everything after character 24; characters 1, 14, 20 and
                        ' 24 are dropped. For a 30-character path, part4 is its last six
                        ' characters.
                        part1 = Microsoft.VisualBasic.Mid(TrackPath, 2, 12)
                        part2 = Microsoft.VisualBasic.Mid(TrackPath, 15, 5)
                        part3 = Microsoft.VisualBasic.Mid(TrackPath, 21, 3)
                        part4 = Microsoft.VisualBasic.Right(TrackPath, TrackPath.Length - 24)

                        ' The rebuilt path begins with ":\" and holds no drive letter.
                        TrackPath = ":\" & part1 & "\" & part2 & "\" & part3 & "\" & part4

                        'if the last character of the track path is 0, remove it
                        EndCheck = Asc(Microsoft.VisualBasic.Right(TrackPath, 1))
                        If EndCheck = 0 Then
                            TrackPath = TrackPath.Remove(TrackPath.Length - 1, 1)
                        End If

                    Case 3
                        Album = Microsoft.VisualBasic.Mid(Info, 2)

                        'if the last character of the album is 0, remove it
                        EndCheck = Asc(Microsoft.VisualBasic.Right(Album, 1))
                        If EndCheck = 0 Then
                            Album = Album.Remove(Album.Length - 1, 1)
                        End If

                        Album = Album.Trim
                    Case 4
                        Artist = Microsoft.VisualBasic.Mid(Info, 2)

                        'if the last character of the artist is 0, remove it
                        EndCheck = Asc(Microsoft.VisualBasic.Right(Artist, 1))
                        If EndCheck = 0 Then
                            Artist = Artist.Remove(Artist.Length - 1, 1)
                        End If
                    Case 5
                        Genre = Microsoft.VisualBasic.Mid(Info, 2)

                        'if the last character of the genre is 0, remove it
                        EndCheck = Asc(Microsoft.VisualBasic.Right(Genre, 1))
                        If EndCheck = 0 Then
                            Genre = Genre.Remove(Genre.Length - 1, 1)
                        End If
                    Case 6
                        Encoding = Microsoft.VisualBasic.Mid(Info, 2)

                        'if the last character of the encoding is 0, remove it
                        EndCheck = Asc(Microsoft.VisualBasic.Right(Encoding, 1))
                        If EndCheck = 0 Then
                            Encoding = Encoding.Remove(Encoding.Length - 1, 1)
                        End If
                    Case Else

                End Select

            Else
                If Album = "" Then
                    Album = "Unknown"
                End If
                If Artist = "" Then
                    Artist = "Unknown"
                End If
                If Genre = "" Then
                    Genre = "Unknown"
                End If
                ' Lowercases, then capitalises only the first character, so "THE BAND" becomes
                ' "The band"; the "Unknown" default keeps the string non-empty for Chars(0).
                Artist = Artist.ToLower
                Artist = (Microsoft.VisualBasic.Left(Artist.Chars(0), 1)).ToUpper & (Microsoft.VisualBasic.Right(Artist, Artist.Length - 1))
                Album = Album.ToLower
                Album = (Microsoft.VisualBasic.Left(Album.Chars(0), 1)).ToUpper & (Microsoft.VisualBasic.Right(Album, Album.Length - 1))

                ' The values go into the current last SongBook entry; addNewSong then appends a
                ' blank entry that the next track will fill.
                SetValues(CurrentSong, SongCount)
                addNewSong()
                StarRating = 0
                PlayCount = 0
                TrackID = 0

                ' GetInfo stopped just past the next mhit tag, so ReadData reads that track's
                ' numeric fields before its fields are cleared and its first string record is
                ' found.
                ReadData()
                Info = ""
                TrackName = ""
                Genre = ""
                TrackPath = ""
                Album = ""
                Artist = ""
                Encoding = ""
                Findmhod()
                TrackBorder = False
                SongCount = SongCount + 1

                ' Finished means GetInfo reached an mhsd tag, so no track records follow and the
                ' loop ends after storing this song.
                If Finished = True Then
                    AllSongs = True
                End If
            End If
        Loop Until AllSongs = True

        Reader.Close()
    End Sub

    Sub Control()
        ' Loads the saved SongBook and appends an entry for the first track; index 1 points
        ' CurrentSong at item 0.
        songBook = DirectCast(ImportData.Load(DataFileName, GetType(SongBook)), SongBook)
        songBook.AddSong()
        CurrentSongIndex = 1
        ImportData.Load(DataFileName, GetType(Song))
        ' Playlists are read before tracks; each method opens and closes its own reader on the
        ' file.
        PlayListControl()
        SongDataControl()
        songBook.Save(DataFileName)
        GlobalVariables.myDS.ReadXml(DataFileName, XmlReadMode.Auto)
    End Sub

    ''' <summary>
    ''' Drops the trailing tag, then removes every other character, starting at index 0 if Info
    ''' begins with "0" and otherwise at index 1. For example "10A", Chr(0), "B", Chr(0) (length 6)
    ''' loses indexes 1 and 2 and becomes "1AB" plus Chr(0); callers then strip that final Chr(0).
    ''' </summary>
    Sub RemoveSpaces()

        Info = Info.Remove(Info.Length - 4, 4)
        Dim x As Integer
        If Microsoft.VisualBasic.Left(Info, 1) = 0 Then
            For x = 0 To (Info.Length / 2) - 1
                Info = Info.Remove(x, 1)
            Next
        Else
            For x = 1 To (Info.Length / 2) - 1
                Info = Info.Remove(x, 1)
            Next
        End If
        ' Path and punctuation characters are replaced with underscores in every name, title and
        ' path.
        Info = Info.Replace("\"c, "_"c)
        Info = Info.Replace("/"c, "_"c)
        Info = Info.Replace("?"c, "_"c)
        Info = Info.Replace("!"c, "_"c)
        Info = Info.Replace("%"c, "_"c)
    End Sub

    ''' <summary>
    ''' Example: with 100 bytes left in the stream, a count of 150 throws InvalidDataException; a
    ''' count of 0 passes.
    ''' </summary>
    Private Function CheckedCount(ByVal value As Integer) As Integer
        If value < 0 OrElse value > Reader.BaseStream.Length - Reader.BaseStream.Position Then
            Throw New InvalidDataException("Record count in the database is out of range.")
        End If
        Return value
    End Function

    Private Sub ReadData()
        Dim FieldNumber As Integer

        FieldNumber = 0
        ' The Else branch skips four bytes once and clears the flag, so later calls start counting
        ' fields at the reader's current position.
        If FirstRun = False Then

        Else

            Reader.ReadByte()
            Reader.ReadByte()
            Reader.ReadByte()
            Reader.ReadByte()

            FirstRun = False
        End If

        ' Reads 4-byte fields, apart from field 7. TrackID is at offset 12, the rating byte at 27,
        ' and PlayCount at 76.
        Do
            FieldNumber = FieldNumber + 1

            Select Case FieldNumber
                Case 4
                    TrackID = Reader.ReadInt32
                Case 7
                    Reader.ReadInt16()

                    Reader.ReadByte()
                    StarRating = Reader.ReadByte
                    ' Ratings 1 to 9 are scaled by 20, so 3 becomes 60; 0 and values of 10 or more
                    ' are kept as read.
                    If StarRating > 0 And StarRating < 10 Then
                        StarRating = StarRating * 20
                    End If
                Case 20
                    PlayCount = Reader.ReadInt32

                    ' The method always ends here, leaving the reader 80 bytes past where field
                    ' counting began.
                    Exit Do
                Case Else
                    Reader.ReadInt32()
            End Select
        Loop


    End Sub

    ''' <summary>
    ''' Opens the file and counts mhyp headers in a local variable until a scan fails and sets
    ''' StopNow.
    ''' </summary>
    Sub ListCounter()
        Dim listCount As Integer

        StopNow = False
        listCount = -1
        DBPath = GlobalVariables.Drive & ":\iPod_Control\iTunes\iTunesDB"
        DB = New FileStream(DBPath, FileMode.Open, FileAccess.Read)
        Reader = New BinaryReader(DB)
        Do
            listCount = listCount + 1
            Findmhyp()
        Loop Until StopNow = True
        Reader.Close()
    End Sub
    ''' <summary>
    ''' CurrentSongIndex is 1-based, so index 1 returns the SongBook's first item.
    ''' </summary>
    Public ReadOnly Property CurrentSong() As Song
        Get
            Return CType(songBook.Items(CurrentSongIndex - 1), Song)
        End Get
    End Property
    Private _currentSongIndex As Integer
    Public Property CurrentSongIndex() As Integer
        Get
            Return _currentSongIndex
        End Get
        Set(ByVal Value As Integer)
            _currentSongIndex = Value
        End Set
    End Property

    Public Sub SetValues(ByVal song As Song, ByVal i As Integer)
        song.SongID = i
        song.SongName = TrackName
        song.SongPath = TrackPath
        song.SongAlbum = Album
        song.SongArtist = Artist
        song.SongGenre = Genre
        song.SongEncoding = Encoding
        song.SongStarRating = StarRating
        song.SongPlayCount = PlayCount
        song.SongDBID = TrackID
    End Sub

    ''' <summary>
    ''' The XML file lives in the user's Personal folder; Control both loads and saves it here.
    ''' </summary>
    Public ReadOnly Property DataFileName() As String
        Get
            Dim directory As String = System.Environment.GetFolderPath(System.Environment.SpecialFolder.Personal)
            Return directory + "\SongBook.xml"
        End Get
    End Property

    ''' <summary>
    ''' Appends a blank song and moves CurrentSongIndex to it, since Items.Count is the new entry's
    ''' 1-based index.
    ''' </summary>
    Public Function addNewSong()

        Dim newSong As Song = songBook.AddSong
        CurrentSongIndex = songBook.Items.Count
        Return newSong
    End Function


End Class
