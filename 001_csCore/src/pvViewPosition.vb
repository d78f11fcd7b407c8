Option Strict On
''' <summary>
''' ビュー中央位置インデックス
''' </summary>
Public Enum pvViewPosition
    ''' <summary>
    ''' No 0 member; an unset value is neither Center1 nor Center2.
    ''' </summary>
    Center1 = 1
    Center2 = 2
End Enum
