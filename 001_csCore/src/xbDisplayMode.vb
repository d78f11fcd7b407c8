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
    ''' <summary>
    ''' 20-35: modes and board layouts the main window names that none of the above stands for.
    ''' </summary>
    TreeAndViewBoard = 20
    TreeAndPropaty = 21
    Catalog = 22
    [Object] = 23
    ObjectFile = 24
    ImageFile = 25
    Reference = 26
    DISP_Queue = 27
    DISP_KeyImage = 28
    DISP_Link = 29
    DISP_ComicBook = 30
    DISP_Detail = 31
    PictureFolderMode = 32
    AudioFileMode = 33
    ANIMEMode = 34
    MovieMode = 35
End Enum
