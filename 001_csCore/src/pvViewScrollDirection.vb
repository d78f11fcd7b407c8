''' <summary>
''' Vertical 1 or horizontal 2; a default 0 value names neither direction.
''' </summary>
Public Enum pvViewScrollDirection
    Vertical = 1
    Horizontal = 2
End Enum
