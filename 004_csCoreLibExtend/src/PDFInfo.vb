''' <summary>
''' Groups file details and two dates; unset fields stay Nothing, zero or DateTime.MinValue.
''' </summary>
Public Structure PDFInfo
    Public FileName As String
    Public FolderPath As String
    Public FileSize As Integer
    Public Version As Version
    Public Creator As String
    Public Producer As String
    Public CreationDate As DateTime
    Public ModDate As DateTime
End Structure
