Imports Microsoft.Win32

Module Module1

    Sub Main()
        Randomize()
        Dim reg As RegistryKey
        Dim sw As IO.StreamWriter
        'Write First 100 Values Randomly to Registry
        Dim randNo As String = CStr(CInt((100 * Rnd()) + 1))
        'Check if you can find registry value
        Try
            reg = Registry.LocalMachine.OpenSubKey("SOFTWARE\\BELNOLIN")
            ' If the key is missing, OpenSubKey returns Nothing and GetValue throws, so the Catch
            ' creates the key and stores the new number.
            randNo = reg.GetValue("Installed")
            Dim serial As String = reg.GetValue("SerialNumber")
        Catch
            'Create Key and Set Value
            reg = Registry.LocalMachine.CreateSubKey("SOFTWARE\\BELNOLIN")
            reg.SetValue("Installed", randNo)
        End Try

        'Fix Errors in Older Versions (No break, really)


        Try
            'Check if you can find registry value
            reg = Registry.LocalMachine.OpenSubKey("SOFTWARE\\BELNOLIN")

            ' If the BELNOLIN key is absent, this throws and the copy to ValvaLix is skipped.
            Dim serial As String = reg.GetValue("Serial")
            reg = Registry.LocalMachine.CreateSubKey("SOFTWARE\\ValvaLix")
            reg.SetValue("SerialNumber", serial)
        Catch

        End Try
        Dim reg2 As RegistryKey = Registry.LocalMachine.CreateSubKey("SOFTWARE\\ValvaLix")
        reg2.SetValue("Run", randNo)


        ' The folder must exist before CreateUserFiles and the check file are written.
        createUserDir()
        CreateUserFiles()
        ' The file name is the number plus 3, so 42 gives "45.dat".
        Dim path As String = System.Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) + "\iPodRip\" + CStr(CInt(randNo) + 3) + ".dat"
        ' Check if error file exists. If not, write a new one with valid data.
        If Not IO.File.Exists(path) Then
            sw = IO.File.CreateText(path)
            ' A number of 42 writes "126".
            sw.WriteLine(CStr((CInt(randNo) * 6) / 2))
            sw.Close()
        End If
    End Sub
    Sub CreateUserFiles()
        Dim path As String = System.Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) + "\iPodRip\preffile.txt"

        Dim desktopPath As String = System.Environment.GetFolderPath(Environment.SpecialFolder.MyMusic)
        Dim sw As IO.StreamWriter
        ' CreateText overwrites any existing preferences file on every run.
        sw = IO.File.CreateText(path)
        sw.WriteLine(desktopPath)
        sw.WriteLine("2")
        sw.WriteLine("3")
        sw.WriteLine("0")
        sw.Close()


    End Sub

    Public Sub createUserDir()
        Dim path As String = System.Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) + "\iPodRip"
        IO.Directory.CreateDirectory(path)
    End Sub

End Module
