''' <summary>
''' Handles buying and checking a licence through the eSellerate COM control, and keeps serial
''' numbers in the machine-wide registry. Purchase runs the purchase dialog and shows a message box
''' for known failure codes. On success it writes the returned serial to two keys under
''' HKLM\SOFTWARE. Validate reads that serial back and accepts it only if the control validates it
''' and it starts with the expected product prefix. Otherwise it falls back to a day counter kept in
''' a file under My Documents. Either way it sets the Valid and Registered flags that other code
''' reads.
''' </summary>
Public Class Serial
    ''' <summary>
    ''' Both methods reassign this key, and it holds the SerialNumber value that Validate reads
    ''' back.
    ''' </summary>
    Public SerialReg As Microsoft.Win32.RegistryKey
    ''' <summary>
    ''' Purchase writes the same serial here under the name Serial, and nothing in this class reads
    ''' it back.
    ''' </summary>
    Public CheckReg As Microsoft.Win32.RegistryKey

    Sub Purchase()
        Dim ESellerate As ESELLERATECONTROL350Lib.eSeller

        ESellerate = CreateObject("eSellerateControl.350")
        Dim eprep As Object
        Dim SerialNumCount As Object

        ' The integer result picks the branch below: 0 means success and negative values mean
        ' failure, while -3 and -1 pass through with no message.
        eprep = ESellerate.Purchase("YOUR_PUBLISHER_ID", "YOUR_SKU_ID", "", _
                    "http://www.thevalvalix.com/support/iprwin.php", _
                    "iPodRip", "This will install iPodRip onto your machine", 1, _
                    "", "", "", "", "")

        Select Case eprep
            Case -3
            Case -2
                MsgBox("The eSellerate Purchase engine was not found!!")
            Case -1
            Case -25000
                eprep = MsgBox("Product activation for iPodRip failed. Please contact the makers of iPodRip for further information." & vbCrLf & vbCrLf & "(Error = -25000)", MsgBoxStyle.Exclamation, "Error")
            Case -25001
                eprep = MsgBox("Product activation for iPodRip failed. Our server may not have finished processing your order yet. Please recheck your serial number and try again in a few minutes." & vbCrLf & vbCrLf & "(Error = -25001", MsgBoxStyle.Exclamation, "Error")
            Case -25002
                eprep = MsgBox("Product activation for iPodRip failed. Please contact the makers of iPodRip for further information." & vbCrLf & vbCrLf & "(Error = -25002)", MsgBoxStyle.Exclamation, "Error")
            Case -25003
                eprep = MsgBox("Product activation for iPodRip failed. Please contact the makers of iPodRip for further information." & vbCrLf & vbCrLf & "(Error = -25003)", MsgBoxStyle.Exclamation, "Error")
            Case -25004
                eprep = MsgBox("Product activation for iPodRip failed. Please contact the makers of iPodRip for further information." & vbCrLf & vbCrLf & "(Error = -25004)", MsgBoxStyle.Exclamation, "Error")
            Case -25005
                eprep = MsgBox("Product activation for iPodRip failed. iPodRip has already been registered on another computer. Please contact the makers of iPodRip for further information." & vbCrLf & vbCrLf & "(Error = -25005", MsgBoxStyle.Exclamation, "Error")
            Case -25009
                eprep = MsgBox("Product activation for iPodRip failed. iPodRip has already been registered on another computer. Please contact the makers of iPodRip for further information." & vbCrLf & vbCrLf & "(Error = -25009", MsgBoxStyle.Exclamation, "Error")
            ' GetSerialNumber is given the count, so when several serials are on record the one at
            ' that index is stored.
            Case 0
                SerialNumCount = ESellerate.GetSerialNumberCount
                SerialNumber = ESellerate.GetSerialNumber(SerialNumCount)
                ' CreateSubKey opens the key or creates it if missing; writing under
                ' HKEY_LOCAL_MACHINE needs enough rights, and a failure throws out of Purchase.
                SerialReg = Microsoft.Win32.Registry.LocalMachine.CreateSubKey("SOFTWARE\\ValvaLix")
                SerialReg.SetValue("SerialNumber", SerialNumber)
                CheckReg = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\\BELNOLIN")
                CheckReg = Microsoft.Win32.Registry.LocalMachine.CreateSubKey("SOFTWARE\\BELNOLIN")
                CheckReg.SetValue("Serial", SerialNumber)
        End Select
        ESellerate = Nothing

        ' This message is shown on every path, including after a failure message.
        MsgBox("It is recommended that you now restart iPodRip for Windows")
    End Sub
    ''' <summary>
    ''' Returns no value, so callers see the outcome only through Valid and Registered. For example,
    ''' on the trial path Run = 5 gives file 8.dat, and if it holds 18 then DayCount = 18 * 2 / 6 =
    ''' 6 and NewCount = 1, so Valid is True and 21 is written back.
    ''' </summary>
    Public Function Validate()
        Dim FileName As String
        Dim DayCount As Integer
        Dim ControlFile As String
        Dim Days As Integer
        Dim NewCount As Integer
        Dim Result As Object
        Dim Product As Object
        SerialReg = Microsoft.Win32.Registry.LocalMachine.CreateSubKey("SOFTWARE\\ValvaLix")

        Dim ESellerate As Object
        ESellerate = CreateObject("eSellerateControl.350")
        ' A missing value defaults to the text nonreg, which sends the call straight to the trial
        ' check.
        SerialNumber = SerialReg.GetValue("SerialNumber", "nonreg")
        If SerialNumber <> "nonreg" Then
            Result = ESellerate.ValidateSerialNumber(SerialNumber, "", "", "")
            Product = "TLAFIPW"
            ' Registration needs both a positive control result and a match on the first seven
            ' characters, and failing either sets Result to zero.
            If Result > 0 Then
                If Product = Left(SerialNumber, 7) Then

                Else
                    Result = 0
                End If
            Else
                Result = 0
            End If
        Else
            Result = 0
        End If
        If Result > 0 Then

            Valid = True
            Registered = True
        Else
            ' A missing Run value converts to 0, which gives the file name 3.dat.
            Days = CInt(SerialReg.GetValue("Run"))
            FileName = CStr((Days + 3)) & ".dat"
            ControlFile = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\iPodRip\" & FileName

            If System.IO.File.Exists(ControlFile) Then

                Dim reader As System.IO.StreamReader = New System.IO.StreamReader(ControlFile)
                ' The file stores three times the day count, and CInt rounds, so a stored 19 reads
                ' as 6.
                DayCount = CInt(CDbl(reader.ReadLine()) * 2 / 6)
                reader.Close()
                NewCount = DayCount - Days
                ' The trial stays valid only while DayCount - Days is from 0 to 9, and each valid
                ' call moves the file forward by one day.
                If NewCount >= 0 Then
                    If NewCount < 10 Then
                        Valid = True
                        Dim writer As System.IO.StreamWriter = New System.IO.StreamWriter(ControlFile)
                        writer.Write((DayCount + 1) * 6 / 2)
                        writer.Close()
                    Else
                        Valid = False
                    End If
                Else
                    Valid = False
                End If
            Else
                ' With no control file the trial counts as expired.
                Valid = False
            End If
        End If
        ESellerate = Nothing


    End Function


End Class
