Imports System.Windows.Forms

''' <summary>
''' ソート情報
''' </summary>
Public Structure SortInfo
    ''' <summary>
    ''' ソート順
    ''' </summary>
    Public SortParam() As SortParam
End Structure

''' <summary>
''' SortInfo.SortParam is Nothing until dimensioned. Asc False means descending order.
''' </summary>
Public Structure SortParam
    ''' <summary>
    ''' ソートタイプ
    ''' </summary>
    Dim SortType As String
    ''' <summary>
    ''' ソート順
    ''' </summary>
    Dim Asc As Boolean
End Structure
