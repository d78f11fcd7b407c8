Option Strict On
''' <summary>
''' Shares numbers with xbFileInfoType and adds Queue (16-17) and Explorer (60). A conversion
''' between the two keeps the number, not the name.
''' </summary>
Public Enum xbFindType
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
    ''' 16 and 17 have no xbFileInfoType counterpart.
    ''' </summary>
    Queue = 16
    QueueFile = 17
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
    Explorer = 60
    WinDrive = 61
    WinFolder = 62
    Trush = 81
    TrushSub = 82
    TrushFile = 83
    ''' <summary>
    ''' 90-100: display types the main window names that no list above stands for.
    ''' </summary>
    Danbooru = 90
    Maintenance = 91
    Library_Setting = 92
    IMPORT_BEFOREORGANIZEFILE = 93
    IMPORT_IMAGEOPTIMIZE = 94
    Search_Catalog_Tag = 95
    Search_Catalog_Keyword = 96
    ReFile = 97
    SearchPharase = 98
    PDFビューア = 99
    音楽再生 = 100
End Enum
