Option Strict On
''' <summary>
''' タグ変換情報
''' </summary>
Public Structure TagConvertInfo
    ''' <summary>
    ''' 旧タグ
    ''' </summary>
    Dim OldTagName As String
    ''' <summary>
    ''' 新タグ
    ''' </summary>
    Dim NewTagName As String
    ''' <summary>
    ''' 読込済み
    ''' </summary>
    Dim Import As Boolean
End Structure
