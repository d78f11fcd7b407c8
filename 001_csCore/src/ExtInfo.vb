Option Strict On
''' <summary>
''' 拡張子情報
''' </summary>
Public Structure ExtInfo
    ''' <summary>
    ''' 拡張子名
    ''' </summary>
    Dim ExtName As String
    ''' <summary>
    ''' 件数
    ''' </summary>
    Dim Count As Integer
End Structure
