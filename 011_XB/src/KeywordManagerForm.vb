' A dialog for viewing a list of keywords and switching each keyword's library and list visibility
' on or off. The caller assigns KeywordList before showing the form. On load, and whenever the
' filter text changes, AddKeywords rebuilds the ListView from that list. Each row's Tag holds its
' index in the list, so cell clicks and the four bulk buttons can write changes straight back into
' the caller's list.
Imports csCore
Imports csCore.Forms
Public Class KeywordManagerForm
    Inherits csDialogBaseForm

    ''' <summary>
    ''' Must be set before the form loads; AddKeywords reads its Count without a null check.
    ''' </summary>
    Private c_KeywordList As List(Of KeywordInfo)
    Public Property KeywordList() As List(Of KeywordInfo)
        Get
            Return c_KeywordList
        End Get
        Set(ByVal value As List(Of KeywordInfo))
            c_KeywordList = value
        End Set
    End Property

    ''' <summary>
    ''' Runs on load with an empty filter, so every countable keyword is shown.
    ''' </summary>
    Private Sub InitForm()
        txtFILTER_NAME.Text = ""
        AddKeywords(txtFILTER_NAME.Text)
        txtFILTER_NAME.Select()
    End Sub

    ''' <summary>
    ''' N counts entries that have a non-empty Value and a non-zero Count, whether or not they match
    ''' the filter; j counts only the rows actually shown. With 10 such entries and 3 matches, the
    ''' title reads "3 / 10".
    ''' </summary>
    Private Sub AddKeywords(FilterName As String)
        Dim srcNAME As String
        Dim i As Integer
        Dim j As Integer
        j = 0
        Dim N As Integer = 0
        Dim itmX As ListViewItem
        Dim itmA As New List(Of ListViewItem)
        Dim KeywordInfo As KeywordInfo

        FilterName = CoreModules.ConvFilterValue(FilterName)
        ' Clear removes the columns as well as the items, so the columns are added again on every
        ' rebuild.
        lsvKeyword.Clear()
        lsvKeyword.Columns.Add("キーワード", 348, HorizontalAlignment.Center)
        lsvKeyword.Columns.Add("設定数", 120, HorizontalAlignment.Center)
        lsvKeyword.Columns.Add("ライブラリに表示", 85, HorizontalAlignment.Center)
        lsvKeyword.Columns.Add("リストに表示", 85, HorizontalAlignment.Center)

        If KeywordList.Count = 0 Then

        Else
            For i = 0 To KeywordList.Count - 1
                KeywordInfo = KeywordList(i)
                If Len(KeywordInfo.Value) = 0 Then

                ElseIf KeywordInfo.Count = 0 Then

                Else
                    N = N + 1

                    srcNAME = CoreModules.ConvDataValue(KeywordInfo.Value)
                    ' The filter is wrapped in wildcards for the Like operator, so an empty filter
                    ' becomes "**" and matches every name.
                    If srcNAME Like "*" & FilterName & "*" Then
                        itmX = New ListViewItem(KeywordInfo.Value)
                        ' The list index is kept rather than the row position, because filtering
                        ' and the skipped entries make the two differ.
                        itmX.Tag = i
                        itmX.SubItems.Add(Format(KeywordInfo.Count, "#,##0"))
                        If KeywordInfo.LibraryVisible Then
                            itmX.SubItems.Add("表示")
                        Else
                            itmX.SubItems.Add("非表示")
                        End If
                        If KeywordInfo.ListVisible Then
                            itmX.SubItems.Add("表示")
                        Else
                            itmX.SubItems.Add("非表示")
                        End If

                        itmA.Add(itmX)
                        j = j + 1
                    End If

                End If
            Next
        End If

        ' Rows are gathered first and then added in one call rather than one at a time.
        lsvKeyword.Items.AddRange(itmA.ToArray)

        Me.Text = "キーワードの管理　　(キーワード数: " & Format(j, "#,##0") & " / " & Format(N, "#,##0") & " )"

    End Sub

    Private Sub Form_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
        InitForm()
    End Sub

    Private Sub cmdCLOSE_Click(sender As System.Object, e As System.EventArgs) Handles cmdCLOSE.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Only clicks on the third or fourth column (index 2 or 3) change anything; clicks on the
    ''' keyword or count cells are ignored.
    ''' </summary>
    Private Sub lsvKeyword_MouseClick(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles lsvKeyword.MouseClick
        Dim itmX As ListViewItem = lsvKeyword.GetItemAt(e.X, e.Y)
        Dim subX As ListViewItem.ListViewSubItem
        If IsNothing(itmX) Then Exit Sub
        subX = itmX.GetSubItemAt(e.X, e.Y)
        If IsNothing(subX) Then Exit Sub

        'タグ:
        'インデックス

        Dim myA As KeywordInfo
        ' The new state is the opposite of the cell's current text, and the matching flag in
        ' KeywordList is set to agree with it.
        Select Case itmX.SubItems.IndexOf(subX)
            Case 2  'ライブラリに表示
                ' Reads the entry at the index held in Tag, changes it and stores it back at that
                ' index, so the caller's list holds the new value.
                myA = KeywordList(itmX.Tag)
                If subX.Text = "表示" Then
                    subX.Text = "非表示"
                    myA.LibraryVisible = False
                Else
                    subX.Text = "表示"
                    myA.LibraryVisible = True
                End If
                KeywordList(itmX.Tag) = myA

            Case 3   'リストに表示
                myA = KeywordList(itmX.Tag)
                If subX.Text = "表示" Then
                    subX.Text = "非表示"
                    myA.ListVisible = False
                Else
                    subX.Text = "表示"
                    myA.ListVisible = True
                End If
                KeywordList(itmX.Tag) = myA

        End Select

    End Sub

    ''' <summary>
    ''' Affects only the rows currently shown, so keywords hidden by the filter, or skipped for an
    ''' empty value or a zero count, keep their settings.
    ''' </summary>
    Private Sub AllOparateLibraryShow()
        Dim bx As KeywordInfo
        For Each itmX As ListViewItem In lsvKeyword.Items
            itmX.SubItems.Item(2).Text = "表示"
            bx = KeywordList(itmX.Tag)
            bx.LibraryVisible = True
            KeywordList(itmX.Tag) = bx
        Next
    End Sub

    ''' <summary>
    ''' Like AllOparateLibraryShow, this touches only the filtered rows and sets their library
    ''' column to hidden.
    ''' </summary>
    Private Sub AllOparateLibraryHide()
        Dim bx As KeywordInfo
        For Each itmX As ListViewItem In lsvKeyword.Items
            itmX.SubItems.Item(2).Text = "非表示"
            bx = KeywordList(itmX.Tag)
            bx.LibraryVisible = False
            KeywordList(itmX.Tag) = bx
        Next
    End Sub

    ''' <summary>
    ''' Same pattern, but on the list column (sub-item 3) and the ListVisible flag.
    ''' </summary>
    Private Sub AllOparateListShow()
        Dim bx As KeywordInfo
        For Each itmX As ListViewItem In lsvKeyword.Items
            itmX.SubItems.Item(3).Text = "表示"
            bx = KeywordList(itmX.Tag)
            bx.ListVisible = True
            KeywordList(itmX.Tag) = bx
        Next
    End Sub

    Private Sub AllOparateListHide()
        Dim bx As KeywordInfo
        For Each itmX As ListViewItem In lsvKeyword.Items
            itmX.SubItems.Item(3).Text = "非表示"
            bx = KeywordList(itmX.Tag)
            bx.ListVisible = False
            KeywordList(itmX.Tag) = bx
        Next
    End Sub

    Private Sub cmdALLOPARATE_LIBRARY_SHOW_Click(sender As System.Object, e As System.EventArgs) Handles cmdALLOPARATE_LIBRARY_SHOW.Click
        AllOparateLibraryShow()
    End Sub

    Private Sub cmdALLOPARATE_LIBRARY_HIDE_Click(sender As System.Object, e As System.EventArgs) Handles cmdALLOPARATE_LIBRARY_HIDE.Click
        AllOparateLibraryHide()
    End Sub

    Private Sub cmdALLOPARATE_LIST_SHOW_Click(sender As System.Object, e As System.EventArgs) Handles cmdALLOPARATE_LIST_SHOW.Click
        AllOparateListShow()
    End Sub

    Private Sub cmdALLOPARATE_LIST_HIDE_Click(sender As System.Object, e As System.EventArgs) Handles cmdALLOPARATE_LIST_HIDE.Click
        AllOparateListHide()
    End Sub

    ''' <summary>
    ''' Each keystroke rebuilds the whole view, so toggles already made stay in KeywordList and show
    ''' again through the rebuilt rows.
    ''' </summary>
    Private Sub txtFILTER_NAME_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtFILTER_NAME.TextChanged
        AddKeywords(txtFILTER_NAME.Text)
    End Sub

    Private Sub txtFILTER_NAME_CLEAR_Click(sender As System.Object, e As System.EventArgs) Handles txtFILTER_NAME_CLEAR.Click
        txtFILTER_NAME.Text = ""
        AddKeywords(txtFILTER_NAME.Text)
    End Sub
End Class
