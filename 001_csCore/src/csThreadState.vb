''' <summary>
''' Thread states: NoRunning is -1, Running 1, Error 2, Complete 9.
''' </summary>
Public Enum csThreadState
    NoRunning = -1
    Running = 1
    [Error] = 2
    Complete = 9
End Enum
