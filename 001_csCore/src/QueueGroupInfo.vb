Option Strict On
''' <summary>
''' キュー情報
''' </summary>
Public Structure QueueGroupInfo
    ''' <summary>
    ''' キューID
    ''' </summary>
    Dim ID As String
    ''' <summary>
    ''' キュー
    ''' </summary>
    Dim Name As String
End Structure
