''' <summary>
''' Pairs an integer start with a length; neither value is checked, and both default to zero.
''' </summary>
Public Structure PDFImageInfo
    Public Start As Integer
    Public Length As Integer
End Structure
