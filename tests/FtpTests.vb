''' <summary>
''' Runs against the FTPS server that ftps-server.sh starts; FTP_URL and FTP_DIR name it.
''' </summary>
Public Class FtpTests
    ''' <summary>
    ''' Both values are read from the environment when each test instance is built and are Nothing
    ''' if unset; Dir is the folder the server serves, so tests write and read it directly to check
    ''' what crossed the wire.
    ''' </summary>
    Private ReadOnly Url As String = Environment.GetEnvironmentVariable("FTP_URL")
    Private ReadOnly Dir As String = Environment.GetEnvironmentVariable("FTP_DIR")

    Private Shared Function RandomBytes(ByVal count As Integer) As Byte()
        Dim data(count - 1) As Byte
        ' Seeding with the length makes the data repeatable, so every RandomBytes(5000) call
        ' returns the same bytes.
        Call New Random(count).NextBytes(data)
        Return data
    End Function

    Private Shared Function NewLocalPath() As String
        Return Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString())
    End Function

    ''' <summary>
    ''' Fills the main window's fields and clicks a button. Returns the text of the message box that
    ''' the click shows, if any; cancel closes the progress dialog as soon as it shows.
    ''' </summary>
    Private Function Click(ByVal button As String, ByVal remote As String, ByVal local As String, Optional ByVal cancel As Boolean = False) As String
        Dim message As String = Nothing
        ' PerformClick runs the handler synchronously; a modal box or dialog it opens keeps
        ' pumping messages, so the 300 ms timer ticks inside it and closes it, letting the click
        ' return before Using disposes the form and timer.
        Using main As New TextLocalizer.TextLocalizer, timer As New Timer With {.Interval = 300}
            main.Show()
            main.Controls("FtpUrlTextBox").Text = Url
            main.Controls("RemotePathTextBox").Text = remote
            main.Controls("LocalPathTextBox").Text = local
            AddHandler timer.Tick, Sub()
                                       For Each f As Form In Application.OpenForms
                                           If f.GetType().Name = "MessageBoxForm" Then
                                               ' The box's text sits in a non-public field, so it
                                               ' is read by reflection and captured in the closure
                                               ' as the return value.
                                               message = f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f)
                                               f.Close()
                                               Exit For
                                           ElseIf cancel AndAlso f.Name = "ProgressDialog" AndAlso f.Visible Then
                                               f.Close()
                                               Exit For
                                           End If
                                       Next
                                   End Sub
            timer.Start()
            CType(main.Controls(button), Button).PerformClick()
        End Using
        Return message
    End Function

    <Fact>
    Public Sub DownloadWritesTheRemoteBytesAndAMissingFileWritesNothing()
        Dim data As Byte() = RandomBytes(5000)
        File.WriteAllBytes(Path.Combine(Dir, "download.bin"), data)
        Dim local As String = NewLocalPath()
        ' The remote name is relative to the served folder written just above.
        Click("DownloadButton", "download.bin", local)
        Assert.Equal(data, File.ReadAllBytes(local))

        Dim client As New TextLocalizer.FTPClient(Url)
        ' A missing remote file reports length -1 and downloads as Nothing, and through the button
        ' it leaves no local file behind.
        Assert.Equal(-1, client.GetFileLength("missing.bin"))
        Assert.Null(client.DownloadFile("missing.bin"))
        Dim missing As String = NewLocalPath()
        Click("DownloadButton", "missing.bin", missing)
        Assert.False(File.Exists(missing))
    End Sub

    <Fact>
    Public Sub UploadStoresTheLocalBytesAndTellsTheUser()
        Dim data As Byte() = RandomBytes(5000)
        Dim local As String = NewLocalPath()
        File.WriteAllBytes(local, data)
        Assert.Equal("上传成功", Click("UploadButton", "upload.bin", local))
        Assert.Equal(data, File.ReadAllBytes(Path.Combine(Dir, "upload.bin")))
        ' A folder that does not exist on the server makes the upload fail, so the handler shows
        ' the second message.
        Assert.Equal("上传失败", Click("UploadButton", "no-such-folder/upload.bin", local))
    End Sub

    <Fact>
    Public Sub ClosingTheProgressDialogCancelsTheTransfer()
        ' Four million bytes keep the transfer running long enough for a timer tick to find the
        ' progress dialog open.
        Dim data As Byte() = RandomBytes(4000000)
        File.WriteAllBytes(Path.Combine(Dir, "cancel.bin"), data)
        Dim local As String = NewLocalPath()
        Click("DownloadButton", "cancel.bin", local, True)
        Assert.False(File.Exists(local))

        File.WriteAllBytes(local, data)
        Assert.Equal("上传失败", Click("UploadButton", "cancel-upload.bin", local, True))
        ' A cancelled upload leaves a partial file on the server, shorter than the source.
        Assert.True(New FileInfo(Path.Combine(Dir, "cancel-upload.bin")).Length < data.Length)
    End Sub
End Class
