Option Strict On
''' <summary>
''' Type is a String rather than an enum, so any text can be stored.
''' </summary>
Public Structure MAInfo
    ''' <summary>
    ''' 名前
    ''' </summary>
    Dim Name As String
    ''' <summary>
    ''' 表示名
    ''' </summary>
    Dim DisplayName As String
    ''' <summary>
    ''' ファイル名
    ''' </summary>
    Dim FileName As String
    ''' <summary>
    ''' マウスアクションタイプ
    ''' </summary>
    Dim Type As String
End Structure
