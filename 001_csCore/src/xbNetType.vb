''' <summary>
''' Identifies a network site type; None (0) is the default value.
''' </summary>
Public Enum xbNetType
    None = 0
    [danbooru] = 1
    [animepictures] = 2
    yandere = 3
    konachan = 4

End Enum
