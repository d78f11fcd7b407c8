Option Strict On
''' <summary>
''' Hidden is 0, the value an unset variable holds.
''' </summary>
Public Enum xbLibraryViewVisibleType
    ''' <summary>
    ''' 隠す
    ''' </summary>
    Hidden = 0
    ''' <summary>
    ''' 表示する
    ''' </summary>
    Show_1 = 1
    Show_2 = 2
End Enum
