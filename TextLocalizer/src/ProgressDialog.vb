''' <summary>
''' Exposes a label's text and a progress bar's minimum, maximum and value as properties, each
''' passing straight through to its control and tagged for the designer's Appearance category.
''' FTPClient uses its default instance, setting the range and value in bytes and reading Visible to
''' detect cancellation.
''' </summary>
Public Class ProgressDialog
    <System.ComponentModel.Category("Appearance")> _
    Public Property LabelText() As String
        Get
            Return Label.Text
        End Get
        Set(ByVal value As String)
            Label.Text = value
        End Set
    End Property
    <System.ComponentModel.Category("Appearance")> _
    Public Property Minimum() As Integer
        Get
            Return ProgressBar.Minimum
        End Get
        Set(ByVal value As Integer)
            ProgressBar.Minimum = value
        End Set
    End Property
    <System.ComponentModel.Category("Appearance")> _
    Public Property Maximum() As Integer
        Get
            Return ProgressBar.Maximum
        End Get
        Set(ByVal value As Integer)
            ProgressBar.Maximum = value
        End Set
    End Property
    <System.ComponentModel.Category("Appearance")> _
    Public Property Value() As Integer
        Get
            Return ProgressBar.Value
        End Get
        Set(ByVal value As Integer)
            ProgressBar.Value = value
        End Set
    End Property
End Class
