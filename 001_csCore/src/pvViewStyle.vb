''' <summary>
''' Single or Double; the brackets escape the Single and Double keywords.
''' </summary>
Public Enum pvViewStyle
    [Single] = 1
    [Double] = 2
End Enum
