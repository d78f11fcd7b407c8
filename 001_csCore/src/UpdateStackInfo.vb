' Entry keyed by album and file name; xbUpdateStackType has one member, Tag, valued 10.
Option Strict On
''' <summary>
''' ファイル情報更新予定情報
''' </summary>
Public Structure UpdateStackInfo
    Dim UpdFlg As String
    Dim AlbumID As String
    Dim FileName As String
    Dim UpdType As xbUpdateStackType
    Dim Value As String
End Structure

Public Enum xbUpdateStackType
    Tag = 10
End Enum
