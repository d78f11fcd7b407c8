''' <summary>
''' Holds one EXIF tag: numeric ID, type code, names, value text, byte and string options, lists and
''' visibility.
''' </summary>
Public Structure iExifInfo
    Dim ID As Int32
    Dim Type As Int16
    Dim Name As String
    Dim NameforIFD As String
    Dim Value As String
    Dim bOption As Byte()
    Dim sOption As String
    Dim Lists() As iExifInfoList
    Dim SubLists() As iExifInfoSubList
    Dim Visible As Boolean
End Structure

''' <summary>
''' ID and name pair used for entries in iExifInfo.Lists.
''' </summary>
Public Structure iExifInfoList
    Dim ID As Int32
    Dim Name As String
End Structure

Public Structure iExifInfoSubList
    Public ID As Int32
    Public Name As String
End Structure
