Option Strict On
''' <summary>
''' ビュー順序タイプ
''' </summary>
Public Enum pvViewCource
    ''' <summary>
    ''' 左から右へ
    ''' </summary>
    LeftToRight = 1
    ''' <summary>
    ''' 右から左へ
    ''' </summary>
    RightToLeft = 2
    ''' <summary>
    ''' 上から下へ
    ''' </summary>
    TopToBottom = 5
End Enum
