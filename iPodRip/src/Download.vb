''' <summary>
''' Dialog asking whether to download: Download sets its DialogResult to Yes, Ignore sets it to No.
''' </summary>
Public Class Download

    Private Sub cmdDownload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDownload.Click
        Me.DialogResult = Windows.Forms.DialogResult.Yes
    End Sub

    Private Sub cmdIgnore_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdIgnore.Click
        Me.DialogResult = Windows.Forms.DialogResult.No
    End Sub
End Class
