' Groups a ListView's items by column text and flips the sort order when a column header is
' clicked. The constructor builds one text-to-group table per column from the items present at
' that moment. It then shows column 0's grouping. Each column click, whether raised by the control
' or passed in through Sort, picks the new order and calls SetGroups. SetGroups rebuilds the
' visible groups from that column's cached table in header order and assigns every item to its
' group. Grouping only happens when OSFeature reports theme support; ListViewCustomItemSorter is a
' separate comparer for ordering items by one sub-item column.
Imports System.Windows.Forms
Imports System.Drawing.Printing
Imports csCore.CoreModules

''' <summary>
''' リストビュー　ソート用クラス
''' </summary>
''' <remarks></remarks>
Public Class ListViewSorting
    Private WithEvents myListView As ListView
    ''' <summary>
    ''' Decides once whether grouping is used; when False the group tables stay unbuilt and only the
    ''' Sorting property is toggled.
    ''' </summary>
    Private isRunningXPOrLater As Boolean = OSFeature.Feature.IsPresent(OSFeature.Themes)
    ''' <summary>
    ''' One Hashtable per column, keyed by the same text SetGroups looks up, so the key rules in
    ''' CreateGroupsTable and SetGroups must stay identical.
    ''' </summary>
    Private groupTables() As Hashtable
    ''' <summary>
    ''' Column whose grouping is shown; it is compared with the clicked column to choose the next
    ''' order.
    ''' </summary>
    Private groupColumn As Integer = 0
    Public Property ListView() As ListView
        Get
            Return myListView
        End Get
        Set(ByVal value As ListView)
            myListView = value
        End Set
    End Property

    Public Sub New(ByVal targetListView As ListView)
        ListView = targetListView
        If isRunningXPOrLater Then
            ' The tables are built from the items present now, so items must be added before this
            ' object is created or SetGroups will find no group for their text.
            ReDim groupTables(myListView.Columns.Count)
            For i As Integer = 0 To myListView.Columns.Count - 1
                groupTables(i) = CreateGroupsTable(i)
            Next i

            SetGroups(0)
        End If
    End Sub

    ''' <summary>
    ''' 列のソート
    ''' </summary>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Public Sub Sort(ByVal e As System.Windows.Forms.ColumnClickEventArgs)

        ' A click on a new column (with grouping) or any click while descending gives Ascending,
        ' and a repeat click on the same column gives Descending; for example, clicking column 2
        ' three times gives Ascending, Descending, Ascending.
        If myListView.Sorting = SortOrder.Descending OrElse _
            (isRunningXPOrLater And e.Column <> groupColumn) Then
            myListView.Sorting = SortOrder.Ascending
        Else
            myListView.Sorting = SortOrder.Descending
        End If

        groupColumn = e.Column

        ' 'Vistaが使われてたら新しいグループのソート機能を使用
        If isRunningXPOrLater Then
            SetGroups(e.Column)
        End If

    End Sub

    Private Sub myListView_ColumnClick(ByVal sender As Object, ByVal e As ColumnClickEventArgs) Handles myListView.ColumnClick

        If myListView.Sorting = SortOrder.Descending OrElse _
           (isRunningXPOrLater And e.Column <> groupColumn) Then
            myListView.Sorting = SortOrder.Ascending
        Else
            myListView.Sorting = SortOrder.Descending
        End If

        groupColumn = e.Column

        ' 'Vistaが使われてたら新しいグループのソート機能を使用
        If isRunningXPOrLater Then
            SetGroups(e.Column)
        End If

    End Sub

    ''' <summary>
    ''' グループ化
    ''' </summary>
    ''' <param name="column"></param>
    ''' <remarks></remarks>
    Private Sub SetGroups(ByVal column As Integer)
        myListView.Groups.Clear()

        ' Looking up Nothing.Count throws if the column index has no table, as when grouping is
        ' off or the index is out of range.
        Dim groups As Hashtable = groupTables(column)
        Dim groupArray(groups.Count - 1) As ListViewGroup
        groups.Values.CopyTo(groupArray, 0)
        ' The groups are ordered by their header text, following the Sorting value just chosen by
        ' the caller.
        Array.Sort(groupArray, New ListViewGroupSorter(myListView.Sorting))

        myListView.Groups.AddRange(groupArray)

        Dim item As ListViewItem
        Dim subItemText As String

        For Each item In myListView.Items
            If column < item.SubItems.Count Then
                subItemText = item.SubItems(column).Text
            Else
                subItemText = String.Empty
            End If

            ' Column 0 is grouped by its first character, so "Apple" and "Avocado" share group
            ' "A"; other columns use their whole text.
            If (column = 0) AndAlso subItemText.Length > 0 Then
                subItemText = subItemText.Substring(0, 1)
            End If

            ' An item whose key is absent from the table gets Nothing and is left ungrouped.
            item.Group = CType(groups(subItemText), ListViewGroup)
        Next
    End Sub

    Private Function CreateGroupsTable(ByVal column As Integer) As Hashtable
        Dim groups As Hashtable = New Hashtable
        Dim item As ListViewItem
        Dim subItemText As String

        For Each item In myListView.Items
            If column < item.SubItems.Count Then
                subItemText = item.SubItems(column).Text
            Else
                subItemText = String.Empty
            End If

            If (column = 0) AndAlso subItemText.Length > 0 Then
                subItemText = subItemText.Substring(0, 1)
            End If

            ' Items lacking the sub-item are all keyed by the empty string, so they share one
            ' group with a blank header.
            If (Not groups.Contains(subItemText)) Then
                groups.Add(subItemText, New ListViewGroup(subItemText, HorizontalAlignment.Left))
            End If
        Next
        Return groups
    End Function


    ''' <summary>
    ''' Custom Comparer
    ''' </summary>
    ''' <remarks></remarks>
    Private Class ListViewGroupSorter
        Implements System.Collections.IComparer

        Private order As SortOrder

        Public Sub New(ByVal theOrder As SortOrder)
            order = theOrder
        End Sub

        ''' <summary>
        ''' Headers are compared with String.Compare, and the result is negated for any order other
        ''' than Ascending, including None.
        ''' </summary>
        Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements System.Collections.IComparer.Compare

            Dim result As Integer = String.Compare(CType(x, ListViewGroup).Header, CType(y, ListViewGroup).Header)

            If (order = SortOrder.Ascending) Then
                Return result
            Else
                Return -result
            End If
        End Function
    End Class

End Class

''' <summary>
''' Orders ListView items by the text of one sub-item column, for use as a ListView item sorter.
''' </summary>
Public Class ListViewCustomItemSorter
    Implements System.Collections.IComparer

    Private order As SortOrder
    Private _column As Integer

    Public Sub New(ByVal col As Integer, ByVal theOrder As SortOrder)
        order = theOrder
        _column = col
    End Sub

    ''' <summary>
    ''' 2つのアイテムを比較する
    ''' </summary>
    ''' <param name="x"></param>
    ''' <param name="y"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Compare(ByVal x As System.Object, ByVal y As System.Object) As Integer Implements System.Collections.IComparer.Compare

        ' Both items must have a sub-item at _column, or the SubItems indexer throws; the
        ' CoreModules result is returned as is for Ascending and negated otherwise.
        Dim result As Integer = CoreModules.StrCmpLogicalW(CType(x, ListViewItem).SubItems(_column).Text, _
                                                           CType(y, ListViewItem).SubItems(_column).Text)

        ' 昇順の場合はそのまま結果を返す
        ' 降順の場合は、比較を逆にすればいい
        If (order = SortOrder.Ascending) Then
            Return result
        Else
            Return -result
        End If
    End Function
End Class
