''' <summary>
''' Values are not contiguous: 1, 3, 7 and 10; None is 0.
''' </summary>
Public Enum xbDisplayMode
    None = 0
    Library = 1
    ''' <summary>
    ''' ビュワー
    ''' </summary>
    Viewer = 3
    ''' <summary>
    ''' エクスプローラー
    ''' </summary>
    Explorer = 7
    ''' <summary>
    ''' Ddonburu検索
    ''' </summary>
    Danbooru = 10
End Enum
