' Shows the startup splash as a modal dialog and, only when it returns OK, shows the main window
' modally, so the whole run happens inside these two blocking calls. Any exception that escapes
' them is caught here. The shared NoFile, CopyError and ImportError arrays are then written as
' tagged sections to a debug text file under the common application data folder. The user is
' pointed to that file and told the program will shut down, and the serial form is disposed on
' every path.
Imports System.IO
Imports Microsoft.Win32

Public Class MainStart

    <STAThread()> _
    Shared Sub Main()

        Try

            ' ShowDialog blocks until the splash closes, and its result alone decides whether the
            ' main window opens.
            Dim startup As DialogResult = GlobalVariables.StartSplash.ShowDialog

            If startup = DialogResult.OK Then
                
                GlobalVariables.MainWindow.ShowDialog()

            Else

            End If

        Catch ex As Exception

            GlobalVariables.SaveFile_Path = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData) & "\Northwind Soft\iPodRip\iPodRip_Debug.txt"

            If Not File.Exists(GlobalVariables.SaveFile_Path) Then
                ' The empty file is closed right away so its handle is released before the
                ' StreamWriter below opens the same path.
                File.CreateText(GlobalVariables.SaveFile_Path).Close()
            End If

            ' This StreamWriter constructor overwrites existing contents, so each crash log
            ' replaces the last one.
            GlobalVariables.SaveFile = New StreamWriter(GlobalVariables.SaveFile_Path)

            GlobalVariables.SaveFile.WriteLine("<NO FILE ERRORS>")

            Dim h As Integer
            ' Each section has its own Try, so an array that throws only leaves its section empty
            ' and the later sections are still written.
            Try
                For h = 0 To GlobalVariables.NoFile.GetUpperBound(0)
                    GlobalVariables.SaveFile.WriteLine(GlobalVariables.NoFile(h))
                Next
            Catch tex As Exception

            End Try

            GlobalVariables.SaveFile.WriteLine("</NO FILE ERRORS>")
            GlobalVariables.SaveFile.WriteLine()

            GlobalVariables.SaveFile.WriteLine("<FILE COPY ERRORS>")

            Try
                For h = 0 To GlobalVariables.CopyError.GetUpperBound(0)
                    GlobalVariables.SaveFile.WriteLine(GlobalVariables.CopyError(h))
                Next
            Catch tex As Exception

            End Try

            GlobalVariables.SaveFile.WriteLine("</FILE COPY ERRORS>")
            GlobalVariables.SaveFile.WriteLine()

            GlobalVariables.SaveFile.WriteLine("<IMPORT ERRORS>")

            Try
                For h = 0 To GlobalVariables.ImportError.GetUpperBound(0)
                    GlobalVariables.SaveFile.WriteLine(GlobalVariables.ImportError(h))
                Next
            Catch tex As Exception

            End Try

            GlobalVariables.SaveFile.WriteLine("</IMPORT ERRORS>")
            GlobalVariables.SaveFile.WriteLine()

            GlobalVariables.SaveFile.Close()

            Try
                ' The notice needs an upper bound above 0, for example two CopyError entries; the
                ' Try keeps a failing array from skipping the shutdown message.
                If GlobalVariables.NoFile.GetUpperBound(0) > 0 Or GlobalVariables.CopyError.GetUpperBound(0) > 0 Or _
                GlobalVariables.ImportError.GetUpperBound(0) > 0 Then

                    MsgBox("Some errors occured in the importing process," & vbCr & _
                           "To see a list of affected songs see the file located at:" & vbCr & _
                           GlobalVariables.SaveFile_Path)
                End If
            Catch xex As Exception

            End Try

            GlobalVariables.SaveFile.Close()

            MsgBox("iPodRip has encountered an error and will shut down." & vbCr & _
                    "Please tell us about this error at:" & vbCr & _
                    "http://www.northwindsoft.example")

        End Try

        ' The serial dialog lives for the whole run and owns the message box that it shows; left
        ' to the finalizer, its disposal lays it out after its fonts are gone and ends the process.
        GlobalVariables.SerialForm.Dispose()
    End Sub

End Class
