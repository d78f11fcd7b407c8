Option Strict On
Imports System.Collections.Generic
''' <summary>
''' ファイル情報構造体
''' </summary>
Public Structure csFileInfo
    ''' <summary>
    ''' 種別
    ''' </summary>
    Dim InfoType As csFileInfoType
    ''' <summary>
    ''' フォルダパス
    ''' </summary>
    Dim FolderPath As String
    ''' <summary>
    ''' ファイル名
    ''' </summary>
    Dim FileName As String
    ''' <summary>
    ''' アルバムID
    ''' </summary>
    Dim AlbumId As String
    ''' <summary>
    ''' アルバム名
    ''' </summary>
    Dim AlbumName As String
    ''' <summary>
    ''' 拡張子(付加，ファイル情報作成時に機能が追加されたため)
    ''' </summary>
    Dim Ext As String
    ''' <summary>
    ''' ファイルサイズ
    ''' </summary>
    Dim FileSize As Integer
    ''' <summary>
    ''' 幅(付加，ファイル情報作成時に機能が追加されたため)
    ''' </summary>
    Dim Width As Integer
    ''' <summary>
    ''' 高さ(付加，ファイル情報作成時に機能が追加されたため)
    ''' </summary>
    Dim Height As Integer
    ''' <summary>
    ''' 隠しファイルフラグ
    ''' </summary>
    Dim Hidden As Boolean
    ''' <summary>
    ''' ハッシュ(付加，ファイル情報作成時に機能が追加されたため)
    ''' </summary>
    Dim Hash As String
    ''' <summary>
    ''' キーワード
    ''' </summary>
    Dim KeyWord As String
    ''' <summary>
    ''' フラグ
    ''' </summary>
    Dim Flag As String
    ''' <summary>
    ''' 優先度(検索時ソート用)
    ''' </summary>
    Dim Priority As Integer
    ''' <summary>
    ''' 区分
    ''' </summary>
    Dim Type As String
    ''' <summary>
    ''' 分類
    ''' </summary>
    Dim Group As String
    ''' <summary>
    ''' 評価
    ''' </summary>
    Dim Rate As Integer
    ''' <summary>
    ''' このファイル情報のキーとなる場所
    ''' </summary>
    Dim Key As String
    ''' <summary>
    ''' Index is 0 in a new instance, indistinguishable from a set 0. Tag, Queue and Exif are
    ''' Nothing until created; EBO is None (0) and InfoType is 0, which is not a csFileInfoType
    ''' member. FileSize is an Integer, so anything over 2,147,483,647 bytes will not fit; a 3
    ''' GB file at 3,221,225,472 bytes overflows.
    ''' </summary>
    Dim Index As Integer
    ''' <summary>
    ''' メモ
    ''' </summary>
    Dim Memo As String
    ''' <summary>
    ''' インポート日
    ''' </summary>
    Dim ImportDate As String
    ''' <summary>
    ''' タグ情報
    ''' </summary>
    Dim Tag As List(Of TagInfo)
    ''' <summary>
    ''' キュー情報
    ''' </summary>
    Dim Queue As List(Of QueueInfo)
    ''' <summary>
    ''' EXIF BYTEオーダー
    ''' </summary>
    Dim EBO As enExifByteOrder
    ''' <summary>
    ''' EXIF情報
    ''' </summary>
    Dim Exif As List(Of ExifInfo)
    ''' <summary>
    ''' オプション
    ''' </summary>
    Dim [Option] As String
    ''' <summary>
    ''' オプション(数値型)
    ''' </summary>
    Dim nOption As Integer
    ''' <summary>
    ''' 状態(表示上の区分)
    ''' </summary>
    Dim State As csFileInfoStateType
End Structure
