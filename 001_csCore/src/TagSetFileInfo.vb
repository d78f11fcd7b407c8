Option Strict On
Imports System.Collections.Generic
''' <summary>
''' タグ設定情報(ファイル毎)
''' </summary>
Public Structure TagSetFileInfo
    ''' <summary>
    ''' ファイルパス
    ''' </summary>
    Dim FilePath As String
    ''' <summary>
    ''' タグ
    ''' </summary>
    Dim Tag As List(Of TagInfo)
End Structure
