Imports ESELLERATECONTROL350Lib

Public Class LicenceTests

    ''' <summary>
    ''' Reads a value under HKEY_LOCAL_MACHINE. A missing value gives Nothing, but the key itself
    ''' must exist, since OpenSubKey gives Nothing for a missing key and GetValue would then throw.
    ''' </summary>
    Private Function Setting(ByVal key As String, ByVal name As String) As Object
        Return Registry.LocalMachine.OpenSubKey(key).GetValue(name)
    End Function

    <Fact>
    Public Sub TenStartsPassTheTrialThenTheExpiredDialogEndsTheStart()
        ' Start opens the program only once for all tests. Install then deletes both registry keys
        ' and reruns the installer step, so the trial count starts again from nothing.
        Start()
        Install()
        ' Exactly ten checks pass after a fresh install, and the eleventh fails.
        For run As Integer = 1 To 10
            external.Validate()
            Assert.True(Valid)
        Next
        external.Validate()
        Assert.False(Valid)

        Dim splash As StartUp = Nothing
        myDS = New DataSet
        ' Run presses Kill's Exit button from the test thread once the new splash has shown it.
        Ui.Run(Sub()
                   splash = New StartUp
                   splash.Show()
               End Sub, Kill.txtExit)
        Assert.True(Kill.IsDisposed)
        ' Cancel is what ends the splash's ShowDialog in MainStart, so the main window stays shut.
        Assert.Equal(DialogResult.Cancel, splash.DialogResult)
        ' Mono leaves the forms that the Expired dialog disabled as they were when it disposes
        ' itself; in the program no other form is open then, but here the main window is.
        Ui.Run(Sub()
                   splash.Close()
                   MainWindow.Enabled = True
               End Sub)
    End Sub

    <Fact>
    Public Sub PurchaseIsUnpaidUnlessTheTestMakesOne()
        Start()
        Install()
        Dim advice As String = "It is recommended that you now restart iPodRip for Windows"
        ' With no purchase set up, Register gives only the restart advice and stores no serial.
        Assert.Equal({advice}, Ui.Run(Sub() MainWindow.mnuRegister.PerformClick(), "OK"))
        Assert.Null(Setting("SOFTWARE\\ValvaLix", "SerialNumber"))

        ' An answer of 0 with one queued serial makes the next Register a paid purchase of that
        ' serial.
        eSeller.PurchaseAnswer = 0
        eSeller.SerialNumbers.Add("TLAFIPW-0001")
        ' The Finally puts the purchase back to unpaid even when the assertion fails, because
        ' every later test shares this one started program.
        Try
            Assert.Equal({advice}, Ui.Run(Sub() MainWindow.mnuRegister.PerformClick(), "OK"))
        Finally
            eSeller.PurchaseAnswer = -1
            eSeller.SerialNumbers.Clear()
        End Try
        ' A paid purchase stores the serial under both registry keys.
        Assert.Equal("TLAFIPW-0001", Setting("SOFTWARE\\ValvaLix", "SerialNumber"))
        Assert.Equal("TLAFIPW-0001", Setting("SOFTWARE\\BELNOLIN", "Serial"))
    End Sub

    <Fact>
    Public Sub TheSerialDialogSavesUnderBothKeysAndTheSerialIsStillRefused()
        Start()
        Install()
        Dim question As String = "Do you wish to save changes to your serial number? It may cause the program to not run in the future"
        ' Cancel in the question keeps the dialog open; Yes saves and closes it.
        Assert.Equal({question, question},
                     Ui.Run(Sub() MainWindow.mnuSerial.PerformClick(),
                            New Action(Sub() SerialForm.txtSerial.Text = "TLAFIPW-0002"),
                            SerialForm.txtOk, "Cancel", SerialForm.txtOk, "Yes"))
        Assert.False(SerialForm.Visible)
        Assert.Equal("TLAFIPW-0002", Setting("SOFTWARE\\ValvaLix", "SerialNumber"))
        Assert.Equal("TLAFIPW-0002", Setting("SOFTWARE\\BELNOLIN", "Serial"))

        ' No closes the dialog and saves nothing.
        Ui.Run(Sub() MainWindow.mnuSerial.PerformClick(),
               New Action(Sub() SerialForm.txtSerial.Text = "TLAFIPW-0003"), SerialForm.txtOk, "No")
        Assert.False(SerialForm.Visible)
        Assert.Equal("TLAFIPW-0002", Setting("SOFTWARE\\BELNOLIN", "Serial"))

        ' The next check refuses the serial, and the trial goes on.
        external.Validate()
        ' Saving a serial does not register it: the check refuses it, yet the trial still counts
        ' as valid.
        Assert.False(Registered)
        Assert.True(Valid)
    End Sub

    <Fact>
    Public Sub TheLicenceAgreementStoresAgreeOrEndsTheStart()
        Start()
        Install()
        ' With Agree set to No, the next StartUp shows the licence agreement. Button1 accepts it,
        ' the welcome box is answered OK, and Agree becomes Yes.
        Registry.LocalMachine.CreateSubKey("SOFTWARE\\ValvaLix").SetValue("Agree", "No")
        myDS = New DataSet
        Assert.Equal({"Welcome to iPodRip for windows"}, Ui.Run(Sub() Call New StartUp().Show(), EULAForm.Button1, "OK"))
        Assert.StartsWith("End User License Agreement", EULAForm.txtEULA.Text)
        Assert.Equal("Yes", Setting("SOFTWARE\\ValvaLix", "Agree"))

        Registry.LocalMachine.CreateSubKey("SOFTWARE\\ValvaLix").SetValue("Agree", "No")
        Dim splash As StartUp = Nothing
        Dim result As DialogResult
        ' Button2 refuses the agreement. The splash's DialogResult is read on the UI thread while
        ' the message box that follows is still open, and that box is then answered OK.
        Ui.Run(Sub()
                   splash = New StartUp
                   splash.Show()
               End Sub, EULAForm.Button2, New Action(Sub() result = splash.DialogResult), "OK")
        Assert.Equal(DialogResult.Cancel, result)
        Assert.Equal("No", Setting("SOFTWARE\\ValvaLix", "Agree"))
    End Sub

End Class
