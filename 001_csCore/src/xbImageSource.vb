''' <summary>
''' auto is 9, not 3; an unset 0 matches no member.
''' </summary>
Public Enum xbImageSource
    ''' <summary>
    ''' サムネイル画像取得
    ''' </summary>
    thumbnail = 1
    ''' <summary>
    ''' オリジナル画像取得
    ''' </summary>
    original = 2
    auto = 9
End Enum
