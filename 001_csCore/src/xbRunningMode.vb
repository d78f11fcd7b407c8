Option Strict On
''' <summary>
''' Brackets escape ReadOnly; no member is 0, the unset default.
''' </summary>
Public Enum xbRunningMode
    ''' <summary>
    ''' 通常モード
    ''' </summary>
    Normal = 1
    ''' <summary>
    ''' 読込限定モード
    ''' </summary>
    [ReadOnly] = 2
End Enum
