' Transfers files to and from an FTP server over TLS, building each request URL by concatenating
' the base FtpUrl with the given path. Downloads and uploads go through in-memory streams, and the
' disk variants load or save a whole file and delegate to DownloadFile and UploadFile. Both
' transfer loops drive the shared ProgressDialog default instance, pumping UI messages every 2048
' bytes and treating a closed dialog as a cancel. GetFileLength is both a pre-check for downloads
' and a post-check for uploads. Failures come back as Nothing, False or -1 rather than as
' exceptions.
Imports System.Net
Imports System.Security.Cryptography.X509Certificates
Imports System.Net.Security
Imports System.IO
Imports SELVIBEX.File

Public Class FTPClient
    Public FtpUrl As String
    Public Sub New(ByVal FtpUrl As String)
        Me.FtpUrl = FtpUrl
        ' Replaces the process-wide certificate callback, so it applies to every
        ' ServicePointManager-based request in the application, not just this client's.
        ServicePointManager.ServerCertificateValidationCallback = AddressOf CheckValidationResult
    End Sub
    ''' <summary>
    ''' Accepts a server certificate only when the platform reported no SSL policy errors.
    ''' </summary>
    Protected Function CheckValidationResult(ByVal sender As Object, ByVal certificate As X509Certificate, ByVal chain As X509Chain, ByVal errors As SslPolicyErrors) As Boolean
        Return errors = SslPolicyErrors.None
    End Function
    ''' <summary>
    ''' Queries the size with the FTP SIZE command; any failure, including a size outside Integer
    ''' range, yields -1.
    ''' </summary>
    Public Function GetFileLength(ByVal Path As String) As Integer
        Try

            Dim FtpWq As FtpWebRequest = WebRequest.Create(FtpUrl + Path)
            FtpWq.Method = "SIZE"
            FtpWq.Timeout = 30000
            FtpWq.EnableSsl = True
            FtpWq.UseBinary = True

            Using FtpWa As FtpWebResponse = FtpWq.GetResponse()
                Return FtpWa.ContentLength
            End Using
        Catch ex As Exception
            Return -1
        End Try

    End Function
    Public Function DownloadFile(ByVal Path As String) As MemoryStream
        ' Records whether the dialog was already showing, so the Finally block hides it only if
        ' this call showed it.
        Dim vis As Boolean = False
        Try
            ' -1 means the size query failed; a zero size returns an empty stream without opening
            ' a RETR transfer.
            Dim Len As Integer = GetFileLength(Path)
            If Len < 0 Then
                Return Nothing
            End If
            If Len = 0 Then
                Return New MemoryStream
            End If


            vis = ProgressDialog.Visible
            ProgressDialog.Text = "下载" + Path
            ProgressDialog.LabelText = Path + ":开始下载"
            ProgressDialog.Minimum = 0
            ' The range is the expected byte count, so Value can track bytes received directly.
            ProgressDialog.Maximum = Len
            ProgressDialog.Value = 0
            ProgressDialog.Show()
            Application.DoEvents()

            Dim FtpWq As FtpWebRequest = WebRequest.Create(FtpUrl + Path)
            FtpWq.Method = "RETR"
            FtpWq.Timeout = 30000
            FtpWq.EnableSsl = True
            FtpWq.UseBinary = True

            Dim FtpWa As WebResponse = FtpWq.GetResponse()

            Using s As Stream = FtpWa.GetResponseStream
                If Not s.CanRead Then
                    Return Nothing
                End If
                Dim ms As New MemoryStream
                Dim d As Integer
                While True
                    ' Copies up to 2048 bytes per pass before refreshing progress; end of stream
                    ' jumps out of both loops.
                    For I = 0 To 2047
                        d = s.ReadByte()
                        If d = -1 Then
                            GoTo DownloadOK
                        End If
                        ms.WriteByte(d)
                    Next
                    ' Sizes use 1000-byte KB with the total rounded up, e.g. 2048 of 2500 bytes
                    ' shows 2 KB / 3 KB.
                    ProgressDialog.LabelText = Path + String.Format(": {0} KB / {1} KB", ms.Length \ 1000, (Len + 999) \ 1000)
                    ProgressDialog.Value = ms.Length
                    Application.DoEvents()
                    ' A dialog hidden or closed during DoEvents counts as a user cancel, and the
                    ' partial buffer is discarded.
                    If Not ProgressDialog.Visible Then
                        ms.Close()
                        Return Nothing
                    End If
                End While
DownloadOK:
                ' Rewinds so the caller reads from the first byte.
                ms.Position = 0
                Return ms
            End Using

        Catch ex As Exception
            Return Nothing
        Finally
            If Not vis Then
                ProgressDialog.Hide()
            End If
        End Try
    End Function
    Public Sub DownloadToDisk(ByVal Path As String, ByVal LocalPath As String)
        ' A failed or cancelled download yields Nothing, and then no local file is created.
        Using ms = DownloadFile(Path)
            If ms IsNot Nothing Then
                ' FileMode.Create overwrites any existing file at LocalPath.
                Using fs As StreamEx = New StreamEx(LocalPath, FileMode.Create, FileAccess.ReadWrite)
                    fs.WriteFromStream(ms, ms.Length)
                End Using
                ms.Close()
            End If
        End Using
    End Sub
    Public Function UploadFile(ByVal Path As String, ByVal ms As MemoryStream) As Boolean
        Dim vis As Boolean = False
        Try
            vis = ProgressDialog.Visible
            ProgressDialog.Text = "上传" + Path
            ProgressDialog.LabelText = Path + ":开始上传"
            ProgressDialog.Minimum = 0
            ' Progress is measured against the whole stream length, but sending starts at the
            ' stream's current position.
            ProgressDialog.Maximum = ms.Length
            ProgressDialog.Value = 0
            ProgressDialog.Show()
            Application.DoEvents()


            Dim FtpWq As FtpWebRequest = WebRequest.Create(FtpUrl + Path)
            FtpWq.Method = "STOR"
            FtpWq.Timeout = 30000
            FtpWq.EnableSsl = True
            FtpWq.UseBinary = True

            Using s As StreamEx = FtpWq.GetRequestStream
                If Not s.CanWrite Then
                    Return False
                End If
                ' The loop ends only when ms.Position reaches ms.Length, so each WriteFromStream
                ' call must advance it; closing the dialog cancels with False.
                While ms.Position < ms.Length
                    s.WriteFromStream(ms, Math.Min(ms.Length - ms.Position, 2048))
                    ProgressDialog.LabelText = Path + String.Format(": {0} KB / {1} KB", ms.Position \ 1000, (ms.Length + 999) \ 1000)
                    ProgressDialog.Value = ms.Position
                    Application.DoEvents()
                    If Not ProgressDialog.Visible Then
                        Return False
                    End If
                End While
                ProgressDialog.LabelText = Path + String.Format(": {0} KB / {0} KB", (ms.Length + 999) \ 1000)
                ProgressDialog.Value = ms.Length
            End Using
            ' After the request stream is closed and a short pause, the server-side size is
            ' compared with the local length, so a failed size query or a truncated upload both
            ' return False.
            System.Threading.Thread.Sleep(500)
            If GetFileLength(Path) <> ms.Length Then Return False
            Return True
        Catch ex As Exception
            Return False
        Finally
            If Not vis Then
                ProgressDialog.Hide()
            End If
        End Try
    End Function

    Public Function UploadFromDisk(ByVal Path As String, ByVal LocalPath As String) As Boolean
        ' Loads the whole local file into memory before uploading.
        Using ms As MemoryStream = New MemoryStream
            Using fs As StreamEx = New StreamEx(LocalPath, FileMode.Open, FileAccess.Read)
                fs.ReadToStream(ms, fs.Length)
            End Using
            ' Rewinds after filling, since UploadFile sends from the current position.
            ms.Position = 0
            Return UploadFile(Path, ms)
        End Using
    End Function
End Class
