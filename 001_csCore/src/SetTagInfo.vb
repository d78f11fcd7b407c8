Option Strict On
''' <summary>
''' タグ設定情報(タグ毎)
''' </summary>
Public Structure SetTagInfo
    ''' <summary>
    ''' タグ名
    ''' </summary>
    Dim TagName As String
    ''' <summary>
    ''' タグID
    ''' </summary>
    Dim TagID As String
    ''' <summary>
    ''' 編集フラグ(D1:削除 S1:登録済み)
    ''' </summary>
    Dim EditFlg As String
    ''' <summary>
    ''' ファイル情報リスト
    ''' </summary>
    Dim FileInfoList As List(Of csFileInfo)
End Structure
