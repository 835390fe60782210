Public Class FillTime

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private Sub Timer1_Elapsed(ByVal sender As System.Object, ByVal e As System.Timers.ElapsedEventArgs) Handles Timer1.Elapsed
        ' At one step every 300 ms, the bar reaches 100 after about 30 seconds and the timer
        ' stops; it does not track real loading.
        If ProgressBar1.Value <> 100 Then
            ' SynchronizingObject is this form, so Elapsed runs on the UI thread and may set the
            ' bar.
            ProgressBar1.Value = ProgressBar1.Value + 1
        Else
            Timer1.Enabled = False
        End If

    End Sub

    Private Sub FillTime_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
End Class
