<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MultiLineLocalizer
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
        Me.LocalizationTextBox1 = New SELVIBEX.GUI.LocalizationTextBox
        Me.SuspendLayout()
        '
        'LocalizationTextBox1
        '
        Me.LocalizationTextBox1.Location = New System.Drawing.Point(165, 135)
        Me.LocalizationTextBox1.Name = "LocalizationTextBox1"
        Me.LocalizationTextBox1.Size = New System.Drawing.Size(83, 148)
        Me.LocalizationTextBox1.TabIndex = 1
        '
        'MultiLineLocalizer
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(618, 351)
        Me.Controls.Add(Me.LocalizationTextBox1)
        Me.Name = "MultiLineLocalizer"
        Me.Text = "MultiLineLocalizer"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents LocalizationTextBox1 As SELVIBEX.GUI.LocalizationTextBox
End Class
