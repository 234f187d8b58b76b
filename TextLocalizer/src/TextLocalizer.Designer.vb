<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TextLocalizer
    Inherits System.Windows.Forms.Form

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。  
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.FtpUrlLabel = New System.Windows.Forms.Label
        Me.FtpUrlTextBox = New System.Windows.Forms.TextBox
        Me.RemotePathLabel = New System.Windows.Forms.Label
        Me.RemotePathTextBox = New System.Windows.Forms.TextBox
        Me.LocalPathLabel = New System.Windows.Forms.Label
        Me.LocalPathTextBox = New System.Windows.Forms.TextBox
        Me.DownloadButton = New System.Windows.Forms.Button
        Me.UploadButton = New System.Windows.Forms.Button
        Me.MultiLineLocalizerButton = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'FtpUrlLabel
        '
        Me.FtpUrlLabel.AutoSize = True
        Me.FtpUrlLabel.Location = New System.Drawing.Point(12, 15)
        Me.FtpUrlLabel.Name = "FtpUrlLabel"
        Me.FtpUrlLabel.Text = "FTP地址"
        '
        'FtpUrlTextBox
        '
        Me.FtpUrlTextBox.Location = New System.Drawing.Point(80, 12)
        Me.FtpUrlTextBox.Name = "FtpUrlTextBox"
        Me.FtpUrlTextBox.Size = New System.Drawing.Size(300, 21)
        Me.FtpUrlTextBox.TabIndex = 0
        '
        'RemotePathLabel
        '
        Me.RemotePathLabel.AutoSize = True
        Me.RemotePathLabel.Location = New System.Drawing.Point(12, 42)
        Me.RemotePathLabel.Name = "RemotePathLabel"
        Me.RemotePathLabel.Text = "远程路径"
        '
        'RemotePathTextBox
        '
        Me.RemotePathTextBox.Location = New System.Drawing.Point(80, 39)
        Me.RemotePathTextBox.Name = "RemotePathTextBox"
        Me.RemotePathTextBox.Size = New System.Drawing.Size(300, 21)
        Me.RemotePathTextBox.TabIndex = 1
        '
        'LocalPathLabel
        '
        Me.LocalPathLabel.AutoSize = True
        Me.LocalPathLabel.Location = New System.Drawing.Point(12, 69)
        Me.LocalPathLabel.Name = "LocalPathLabel"
        Me.LocalPathLabel.Text = "本地路径"
        '
        'LocalPathTextBox
        '
        Me.LocalPathTextBox.Location = New System.Drawing.Point(80, 66)
        Me.LocalPathTextBox.Name = "LocalPathTextBox"
        Me.LocalPathTextBox.Size = New System.Drawing.Size(300, 21)
        Me.LocalPathTextBox.TabIndex = 2
        '
        'DownloadButton
        '
        Me.DownloadButton.Location = New System.Drawing.Point(80, 95)
        Me.DownloadButton.Name = "DownloadButton"
        Me.DownloadButton.Size = New System.Drawing.Size(75, 23)
        Me.DownloadButton.TabIndex = 3
        Me.DownloadButton.Text = "下载"
        '
        'UploadButton
        '
        Me.UploadButton.Location = New System.Drawing.Point(161, 95)
        Me.UploadButton.Name = "UploadButton"
        Me.UploadButton.Size = New System.Drawing.Size(75, 23)
        Me.UploadButton.TabIndex = 4
        Me.UploadButton.Text = "上传"
        '
        'MultiLineLocalizerButton
        '
        Me.MultiLineLocalizerButton.Location = New System.Drawing.Point(242, 95)
        Me.MultiLineLocalizerButton.Name = "MultiLineLocalizerButton"
        Me.MultiLineLocalizerButton.Size = New System.Drawing.Size(138, 23)
        Me.MultiLineLocalizerButton.TabIndex = 5
        Me.MultiLineLocalizerButton.Text = "MultiLineLocalizer"
        '
        'TextLocalizer
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(392, 130)
        Me.Controls.Add(Me.FtpUrlLabel)
        Me.Controls.Add(Me.FtpUrlTextBox)
        Me.Controls.Add(Me.RemotePathLabel)
        Me.Controls.Add(Me.RemotePathTextBox)
        Me.Controls.Add(Me.LocalPathLabel)
        Me.Controls.Add(Me.LocalPathTextBox)
        Me.Controls.Add(Me.DownloadButton)
        Me.Controls.Add(Me.UploadButton)
        Me.Controls.Add(Me.MultiLineLocalizerButton)
        Me.Name = "TextLocalizer"
        Me.Text = "TextLocalizer"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents FtpUrlLabel As System.Windows.Forms.Label
    Friend WithEvents FtpUrlTextBox As System.Windows.Forms.TextBox
    Friend WithEvents RemotePathLabel As System.Windows.Forms.Label
    Friend WithEvents RemotePathTextBox As System.Windows.Forms.TextBox
    Friend WithEvents LocalPathLabel As System.Windows.Forms.Label
    Friend WithEvents LocalPathTextBox As System.Windows.Forms.TextBox
    Friend WithEvents DownloadButton As System.Windows.Forms.Button
    Friend WithEvents UploadButton As System.Windows.Forms.Button
    Friend WithEvents MultiLineLocalizerButton As System.Windows.Forms.Button
End Class
