Option Strict On
''' <summary>
''' Fields match MAInfo and TagClickerInfo; Type is a String, not an enum.
''' </summary>
Public Structure TagKeymapInfo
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
