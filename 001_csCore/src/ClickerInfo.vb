Option Strict On
''' <summary>
''' Value type; No is 0 and Name Nothing until set.
''' </summary>
Public Structure ClickerInfo
    ''' <summary>
    ''' ID
    ''' </summary>
    Dim No As Integer
    ''' <summary>
    ''' 名前
    ''' </summary>
    Dim Name As String
End Structure
