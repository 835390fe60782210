''' <summary>
''' Shows the license text from an RTF file under the Program Files folder and reports acceptance as
''' OK and refusal as Cancel through the form's dialog result.
''' </summary>
Public Class EULA

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

    Private Sub EULA_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim strAgreementPath As String
        strAgreementPath = System.Environment.GetFolderPath( _
                            Environment.SpecialFolder.ProgramFiles) & _
                            "\The valvalix\iPodRip\EULA.rtf"

        Dim objReader As New System.IO.StreamReader(strAgreementPath)

        txtEULA.LoadFile(strAgreementPath)

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Setting DialogResult ends a modal ShowDialog call and hands OK back to the caller as the
        ' accept answer.
        DialogResult = DialogResult.OK

    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        DialogResult = DialogResult.Cancel

    End Sub
End Class
