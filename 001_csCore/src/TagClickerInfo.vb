Option Strict On
''' <summary>
''' Same fields as MAInfo and TagKeymapInfo; Type is free text.
''' </summary>
Public Structure TagClickerInfo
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
