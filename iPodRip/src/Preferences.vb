Imports System.IO

''' <summary>
''' Settings dialog whose option handlers keep the chosen values in fields and PutPath as they are
''' clicked; OK writes them to a five-line text file, and PrepareForm restores them from that file
''' on load and on Cancel.
''' </summary>
Public Class Preferences

    ''' <summary>
    ''' GeneralPath is 1 for Desktop, 2 for Music and 3 for Other; DoubleClickAction is 1 for
    ''' import, 2 for import all and 3 for play song; ExistsAction is the index of the cmbExists
    ''' item.
    ''' </summary>
    Public DoubleClickAction, ExistsAction, GeneralPath As Integer
    ''' <summary>
    ''' The preferences file sits in an iPodRip folder under the user's Personal folder.
    ''' </summary>
    Public Path As String = (Environment.GetFolderPath(Environment.SpecialFolder.Personal) & "\iPodRip\preffile.txt")
    Public Formloading As Boolean

    Private Sub optDesktop_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optDesktop.CheckedChanged
        If optDesktop.Checked = True Then
            ' Only the Desktop choice creates its folder when it is missing; the Music folder is
            ' used as the system reports it.
            PutPath = Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory) & "\iPodRip Tunes"
            If Not Directory.Exists(PutPath) Then
                Directory.CreateDirectory(PutPath)
            End If
            txtPutPath.Text = PutPath
            GeneralPath = 1
        End If
    End Sub

    Private Sub optMusic_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optMusic.CheckedChanged
        If optMusic.Checked = True Then
            PutPath = Environment.GetFolderPath(Environment.SpecialFolder.MyMusic)
            txtPutPath.Text = PutPath
            GeneralPath = 2
        End If
    End Sub

    Private Sub optOther_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optOther.CheckedChanged
        If optOther.Checked = True Then
            ' PrepareForm and cmdChange set this flag first, so only a click by the user opens the
            ' browser here.
            If Formloading = False Then
            If FolderBrowserDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
                PutPath = FolderBrowserDialog1.SelectedPath
                txtPutPath.Text = PutPath
            End If
            End If
            ' If the browser was cancelled or skipped, the earlier PutPath is kept and shown.
            txtPutPath.Text = PutPath
            GeneralPath = 3
        End If
    End Sub

    Private Sub cmdChange_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdChange.Click
        If FolderBrowserDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            PutPath = FolderBrowserDialog1.SelectedPath
            txtPutPath.Text = FolderBrowserDialog1.SelectedPath
            ' The folder is already chosen, so checking Other does not open the browser again.
            Formloading = True
            optOther.Checked = True
            Formloading = False
        End If
    End Sub

    Private Sub Preferences_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        PrepareForm()
    End Sub

    Private Sub cmdOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOk.Click
        DialogResult = Windows.Forms.DialogResult.OK
        ' The constructor replaces any earlier file, and it throws if the iPodRip folder does not
        ' exist.
        Dim swpref As New StreamWriter(Path)

        ' PrepareForm reads these five lines back in this order, so both methods must change
        ' together.
        swpref.WriteLine(PutPath)
        swpref.WriteLine(GeneralPath)
        swpref.WriteLine(DoubleClickAction)
        swpref.WriteLine(ExistsAction)

        ' NameImport is written as "0" or "1", the only form PrepareForm turns back into True.
        If NameImport = False Then
            swpref.WriteLine("0")
        ElseIf NameImport = True Then
            swpref.WriteLine("1")
        End If

        ' The writer is closed before Reloadprefs runs, so the reload sees the whole new file.
        swpref.Close()
        MainWindow.Reloadprefs()
        DialogResult = Windows.Forms.DialogResult.OK


    End Sub


    Private Sub optImport_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optImport.CheckedChanged
        If optImport.Checked = True Then
            DoubleClickAction = 1
        End If
    End Sub

    Private Sub optImportAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optImportAll.CheckedChanged
        If optImportAll.Checked = True Then
            DoubleClickAction = 2
        End If
    End Sub

    Private Sub optPlaySong_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optPlaySong.CheckedChanged
        If optPlaySong.Checked = True Then
            DoubleClickAction = 3
        End If
    End Sub

    Private Sub cmbExists_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbExists.SelectedIndexChanged
        ' SelectedIndex is stored as it is, so the order of the combo items gives each number its
        ' meaning.
        ExistsAction = cmbExists.SelectedIndex
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
        ' The choices took effect as they were clicked, so the saved ones are read back.
        MainWindow.Reloadprefs()
        PrepareForm()
    End Sub

    ''' <summary>
    ''' Called on load and on Cancel; any failure shows one message, and the controls after the
    ''' failing line keep their values.
    ''' </summary>
    Public Sub PrepareForm()
        Dim srpref As StreamReader = Nothing
        Dim checknumber As Integer


        Try
            ' While this is True the optOther handler skips the folder browser and chkNames does
            ' not warn, so restoring the saved choices does not prompt the user.
            Formloading = True
            srpref = New StreamReader(Path)

            txtPutPath.Text = srpref.ReadLine

            ' The line is converted to Integer, so text that is not a number throws and ends in
            ' the Catch.
            GeneralPath = srpref.ReadLine

            ' A value outside 1 to 3 leaves all three path options as they were.
            Select Case GeneralPath
                Case 1
                    optDesktop.Checked = True
                Case 2
                    optMusic.Checked = True
                Case 3
                    optOther.Checked = True
            End Select


            DoubleClickAction = srpref.ReadLine
            Select Case DoubleClickAction
                Case 1
                    optImport.Checked = True
                Case 2
                    optImportAll.Checked = True
                Case 3
                    optPlaySong.Checked = True

            End Select

            ' For example, a saved "2" selects the third item; an index past the end throws and
            ' ends in the Catch.
            cmbExists.SelectedIndex = srpref.ReadLine
            checknumber = srpref.ReadLine
            ' The number is compared with "1", so 1 gives True and any other value, such as 0 or
            ' 5, gives False.
            If checknumber = "1" Then
                NameImport = True
            Else : NameImport = False
            End If
            chkNames.Checked = NameImport

        Catch ex As Exception
            MsgBox("There was an error whilst attempting to load your preferences, you may wish to check that they are correct")
        Finally
            ' The reader is Nothing when the file could not be opened, so only an opened file is
            ' closed.
            If Not srpref Is Nothing Then
                srpref.Close()
            End If
            ' Cleared even after a failure, so later clicks on Other and chkNames prompt again.
            Formloading = False
        End Try

    End Sub

    Private Sub chkNames_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkNames.CheckedChanged
        If chkNames.Checked = True Then
            ' A saved choice restored by PrepareForm does not warn.
            If Formloading = False Then MsgBox("This is an advanced option, please check the help file if you have not used this option before")
            NameImport = True
        Else
            NameImport = False
        End If
    End Sub

End Class
