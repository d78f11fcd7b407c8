''' <summary>
''' Edits a list that maps old tag names to new ones. On load, the list is read from
''' CurrentTagConvertPath together with BmpList and shown one row per entry: old name, then new
''' name. Clicking a row opens a tag picker over TagList, and the chosen tag replaces both the row's
''' new name and the matching list entry. OK writes the whole list back to the same path, while
''' cancel discards the changes. Callers set CurrentTagConvertPath, BmpList and TagList before
''' showing the form.
''' </summary>
Public Class NetDanbooruTagConvertForm

    Public Property BmpList As List(Of csCore.BitmapInfo)
    Public Property TagList As List(Of csCore.TagInfo)
    Property CurrentTagConvertPath As String

    ''' <summary>
    ''' Edits stay in this list, not the ListView, and it is the only thing OK saves.
    ''' </summary>
    Private TagConvertList As List(Of csCore.TagConvertInfo)

    Private Sub InitForm()
        ListViewSet()
    End Sub

    Private Sub ListViewSet()
        ' The field is assigned nowhere else in this form, so the rows built below come from
        ' whatever this call leaves in TagConvertList.
        csCore.ProjectEdit.LoadTagConvertListInfoWithBmpList(CurrentTagConvertPath, TagConvertList, BmpList)

        Me.lsvTAGSETS.Items.Clear()
        For Each i As csCore.TagConvertInfo In TagConvertList
            Dim li As New ListViewItem(i.OldTagName)
            li.SubItems.Add(i.NewTagName)
            Me.lsvTAGSETS.Items.Add(li)
        Next
    End Sub

    Private Sub Form_Load(sender As Object, e As EventArgs) Handles Me.Load
        InitForm()
    End Sub

    Private Sub cmdOK_Click(sender As Object, e As EventArgs) Handles cmdOK.Click
        csCore.ProjectEdit.WriteTagConvertListInfo(CurrentTagConvertPath, TagConvertList)

        DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub cmdCANCEL_Click(sender As Object, e As EventArgs) Handles cmdCANCEL.Click
        DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub lsvTAGSETS_MouseClick(sender As Object, e As MouseEventArgs) Handles lsvTAGSETS.MouseClick
        Dim li As ListViewItem = Me.lsvTAGSETS.GetItemAt(e.X, e.Y)
        If IsNothing(li) Then Exit Sub

        Dim lsi As ListViewItem.ListViewSubItem = li.GetSubItemAt(e.X, e.Y)
        ' Any cell of the row works, because the picker always edits column 1, the new name.
        If IsNothing(lsi) Then Exit Sub

        Dim iSub As Integer = li.SubItems.IndexOf(lsi)

        Using frm As New csCore.Forms.TagSelectForm
            With frm
                .TagList = Me.TagList
                .ListVisibleOnly = False
                .isInput = True

                ' The picker opens on the row's current new name.
                .Value = li.SubItems(1).Text

                If .ShowDialog = DialogResult.OK Then
                    li.SubItems(1).Text = .TagName

                    '変換データも更新する
                    If TagConvertList.Count = 0 Then Exit Sub
                    Dim i As Integer = 0
                    ' The scan starts at the first entry and updates only the first entry whose
                    ' OldTagName matches the row's text in column 0.
                    For j As Integer = i To TagConvertList.Count - 1
                        Dim tc As csCore.TagConvertInfo = TagConvertList(j)
                        If li.Text = tc.OldTagName Then
                            tc.NewTagName = .TagName '置き換え
                            ' Assigning tc back keeps the change if TagConvertInfo is a structure,
                            ' in which case tc is only a copy.
                            TagConvertList(j) = tc
                            Exit For
                        End If
                    Next

                End If

            End With
        End Using


    End Sub

End Class
