Imports System
Imports System.Xml.Serialization
Imports System.ComponentModel
Imports System.Runtime.InteropServices
Imports Microsoft.Win32
''' <summary>
''' Runs the splash dialog. On load it shows the licence dialog when the registry records
''' disagreement, then looks for an iPod database on drives A to Z. If none is found, a timer keeps
''' retrying. If one is found, the database is read and the serial checked. A valid serial closes
''' the splash with OK, which lets Main open the main window; an invalid one shows the expired
''' dialog, whose Cancel closes the splash with Cancel.
''' </summary>
Public Class StartUp

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Sub FindIpod()
        Dim i As Integer
        Dim Exists As Boolean
        Dim IpodDB As String
        ProgressBar1.Value = 0
        For i = Asc("A") To Asc("Z")
            ProgressBar1.Value = i - Asc("A")
            Drive = Chr(i)
            IpodDB = Drive & ":\iPod_Control\iTunes\iTunesDB"
            Exists = IO.File.Exists(IpodDB)
            If Exists = True Then
                ' Setting i to the last letter ends the loop after this pass, so Drive keeps the
                ' letter found; with no match, Drive is left at Z.
                i = Asc("Z")
                ProgressBar1.Value = 26
            End If
        Next
        If Exists = False Then
            lblLoading.Text = "No iPod Found - Please Connect"
            ' The timer's Elapsed handler turns the timer off and searches again, so polling
            ' continues until an iPod appears.
            Timer1.Enabled = True
        Else
            lblLoading.Text = "Loading iPod Data..."
            DataBase.Control()
            external.Validate()



            If Valid = False Then
                Me.Enabled = False
                ShowKill()
                Me.Visible = False
            Else
                ' ShowMain shows its message on this thread and then closes the splash on the UI
                ' thread through Invoke.
                ShowHide = New Threading.Thread(AddressOf ShowMain)
                ShowHide.Start()
            End If
        End If
    End Sub

    Private Sub Timer1_Elapsed(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs) Handles Timer1.Elapsed
        Timer1.Enabled = False
        FindIpod()
    End Sub

    Private Sub StartUp_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim EULAKey As RegistryKey
        Dim EULAAgree As String
        EULAKey = Registry.LocalMachine.CreateSubKey("SOFTWARE\\ValvaLix")
        EULAAgree = EULAKey.GetValue("Agree")
        ' Only the exact value "No" shows the licence; a missing value reads as Nothing and skips
        ' it.
        If EULAAgree = "No" Then
            Select Case EULAForm.ShowDialog()
                Case Windows.Forms.DialogResult.Cancel
                    Me.DialogResult = Windows.Forms.DialogResult.Cancel
                Case Windows.Forms.DialogResult.OK
                    EULAKey.SetValue("Agree", "Yes")
            End Select
        End If
        FindIpod()
    End Sub

    Public Sub ShowMain()
        If Valid = False Then
            MsgBox("Thank you for trying out iPodRip for windows to purchase this program visit" & ChrW(10) & "http:\\www.thevalvalix.com")
        Else
            MsgBox("Welcome to iPodRip for windows")
        End If
        ' This runs on its own thread, and the splash belongs to the UI thread.
        Invoke(New MethodInvoker(Sub() Me.DialogResult = Windows.Forms.DialogResult.OK))
    End Sub
    Public Sub ShowKill()
        Select Case Kill.ShowDialog
            Case Windows.Forms.DialogResult.OK
            Case Windows.Forms.DialogResult.Cancel
                Me.DialogResult = Windows.Forms.DialogResult.Cancel
        End Select
    End Sub
End Class
