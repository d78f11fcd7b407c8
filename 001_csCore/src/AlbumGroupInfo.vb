Option Strict On
''' <summary>
''' アルバムグループ情報
''' </summary>
Public Structure AlbumGroupInfo
    ''' <summary>
    ''' アルバムグループID
    ''' </summary>
    Dim ID As String
    ''' <summary>
    ''' アルバムグループ名
    ''' </summary>
    Dim Name As String
End Structure
