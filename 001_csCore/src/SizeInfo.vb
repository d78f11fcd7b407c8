Option Strict On
''' <summary>
''' SizeName serves as the ID; Width, Height and Count are 0 until set.
''' </summary>
Public Structure SizeInfo
    ''' <summary>
    ''' ID
    ''' </summary>
    Dim SizeName As String
    ''' <summary>
    ''' 幅
    ''' </summary>
    Dim Width As Integer
    ''' <summary>
    ''' 高さ
    ''' </summary>
    Dim Height As Integer
    ''' <summary>
    ''' 件数
    ''' </summary>
    Dim Count As Integer
End Structure
