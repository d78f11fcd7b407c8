Imports System.Collections.Generic
Imports System.Drawing
''' <summary>
''' ファイル検索用条件関係構造体
''' </summary>
Public Structure dsFindFileInfo
    ''' <summary>
    ''' 検索条件
    ''' </summary>
    Dim MACriteria() As dsMACriteria
    ''' <summary>
    ''' ソート条件
    ''' </summary>
    Dim SortInfo As SortInfo
End Structure

''' <summary>
''' 検索条件関連構造体
''' </summary>
Public Structure dsMACriteria
    ''' <summary>
    ''' No dsMACriteriaType member is 0, so an unset criterion type matches none.
    ''' </summary>
    Dim Type As dsMACriteriaType
    Dim TypeName As String
    Dim Value As String
    Dim [Mark] As String
    ''' <summary>
    ''' Bitmap is a reference, shared by every copy of this structure; disposing it through one
    ''' copy affects all copies.
    ''' </summary>
    Dim Image As Bitmap
    ''' <summary>
    ''' Spare slots; strings start as Nothing and the Integer slots as 0.
    ''' </summary>
    Dim sOption1 As String
    Dim sOption2 As String
    Dim sOption3 As String
    Dim nOption1 As Integer
    Dim nOption2 As Integer
    Dim nOption3 As Integer
End Structure

''' <summary>
''' Values are not contiguous: after Queue (13) come 70, 80, 90 and 99, and Random is -1. A loop
''' from 1 to the member count therefore misses members.
''' </summary>
Public Enum dsMACriteriaType
    ''' <summary>
    ''' タグ
    ''' </summary>
    Tag = 1
    ''' <summary>
    ''' タグ数
    ''' </summary>
    TagCount = 2
    ''' <summary>
    ''' アルバム名
    ''' </summary>
    AlbumName = 3
    ''' <summary>
    ''' アルバムID
    ''' </summary>
    AlbumID = 4
    ''' <summary>
    ''' ファイル名
    ''' </summary>
    FileName = 5
    ''' <summary>
    ''' 拡張子
    ''' </summary>
    Extension = 6
    ''' <summary>
    ''' ファイルサイズ
    ''' </summary>
    FileSize = 7
    ''' <summary>
    ''' Hash
    ''' </summary>
    Hash = 8
    ''' <summary>
    ''' 横幅
    ''' </summary>
    Width = 9
    ''' <summary>
    ''' 高さ
    ''' </summary>
    Height = 10
    ''' <summary>
    ''' キーワード
    ''' </summary>
    Keyword = 11
    ''' <summary>
    ''' 画像
    ''' </summary>
    Image = 12
    ''' <summary>
    ''' キュー
    ''' </summary>
    Queue = 13
    ''' <summary>
    ''' メモ
    ''' </summary>
    Memo = 70
    ''' <summary>
    ''' 隠しファイル
    ''' </summary>
    Hidden = 80
    ''' <summary>
    ''' 優先度
    ''' </summary>
    Priority = 90
    ''' <summary>
    ''' 全部
    ''' </summary>
    All = 99
    ''' <summary>
    ''' ランダム(検索条件ではなく、内部的に使用)
    ''' </summary>
    Random = -1
End Enum
