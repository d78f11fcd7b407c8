''' <summary>
''' Caption, type name and width: a subset of FileListViewItemDef's fields.
''' </summary>
Public Structure xbFileListViewItemType
    Dim Caption As String
    Dim TypeName As String
    Dim Width As Integer
End Structure
