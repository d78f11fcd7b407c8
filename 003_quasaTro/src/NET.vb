''' <summary>
''' Carry a page's URL, title and HTML, and a downloadable file's URL and name.
''' </summary>
Public Structure HTMLInfo
    Dim URL As String
    Dim Title As String
    Dim HTML As String
End Structure
Public Structure NETFileInfo
    Public URL As String
    Public FileName As String
End Structure
