Option Strict On
''' <summary>
''' Numbers group by kind: 1-2 albums, 11-12 tags, 21-22 keywords, 34-39 tag trees and lists,
''' 41-42 mini albums.
''' </summary>
Public Enum xbFileInfoType
    None = 0

    ''' <summary>
    ''' アルバム(旧:ファイル選択)
    ''' </summary>
    Album = 1
    ''' <summary>
    ''' アルバムファイル
    ''' </summary>
    AlbumFile = 2
    ''' <summary>
    ''' タグ(旧:ファイル選択)
    ''' </summary>
    Tag = 11
    ''' <summary>
    ''' タグファイル
    ''' </summary>
    TagFile = 12
    ''' <summary>
    ''' キーワード(旧:ファイル選択)
    ''' </summary>
    Keyword = 21
    ''' <summary>
    ''' キーワードファイル
    ''' </summary>
    KeywordFile = 22
    ''' <summary>
    ''' タグツリー
    ''' </summary>
    TagTree = 34
    ''' <summary>
    ''' タグツリーファイル
    ''' </summary>
    TagTreeFile = 35
    ''' <summary>
    ''' タグリスト
    ''' </summary>
    TagList = 37
    ''' <summary>
    ''' タグリストファイル
    ''' </summary>
    TagListFile = 39
    ''' <summary>
    ''' ミニアルバム
    ''' </summary>
    MiniAlbum = 41
    ''' <summary>
    ''' ミニアルバムファイル
    ''' </summary>
    MiniAlbumFile = 42
    FindFile = 51
    WinDrive = 61
    WinFolder = 62
    ''' <summary>
    ''' Trash values 81-83 match xbFindType, where 82 is named TrushSub.
    ''' </summary>
    Trush = 81
    SubTrush = 82
    TrushFile = 83
End Enum
