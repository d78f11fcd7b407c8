' No member is 0, so a new ImageViewOptionInfo holds an unnamed thumbnail position.
Option Strict On
Public Enum pvThumbnailPosition
    Top = 1
    Left = 2
    Right = 3
    Bottom = 4
End Enum
