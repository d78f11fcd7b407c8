''' <summary>
''' ウィンドウモード
''' </summary>
Public Enum xbWindowMode
    ''' <summary>
    ''' None is 0, the value of an unset xbWindowMode; the brackets on Notify are optional.
    ''' </summary>
    None = 0
    ''' <summary>
    ''' ウィンドウ表示
    ''' </summary>
    Window = 1
    ''' <summary>
    ''' 全画面
    ''' </summary>
    FullScreen = 2
    ''' <summary>
    ''' 通知領域アイコン化
    ''' </summary>
    [Notify] = 3
    ''' <summary>
    ''' 検索専用
    ''' </summary>
    SEARCHER = 4
End Enum
