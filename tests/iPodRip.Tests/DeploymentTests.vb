''' <summary>
''' Runs the installer and checks three things: the run number under both registry keys, the four
''' preference lines and the trial file. A second Main must leave both the number and the trial file
''' as they were.
''' </summary>
Public Class DeploymentTests

    <Fact>
    Public Sub InstallWritesTheKeysThePreferencesAndTheTrialFile()
        Prepare()
        Install()
        Dim run As String = Registry.LocalMachine.OpenSubKey("SOFTWARE\\ValvaLix").GetValue("Run")
        Assert.Equal(run, Registry.LocalMachine.OpenSubKey("SOFTWARE\\BELNOLIN").GetValue("Installed"))
        Assert.Equal({Environment.GetFolderPath(Environment.SpecialFolder.MyMusic), "2", "3", "0"},
                     File.ReadAllLines(Documents & "/iPodRip/preffile.txt"))
        ' The trial file is named for the run number plus 3 and holds that number times 3: a run
        ' of 7 gives 10.dat holding 21.
        Dim trialFile As String = Documents & "/iPodRip/" & (CInt(run) + 3) & ".dat"
        Assert.Equal(CStr(CInt(run) * 3), File.ReadAllText(trialFile).Trim)

        ' A second run keeps the first run's number and trial file.
        File.WriteAllText(trialFile, "999")
        Deployment.Module1.Main()
        Assert.Equal(run, Registry.LocalMachine.OpenSubKey("SOFTWARE\\ValvaLix").GetValue("Run"))
        Assert.Equal("999", File.ReadAllText(trialFile))
    End Sub

End Class
