' Status flag values: None is 0, Error is -1, Complete is 9.
Option Strict On
Public Enum StatusFlgInfo
    None = 0
    [Error] = -1
    Complete = 9
End Enum
