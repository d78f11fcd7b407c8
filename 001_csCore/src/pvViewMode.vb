''' <summary>
''' Page or Scroll mode; 0, ImageViewOptionInfo's default, is not a member.
''' </summary>
Public Enum pvViewMode
    Page = 1
    Scroll = 2
End Enum
