Imports Microsoft.Win32
Partial Public Class ManualSerial
    Inherits System.Windows.Forms.Form

#Region " Vars "
    Public SerialReg As RegistryKey
    Public CheckReg As RegistryKey
#End Region

#Region " Constructor "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#End Region

#Region " Form Load "

    Private Sub ManualSerial_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Load the current serial number (if there is one)
        txtSerial.Text = CStr(GlobalVariables.SerialNumber)

        ' Focus on the label so no funny boxes show
        Label1.Focus()

    End Sub

#End Region

#Region " Form Response "

    Private Sub txtOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtOk.Click

        Dim Bob As MsgBoxResult

        ' First, make sure they want this
        Bob = MsgBox("Do you wish to save changes to your serial number? It may cause the program to not run in the future", MsgBoxStyle.YesNoCancel)

        ' Only Yes saves and closes. Cancel in the message box leaves DialogResult unset, so the
        ' dialog stays open for editing.
        If Bob = MsgBoxResult.Yes Then

            ' Change the serial number
            GlobalVariables.SerialNumber = txtSerial.Text

            ' Save the serial
            SerialReg = Registry.LocalMachine.CreateSubKey("SOFTWARE\\ValvaLix")
            ' GlobalVariables already holds the new serial, so if a registry write fails the
            ' program keeps the new value without it being saved.
            SerialReg.SetValue("SerialNumber", GlobalVariables.SerialNumber)

            ' Save the checking
            CheckReg = Registry.LocalMachine.OpenSubKey("SOFTWARE\\BELNOLIN")
            ' CreateSubKey opens the key or creates it and returns it writable. The second
            ' location gets the same serial.
            CheckReg = Registry.LocalMachine.CreateSubKey("SOFTWARE\\BELNOLIN")
            CheckReg.SetValue("Serial", GlobalVariables.SerialNumber)

            ' Close okay
            DialogResult = DialogResult.OK

            ' Else if he clicks no, close the dialog
        ElseIf Bob = MsgBoxResult.No Then

            ' Quit 
            DialogResult = DialogResult.Cancel

        End If

    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click

        ' Close the form if they click cancel
        DialogResult = DialogResult.Cancel

    End Sub

#End Region

End Class
