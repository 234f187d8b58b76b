''' <summary>
''' Plain public fields with no validation. The arrays stay Nothing until assigned.
''' </summary>
Public Class LocalizationProject
    Public TextName As String
    Public TextNumber As Integer
    Public UserName As Integer
    Public ParseJP As Boolean
    Public EnablePhonetic As Boolean
    Public WindowWidth As Integer
    Public WindowHeight As Integer
    Public LocalizationTextBoxDescriptors() As LocalizationTextBoxDescriptor
    Public ParseTable() As ParsePair
    Public MainLocalizationTextBox As Integer
End Class
Public Class LocalizationTextBoxDescriptor
    Public Height As Integer
    Public Directory As String
    Public Extension As String
    ''' <summary>
    ''' Type takes its values from the FileFormats enumeration nested in
    ''' SELVIBEX.GUI.LocalizationTextBox.
    ''' </summary>
    Public Type As SELVIBEX.GUI.LocalizationTextBox.FileFormats
    Public TextName As String
    Public Editable As Boolean
    ''' <summary>
    ''' Encoding is kept as a String, not an Encoding object, so whatever reads it must convert it.
    ''' </summary>
    Public Encoding As String
    Public FontName As String
    Public FontPixel As Integer
End Class
''' <summary>
''' Holds two Integer values, and neither is checked against any range here.
''' </summary>
Public Class ParsePair
    Public Source As Integer
    Public Target As Integer
End Class
