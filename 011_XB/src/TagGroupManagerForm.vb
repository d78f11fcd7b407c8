' Lets the user add, delete and rename tag groups in a list the caller supplies, showing their
' names in the cobTAGGROUP combo box. The list is kept sorted by name with TagGroupItemSorter, and
' the combo is refilled from it, so a combo index is also an index into TagGroupList. Edits change
' the caller's list object directly rather than a copy. That is why Cancel is disabled after the
' first change: closing with Cancel could not undo them.
Option Explicit On
Option Strict On

Public Class TagGroupManagerForm
    Inherits csCore.Forms.csDialogBaseForm

#Region "メンバー"
    Private ItemSorter As TagGroupItemSorter

    ''' <summary>
    ''' Reset to False each time the form loads and exposed read-only through Update.
    ''' </summary>
    Private c_Update As Boolean
    Private c_DataFolderPath As String
    ''' <summary>
    ''' Must be set before the form is shown, because InitForm reads Count on it straight away. The
    ''' add and rename dialogs receive this same list object.
    ''' </summary>
    Private c_TagGroupList As List(Of csCore.TagGroupInfo)

#End Region

#Region "プロパティ"
    Public ReadOnly Property Update() As Boolean
        Get
            Return c_Update
        End Get
    End Property
    Public Property DataFolderPath() As String
        Get
            Return c_DataFolderPath
        End Get
        Set(ByVal value As String)
            c_DataFolderPath = value
        End Set
    End Property
    Public Property TagGroupList() As List(Of csCore.TagGroupInfo)
        Get
            Return c_TagGroupList
        End Get
        Set(ByVal value As List(Of csCore.TagGroupInfo))
            c_TagGroupList = value
        End Set
    End Property
#End Region

#Region "フォーム内関数"
    Private Sub InitForm()

        '更新フラグ初期化
        c_Update = False

        ' Sorts the list first and then fills the combo in that order, so position i in the combo
        ' names TagGroupList(i).
        Me.cobTAGGROUP.Items.Clear()
        If TagGroupList.Count <> 0 Then

            'ソート
            Me.ItemSorter = New TagGroupItemSorter
            Me.TagGroupList.Sort(Me.ItemSorter)

            For ii As Integer = 0 To TagGroupList.Count - 1
                cobTAGGROUP.Items.Add(TagGroupList(ii).Name)
            Next ii

        End If

        ' An empty list leaves nothing selected, since setting index 0 on an empty combo would
        ' fail.
        If Me.cobTAGGROUP.Items.Count <> 0 Then
            Me.cobTAGGROUP.SelectedIndex = 0
        End If

    End Sub
#End Region

#Region "フォームイベント"
    Private Sub Form_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        '初期化
        InitForm()

    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click

        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    Private Sub cmdCANCEL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCANCEL.Click

        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub

    Private Sub cmdALBUMGROUP_ADD_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdALBUMGROUP_ADD.Click

        Dim frmTagGroupCreate As New TagGroupCreateForm
        ' Passes flag "1" for add; the rename handler passes "2" for the same dialog.
        frmTagGroupCreate.SyoriFlg = "1"
        frmTagGroupCreate.TagGroupList = Me.TagGroupList
        If frmTagGroupCreate.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            'OK なら作成

            Dim NewItem As New csCore.TagGroupInfo

            'ユニークキー
            NewItem.ID = Format(Now, "yyyy.MM.dd.HH.mm.ss")

            ' Rebuilding the whole combo after the sort keeps its order matching the list, and
            ' setting Text then selects the new name wherever it landed.
            NewItem.Name = frmTagGroupCreate.TagGroupName
            TagGroupList.Add(NewItem)
            Me.ItemSorter = New TagGroupItemSorter()
            Me.TagGroupList.Sort(Me.ItemSorter)

            '再読込
            Me.cobTAGGROUP.Items.Clear()
            Dim TagGroupInfo As csCore.TagGroupInfo
            For Each TagGroupInfo In TagGroupList
                cobTAGGROUP.Items.Add(TagGroupInfo.Name)
            Next TagGroupInfo

            '作成したものを選択
            Me.cobTAGGROUP.Text = NewItem.Name
            'キャンセル不可
            Me.cmdCANCEL.Enabled = False

        End If

    End Sub

    Private Sub cmdALBUMGROUP_DEL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdALBUMGROUP_DEL.Click

        Dim selUnitIndex As Integer = Me.cobTAGGROUP.SelectedIndex
        ' Groups whose ID is "none" count as system groups and are never removed.
        If TagGroupList(selUnitIndex).ID = "none" Then
            MsgBox("システムタググループは削除できません")
            Exit Sub
        End If

        ' DefaultButton2 makes Cancel the default, so pressing Enter does not delete.
        If (MsgBox(("選択されているタググループ【" & Me.cobTAGGROUP.Text & "】を削除します" & ControlChars.CrLf & "よろしいですか？" & ControlChars.CrLf & ControlChars.CrLf & "※この操作は取り消せません"), MsgBoxStyle.OkCancel Or MsgBoxStyle.DefaultButton2)) = MsgBoxResult.Cancel Then Exit Sub


        Dim DeleteUnit As csCore.TagGroupInfo = Me.TagGroupList(selUnitIndex)
        ' The same index is removed from the list and from the combo. Both stay aligned without a
        ' resort, because removing an item keeps the rest in order.
        Me.TagGroupList.Remove(DeleteUnit)

        '選択も削除
        DeleteUnit = Nothing

        '再読込
        Me.cobTAGGROUP.Items.RemoveAt(selUnitIndex)

        'スタートアップタググループ選択
        Me.cobTAGGROUP.SelectedIndex = 0

        'キャンセル不可
        Me.cmdCANCEL.Enabled = False

    End Sub

    Private Sub cmdALBUMGROUP_RENAME_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdALBUMGROUP_RENAME.Click

        Dim selUnitIndex As Integer = Me.cobTAGGROUP.SelectedIndex
        ' System groups are protected from renaming by the same "none" ID check used for deletion.
        If TagGroupList(selUnitIndex).ID = "none" Then
            MsgBox("システムタググループは変更できません")
            Exit Sub
        End If

        Dim frmTagGroupCreate As New TagGroupCreateForm
        frmTagGroupCreate.SyoriFlg = "2"
        frmTagGroupCreate.TagGroupList = Me.TagGroupList
        ' The dialog opens with the current name filled in.
        frmTagGroupCreate.TagGroupName = TagGroupList(Me.cobTAGGROUP.SelectedIndex).Name
        If frmTagGroupCreate.ShowDialog = System.Windows.Forms.DialogResult.OK Then

            Dim WorkItem As csCore.TagGroupInfo = TagGroupList(Me.cobTAGGROUP.SelectedIndex)
            ' The item is written back into the list so the rename takes effect whether
            ' TagGroupInfo is a class or a structure.
            WorkItem.Name = frmTagGroupCreate.TagGroupName

            '名前変更
            TagGroupList(Me.cobTAGGROUP.SelectedIndex) = WorkItem

            'ソート
            Me.ItemSorter = New TagGroupItemSorter()
            ' A new name can move the item, so the list is sorted again and the combo is rebuilt
            ' to keep indexes aligned.
            Me.TagGroupList.Sort(Me.ItemSorter)

            '再読込
            Me.cobTAGGROUP.Items.Clear()
            Dim AlbumGroupInfo As csCore.TagGroupInfo
            For Each AlbumGroupInfo In TagGroupList
                cobTAGGROUP.Items.Add(AlbumGroupInfo.Name)
            Next AlbumGroupInfo

            '変更したものを選択
            Me.cobTAGGROUP.Text = WorkItem.Name
            'キャンセル不可
            Me.cmdCANCEL.Enabled = False

        End If

    End Sub
#End Region

End Class

Public Class TagGroupItemSorter
    Implements System.Collections.Generic.IComparer(Of csCore.TagGroupInfo)

    Public Function Compare(ByVal x As csCore.TagGroupInfo, ByVal y As csCore.TagGroupInfo) As Integer Implements System.Collections.Generic.IComparer(Of csCore.TagGroupInfo).Compare

        ' Orders groups by Name alone. A negative result puts x before y, and IDs play no part.
        Dim RC As Integer = csCore.CoreModules.StrCmpLogicalW(x.Name, y.Name)
        Return RC

    End Function

End Class
