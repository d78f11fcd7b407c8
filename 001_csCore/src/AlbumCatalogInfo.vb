Option Strict On
Imports System.Xml
Imports System.Collections.Generic

''' <summary>
'''アルバムカタログ管理情報
''' </summary>
Public Structure AlbumCatalogInfo
    ''' <summary>
    ''' アルバムID
    ''' </summary>
    Dim AlbumID As String
    ''' <summary>
    ''' アルバム名
    ''' </summary>
    Dim AlbumName As String
    ''' <summary>
    ''' アルバムパス
    ''' </summary>
    Dim Path As String
    ''' <summary>
    ''' アルバムカタログ
    ''' </summary>
    Dim Document As XmlDocument
    ''' <summary>
    ''' ファイルインデックス
    ''' </summary>
    Dim FileIndex As List(Of String)
    ''' <summary>
    ''' アップデート予定フラグ
    ''' </summary>
    Dim Update As Boolean
End Structure
