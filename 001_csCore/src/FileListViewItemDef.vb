''' <summary>
''' Holds one file list view item definition: type, caption, width, visibility and an option
''' type/value string pair.
''' </summary>
Public Structure FileListViewItemDef
    Dim Type As String
    Dim Caption As String
    Dim Width As Integer
    Dim Visible As Boolean
    Dim OptionType As String
    Dim OptionValue As String
End Structure
