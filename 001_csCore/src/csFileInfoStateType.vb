''' <summary>
''' Link is 50; None 0 is the default State.
''' </summary>
Public Enum csFileInfoStateType
    ''' <summary>
    ''' なし
    ''' </summary>
    None = 0
    ''' <summary>
    ''' Link
    ''' </summary>
    Link = 50
End Enum
