Option Strict On
''' <summary>
''' Only Hidden is 0, the value of an unset variable.
''' </summary>
Public Enum xbFileInfoViewVisibleType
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
