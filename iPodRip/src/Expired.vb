Public Class Expired

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

    ''' <summary>
    ''' The Purchase, Enter Serial and Exit buttons all act through shared globals from
    ''' GlobalVariables.
    ''' </summary>
    Private Sub txtBuy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtBuy.Click
        external.Purchase()
    End Sub

    Private Sub txtExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtExit.Click
        Shutdown()
    End Sub

    ''' <summary>
    ''' This disposes only this form, not the shared forms.
    ''' </summary>
    Sub Shutdown()
        Me.Dispose()
    End Sub
    Private Sub txtSerial_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSerial.Click
        SerialForm.ShowDialog()
    End Sub


    Private Sub Expired_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
End Class
