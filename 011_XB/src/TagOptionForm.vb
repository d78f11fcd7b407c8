' Edits one tag, chosen by TagID, from the TagList that the caller supplies, and offers the groups
' in TagGroupList as choices. On load, InitForm fills the group combo and clears and disables the
' fields, then DispTagInfo finds the matching tag, shows its values and link names, and enables
' editing. Only cmdCLOSE calls TagUpd, which copies the fields back into the matching entry and
' rebuilds its links from the list box, then returns OK. Callers must set TagGroupList, TagList
' and TagID before showing the form.
Imports csCore

Public Class TagOptionForm
    Private ItemSorter As AlbumListViewItemSorter               'リストビュー用ソータ
    Private c_TagGroupList As List(Of TagGroupInfo)          'タググループ
    Private c_TagList As List(Of TagInfo)                    'タグ
    Private c_LibraryPath As String                             'LIBRARYパス　作業フォルダ
    ''' <summary>
    ''' Key of the tag being edited; DispTagInfo and TagUpd both compare it with TagInfo.TagID.
    ''' </summary>
    Private c_TagID As String

    Public Property TagGroupList() As List(Of TagGroupInfo)
        Get
            Return c_TagGroupList
        End Get
        Set(ByVal Value As List(Of TagGroupInfo))
            c_TagGroupList = Value
        End Set
    End Property
    Public Property TagList() As List(Of TagInfo)
        Get
            Return c_TagList
        End Get
        Set(ByVal Value As List(Of TagInfo))
            c_TagList = Value
        End Set
    End Property
    '// 各種プロパティ
    ''' <summary>
    ''' ライブラリパス
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property LibraryPath() As String
        Get
            Return c_LibraryPath
        End Get
        Set(ByVal Value As String)
            c_LibraryPath = Value
        End Set
    End Property
    ''' <summary>
    ''' タグID
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property TagID() As String
        Get
            Return c_TagID
        End Get
        Set(ByVal Value As String)
            c_TagID = Value
        End Set
    End Property
    'フォーム初期化
    Private Sub InitForm()

        Me.cobALBUMGROUP_UPD.Items.Clear()
        Dim grp As TagGroupInfo
        '選択初期化
        For Each grp In Me.TagGroupList
            Call Me.cobALBUMGROUP_UPD.Items.Add(grp.Name)
        Next
        ' Needs at least one group, because setting index 0 on an empty combo throws.
        Me.cobALBUMGROUP_UPD.SelectedIndex = 0
        '各項目初期化
        Me.txtALBUMNAME_UPD.Text = ""
        Me.txtALBUMKANA_UPD.Text = ""
        Me.txtALBUMMEMO_UPD.Text = ""
        Me.txtSEL_ALBUMID.Text = ""
        '項目無効化
        Me.txtALBUMNAME_UPD.Enabled = False
        Me.cobALBUMGROUP_UPD.Enabled = False
        Me.txtALBUMKANA_UPD.Enabled = False
        Me.txtALBUMMEMO_UPD.Enabled = False
        Me.lstTAGLINK.Items.Clear()
        Me.cmdLINKTAG_ADD.Enabled = False
        Me.cmdLINKTAG_DEL.Enabled = False
        'ボタン無効化
        Me.cmdCLOSE.Enabled = False
        Call DispTagInfo()
        Me.cobALBUMGROUP_UPD.Select()
    End Sub

    Private Sub DispTagInfo()
        Dim f_TagInfo As TagInfo
        Dim f_TagGrpInfo As TagGroupInfo
        For Each f_TagInfo In Me.TagList
            ' The first tag with a matching ID is used, because Exit For ends the search.
            If f_TagInfo.TagID = Me.TagID Then
                Me.txtALBUMNAME_UPD.Text = f_TagInfo.TagName
                Me.txtALBUMKANA_UPD.Text = f_TagInfo.KanaName
                Me.txtALBUMMEMO_UPD.Text = f_TagInfo.Memo
                For Each f_TagGrpInfo In Me.TagGroupList
                    If f_TagGrpInfo.ID = f_TagInfo.GroupID Then
                        ' If no group has this GroupID, the combo keeps the first group that
                        ' InitForm selected.
                        Me.cobALBUMGROUP_UPD.Text = f_TagGrpInfo.Name
                        Exit For
                    End If
                Next
                Me.lstTAGLINK.Items.Clear()
                If f_TagInfo.LinkTag.Count <> 0 Then
                    For i = 0 To f_TagInfo.LinkTag.Count - 1
                        Me.lstTAGLINK.Items.Add(f_TagInfo.LinkTag(i).TagName)
                    Next
                End If
                ' The name stays read-only, so TagUpd writes back the name shown here.
                Me.txtALBUMNAME_UPD.Enabled = False
                Me.cobALBUMGROUP_UPD.Enabled = True
                Me.txtALBUMKANA_UPD.Enabled = True
                Me.txtALBUMMEMO_UPD.Enabled = True
                Me.cmdLINKTAG_ADD.Enabled = True
                ' Delete is enabled only after a link is selected (see
                ' lstTAGLINK_SelectedIndexChanged).
                Me.cmdLINKTAG_DEL.Enabled = False
                Me.cmdCLOSE.Enabled = True
                Exit For
            End If
        Next

    End Sub

    'タグ更新
    Private Sub TagUpd()
        Dim i As Integer
        Dim f_TagInfo As TagInfo
        Dim f_TagGrpInfo As TagGroupInfo
        Dim f_LinkTag As TagInfo
        For i = 0 To TagList.Count - 1
            f_TagInfo = Me.TagList(i)
            If f_TagInfo.TagID = Me.TagID Then
                f_TagInfo.TagName = Me.txtALBUMNAME_UPD.Text
                f_TagInfo.KanaName = Me.txtALBUMKANA_UPD.Text

                f_TagInfo.Memo = Me.txtALBUMMEMO_UPD.Text

                For Each f_TagGrpInfo In Me.TagGroupList
                    ' The group is matched by display name, so with duplicate names the first
                    ' wins. If no name matches, GroupID keeps its old value.
                    If f_TagGrpInfo.Name = Me.cobALBUMGROUP_UPD.Text Then
                        f_TagInfo.GroupID = f_TagGrpInfo.ID
                        Exit For
                    End If
                Next
                'リンクタグ
                f_TagInfo.LinkTag.Clear()
                If Me.lstTAGLINK.Items.Count <> 0 Then
                    For j = 0 To Me.lstTAGLINK.Items.Count - 1
                        f_LinkTag = New TagInfo
                        f_LinkTag.TagName = CStr(Me.lstTAGLINK.Items(j))
                        f_TagInfo.LinkTag.Add(f_LinkTag)
                    Next
                End If
                ' Stores the edited entry back in the list, which matters if TagInfo is a value
                ' type; for a class it reassigns the same object.
                Me.TagList(i) = f_TagInfo
                Exit For
            End If
        Next i
    End Sub

    Private Sub Form_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '各種初期化
        Call Me.InitForm()
    End Sub

    Private Sub cmdCLOSE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCLOSE.Click
        ' The list is updated before OK is set, so a caller that reads TagList after an OK result
        ' sees the edits.
        Call Me.TagUpd()
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub lstTAGLINK_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstTAGLINK.SelectedIndexChanged
        Me.cmdLINKTAG_DEL.Enabled = True
    End Sub

    Private Sub cmdLINKTAG_ADD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLINKTAG_ADD.Click
        Dim TagSelect As New csCore.Forms.TagSelectForm

        ' Passes this form's own list reference, not a copy.
        TagSelect.TagList = TagList
        TagSelect.ListVisibleOnly = False
        TagSelect.isInput = True
        If TagSelect.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' Compares by the name string, so a tag already linked is not added twice.
            If Me.lstTAGLINK.Items.Contains(TagSelect.TagName) = False Then
                Call Me.lstTAGLINK.Items.Add(TagSelect.TagName)
            End If
        End If
        TagSelect.Dispose()
    End Sub

    Private Sub cmdLINKTAG_DEL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLINKTAG_DEL.Click
        If Me.lstTAGLINK.SelectedItems.Count <> 0 Then
            ' Removes only the item at SelectedIndex.
            Call Me.lstTAGLINK.Items.RemoveAt(Me.lstTAGLINK.SelectedIndex)
        End If
        ' Disabled again because the removal leaves nothing selected.
        Me.cmdLINKTAG_DEL.Enabled = False
    End Sub

    Private Sub mnuFILE_END_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Closes without calling TagUpd or setting OK, so edits are not written back.
        Me.Close()
    End Sub
End Class
