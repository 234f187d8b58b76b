''' <summary>
''' Windows form that moves one file between a local path and an FTP location named in three text
''' boxes, and opens the multi-line localizer window.
''' </summary>
Public Class TextLocalizer
    Private Sub DownloadButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DownloadButton.Click
        Dim client As New FTPClient(FtpUrlTextBox.Text)
        client.DownloadToDisk(RemotePathTextBox.Text, LocalPathTextBox.Text)
    End Sub

    Private Sub UploadButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UploadButton.Click
        Dim client As New FTPClient(FtpUrlTextBox.Text)
        ' Only uploads report to the user: a True result shows the first message and False shows
        ' the second, while downloads show nothing here.
        If client.UploadFromDisk(RemotePathTextBox.Text, LocalPathTextBox.Text) Then
            MessageBox.Show("上传成功", Text)
        Else
            MessageBox.Show("上传失败", Text)
        End If
    End Sub

    Private Sub MultiLineLocalizerButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MultiLineLocalizerButton.Click
        MultiLineLocalizer.Show()
    End Sub
End Class
