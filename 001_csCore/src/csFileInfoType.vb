Option Strict On
''' <summary>
''' An unset InfoType is 0, which matches no member; Unknown is -1, so it has to be assigned
''' explicitly.
''' </summary>
Public Enum csFileInfoType
    Unknown = -1
    ''' <summary>
    ''' XBファイル
    ''' </summary>
    XBFile = 1
    ''' <summary>
    ''' 一般ファイル
    ''' </summary>
    WinFile = 21
    ''' <summary>
    ''' 一般フォルダ
    ''' </summary>
    WinFolder = 22
    ''' <summary>
    ''' アルバム
    ''' </summary>
    Album = 51
    ''' <summary>
    ''' タグ
    ''' </summary>
    Tag = 52
    ''' <summary>
    ''' キーワード
    ''' </summary>
    Keyword = 53
    ''' <summary>
    ''' ゴミ箱
    ''' </summary>
    Trush = 54
    ''' <summary>
    ''' ゴミ箱サブフォルダ
    ''' </summary>
    TrushSub = 55
    ''' <summary>
    ''' ゴミ箱ファイル
    ''' </summary>
    TrushFile = 56
    ''' <summary>
    ''' ミニアルバム
    ''' </summary>
    MiniAlbum = 57
    ''' <summary>
    ''' Breaker is 99, above every other member.
    ''' </summary>
    Breaker = 99
    ''' <summary>
    ''' 書庫内ファイル
    ''' </summary>
    ArchiverFile = 23
End Enum
