' Stand-in for an iPod plugged in as a drive (a device, not rebuilt here). It writes an iPod image
' from a short list: the music files it names (silent bytes, 16,000 a second as at 128 kbit/s) and
' iPod_Control/iTunes/iTunesDB in the iTunesDB layout, under FOLDER/E:/. Mono maps the drive path
' "E:\..." to that tree when MONO_IOMAP=all, but File.Exists wants a file with the whole name, so a
' link named "E:\iPod_Control\iTunes\iTunesDB" in FOLDER points at the database.
'
' Usage: iPodImage LIST [FOLDER] [DRIVE]. Each line of LIST is one of
'   song: title | artist | album | genre | mp3 or m4a | stars 0 to 5 | play count [| seconds]
'   playlist: name | song numbers counted from 1, split by commas
' and a line that starts with # is a comment.
Imports System.Runtime.InteropServices

Public Module iPodImage

    <DllImport("libc", SetLastError:=True)>
    Private Function symlink(ByVal target As String, ByVal linkPath As String) As Integer
    End Function

    Sub Main(ByVal args() As String)
        If args.Length = 0 Then
            Console.WriteLine("usage: iPodImage LIST [FOLDER] [DRIVE]")
            Return
        End If
        Write(File.ReadAllLines(args(0)), If(args.Length > 1, args(1), "."), If(args.Length > 2, args(2), "E"))
    End Sub

    Public Sub Write(ByVal lines As IEnumerable(Of String), ByVal folder As String, ByVal drive As String)
        Dim songs As New List(Of String())
        Dim playlists As New List(Of String())
        For Each line As String In lines
            If line.Trim = "" OrElse line.StartsWith("#") Then Continue For
            Dim fields() As String = line.Substring(line.IndexOf(":"c) + 1).Split("|"c)
            For f As Integer = 0 To fields.Length - 1
                fields(f) = fields(f).Trim
            Next
            If line.StartsWith("song") Then songs.Add(fields) Else playlists.Add(fields)
        Next

        ' The old link goes first: under MONO_IOMAP its name maps onto the database.
        Dim link As String = Path.Combine(folder, drive & ":\iPod_Control\iTunes\iTunesDB")
        File.Delete(link)
        Dim control As String = Path.Combine(folder, drive & ":", "iPod_Control")
        Directory.CreateDirectory(Path.Combine(control, "iTunes"))
        Directory.CreateDirectory(Path.Combine(control, "Music", "F00"))

        Dim tracks As New MemoryStream
        For i As Integer = 0 To songs.Count - 1
            Dim song() As String = songs(i)
            Dim fileName As String = "T" & (i + 1).ToString("000") & "." & song(4)
            Dim seconds As Integer = If(song.Length > 7, CInt(song(7)), 2)
            File.WriteAllBytes(Path.Combine(control, "Music", "F00", fileName), New Byte(16000 * seconds - 1) {})
            Dim kind As String = If(song(4) = "m4a", "AAC audio file", "MPEG audio file")
            Dim mhods() As Byte = Join(Text(1, song(0)), Text(2, ":iPod_Control:Music:F00:" & fileName), _
                                       Text(3, song(2)), Text(4, song(1)), Text(5, song(3)), Text(6, kind))
            Dim mhit() As Byte = Chunk("mhit", 156, mhods)
            Put(mhit, 12, 6)
            Put(mhit, 16, TrackId(i))
            mhit(31) = CByte(CInt(song(5)) * 20)
            Put(mhit, 80, CInt(song(6)))
            tracks.Write(mhit, 0, mhit.Length)
        Next
        Dim mhlt() As Byte = Chunk("mhlt", 92, tracks.ToArray)
        Put(mhlt, 8, songs.Count)

        ' The master playlist, with every song, comes first.
        Dim all As New List(Of String)
        For i As Integer = 1 To songs.Count
            all.Add(CStr(i))
        Next
        playlists.Insert(0, {"iPod", String.Join(",", all)})
        Dim lists As New MemoryStream
        For p As Integer = 0 To playlists.Count - 1
            Dim items As New MemoryStream
            Dim numbers() As String = playlists(p)(1).Split(New Char() {","c}, StringSplitOptions.RemoveEmptyEntries)
            For n As Integer = 0 To numbers.Length - 1
                Dim position() As Byte = Chunk("mhod", 24, New Byte(19) {})
                Put(position, 12, 100)
                Put(position, 24, n)
                Dim mhip() As Byte = Chunk("mhip", 76, position)
                Put(mhip, 12, 1)
                Put(mhip, 24, TrackId(CInt(numbers(n)) - 1))
                items.Write(mhip, 0, mhip.Length)
            Next
            Dim settings() As Byte = Chunk("mhod", 24, New Byte(623) {})
            Put(settings, 12, 100)
            Dim mhyp() As Byte = Chunk("mhyp", 108, Join(Text(1, playlists(p)(0)), settings, items.ToArray))
            Put(mhyp, 12, 2)
            Put(mhyp, 16, numbers.Length)
            Put(mhyp, 20, If(p = 0, 1, 0))
            lists.Write(mhyp, 0, mhyp.Length)
        Next
        Dim mhlp() As Byte = Chunk("mhlp", 92, lists.ToArray)
        Put(mhlp, 8, playlists.Count)

        Dim trackSet() As Byte = Chunk("mhsd", 96, mhlt)
        Put(trackSet, 12, 1)
        Dim playlistSet() As Byte = Chunk("mhsd", 96, mhlp)
        Put(playlistSet, 12, 2)
        Dim mhbd() As Byte = Chunk("mhbd", 104, Join(trackSet, playlistSet))
        Put(mhbd, 12, 1)
        Put(mhbd, 16, 12)
        Put(mhbd, 20, 2)
        File.WriteAllBytes(Path.Combine(control, "iTunes", "iTunesDB"), mhbd)

        symlink(drive & ":/iPod_Control/iTunes/iTunesDB", link)
    End Sub

    Private Function TrackId(ByVal index As Integer) As Integer
        Return 100 + index
    End Function

    ''' <summary>A record: its tag, header length and total length, header fields left at 0 for
    ''' the caller, then the body.</summary>
    Private Function Chunk(ByVal tag As String, ByVal headerLength As Integer, ByVal body() As Byte) As Byte()
        Dim record(headerLength + body.Length - 1) As Byte
        Encoding.ASCII.GetBytes(tag).CopyTo(record, 0)
        Put(record, 4, headerLength)
        Put(record, 8, record.Length)
        body.CopyTo(record, headerLength)
        Return record
    End Function

    ''' <summary>A string mhod: type, then position 1, byte length, two zero fields and UTF-16
    ''' text.</summary>
    Private Function Text(ByVal type As Integer, ByVal value As String) As Byte()
        Dim chars() As Byte = Encoding.Unicode.GetBytes(value)
        Dim body(15 + chars.Length) As Byte
        Put(body, 0, 1)
        Put(body, 4, chars.Length)
        chars.CopyTo(body, 16)
        Dim mhod() As Byte = Chunk("mhod", 24, body)
        Put(mhod, 12, type)
        Return mhod
    End Function

    Private Sub Put(ByVal record() As Byte, ByVal offset As Integer, ByVal value As Integer)
        BitConverter.GetBytes(value).CopyTo(record, offset)
    End Sub

    Private Function Join(ByVal ParamArray parts()() As Byte) As Byte()
        Dim joined As New MemoryStream
        For Each part() As Byte In parts
            joined.Write(part, 0, part.Length)
        Next
        Return joined.ToArray
    End Function

End Module
