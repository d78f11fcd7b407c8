''' <summary>
''' Same values as pvViewMode; ImageViewOptionInfo.ViewScrollMode starts at unnamed 0.
''' </summary>
Public Enum pvViewScrollMode
    Page = 1
    Scroll = 2
End Enum
