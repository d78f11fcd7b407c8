''' <summary>
''' Says which module loads an image type; SusieDLL pairs with ManagedImageTypeInfo.Path.
''' </summary>
Public Enum ManagedImageLoadTypeInfo
    None = 0
    System = 1
    SusieDLL = 2
End Enum
