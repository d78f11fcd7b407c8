''' <summary>
''' Says which module loads an archive type; DLL pairs with LoadArchiverTypeInfo.Path.
''' </summary>
Public Enum LoadArchiverLoadTypeInfo
    None = 0
    System = 1
    DLL = 2
End Enum
