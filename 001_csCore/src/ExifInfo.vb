''' <summary>
''' Holds one EXIF entry: its enExif tag, an Int16 type code, and Object value and option.
''' </summary>
Public Structure ExifInfo
    Dim ID As enExif
    Dim Type As Int16
    Dim Value As Object
    Dim [Option] As Object
End Structure
