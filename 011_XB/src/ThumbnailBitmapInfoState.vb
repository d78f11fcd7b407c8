''' <summary>
''' Load state of a board thumbnail, the value held in BitmapInfo.State (2 while loading, 1 when
''' loaded). None (0) makes the board load the picture again.
''' </summary>
Public Enum ThumbnailBitmapInfoState
    None = 0
End Enum
