' Sorts a ListView's items by one column, as natural-order strings or as integers, and flips
' between ascending and descending on repeated clicks of the same column. Sort updates the column
' and order fields, and Compare reads them for every pair of items.
Imports XB
Imports System.Windows.Forms
Imports csCore.CoreModules

Namespace Global.EVVORIA
Public Class AlbumListViewItemSorter
    Implements IComparer

#Region "プロパティ"
    Private _listview As ListView
    Private _order As SortOrder
    ''' <summary>
    ''' 1 selects natural string comparison and 2 integer comparison; any other value makes every
    ''' pair compare equal.
    ''' </summary>
    Private _type As Integer
    Private _column As Integer
    Public Property Type() As Integer
        Get
            Return _type
        End Get
        Set(ByVal value As Integer)
            _type = value
        End Set
    End Property
#End Region

    Public Sub New(ByVal listview As ListView, ByVal col As Integer, ByVal type As Integer, ByVal theOrder As SortOrder)
        _listview = listview
        _order = theOrder
        _type = type
        _column = col
    End Sub

    ''' <summary>
    ''' A click on a new column, or any click after a descending sort, gives ascending order; a
    ''' second click on the same column switches to descending.
    ''' </summary>
    Public Sub Sort(ByVal e As ColumnClickEventArgs)
        If _order = _
          SortOrder.Descending OrElse _column <> e.Column Then

            _column = e.Column
            _order = SortOrder.Ascending
            _listview.Sorting = SortOrder.Ascending
            _listview.Sort()
        Else
            _column = e.Column
            _order = SortOrder.Descending
            _listview.Sorting = SortOrder.Descending
        End If

    End Sub

    Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare

        '並び替え結果を入れる
        Dim ret As Integer

        Select Case _type
            Case 1
                ' StrCmpLogicalW compares digit runs numerically, so "Track2" sorts before
                ' "Track10".
                ret = StrCmpLogicalW(CType(x, ListViewItem).SubItems(_column).Text, _
                                     CType(y, ListViewItem).SubItems(_column).Text)
            Case 2
                ' The difference carries the sign: "3" against "10" yields -7, so x sorts first
                ' when ascending. Both texts must convert to Integer.
                ret = CType(CType(x, ListViewItem).SubItems(_column).Text, Integer) - _
                      CType(CType(y, ListViewItem).SubItems(_column).Text, Integer)
        End Select

        If _order = SortOrder.Ascending Then
            Return ret
        Else
            Return -ret
        End If

    End Function

End Class
End Namespace
