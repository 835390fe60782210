''' <summary>
''' Compares the installed version read from the registry with a three-character version found in a
''' text file on the web server, and shows a message box when they differ. Any failure, such as a
''' missing registry key or no network, is swallowed by the empty Catch, so the check stays silent.
''' </summary>
Public Class Internet

    Sub CheckVersion()
        Dim ver, result As String
        Dim client As New System.Net.WebClient()

        Try
            Dim CurrentVersion As Microsoft.Win32.RegistryKey
            CurrentVersion = Microsoft.Win32.Registry.LocalMachine.OpenSubKey _
            ("SOFTWARE\\ValvaLix")
            ver = CurrentVersion.GetValue("Version")

            client.BaseAddress = "http://www.thevalvalix.com"

            Dim path As String = "version.xml"

            Console.WriteLine("Accessing {0} ...", path)

            Dim intIndex As Integer
            Dim CurrentWedgeVersion As String

            ' Read the specified file from the web server.
            Dim stream As System.IO.Stream = client.OpenRead(path)
            Dim reader As New System.IO.StreamReader(stream)
            result = reader.ReadToEnd()

            intIndex = result.IndexOf("iPodRipWin")
            ' Takes the three characters after the 10-character marker; for example,
            ' "iPodRipWin1.2" yields "1.2", which is compared as text.
            CurrentWedgeVersion = result.Substring(intIndex + 10, 3)
            stream.Close()

            ' A response without the marker gives no version, so no notice.
            If intIndex >= 0 And CurrentWedgeVersion <> ver Then
                MsgBox("A newer version of iPodRip is now available" & Chr(13) & _
                "Go to http://www.thevalvalix.com to download")
            End If


        Catch ex As System.Exception
        End Try




    End Sub
End Class
