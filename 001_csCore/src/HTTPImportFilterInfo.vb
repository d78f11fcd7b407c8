''' <summary>
''' HTTPインポートフィルタ情報
''' </summary>
Public Structure HTTPImportFilterInfo
    Dim FilterValue As String
    Dim FilterOptionValue As String
    Dim FilterType As HTTPImportFilterTypeInfo
End Structure

''' <summary>
''' Delete is 9, not 3, so stored or compared numbers must match these values exactly.
''' </summary>
Public Enum HTTPImportFilterTypeInfo
    None = 0
    Add = 1
    Replace = 2
    Delete = 9
End Enum
