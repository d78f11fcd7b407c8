' Dialog for managing a shared list of album groups through a combo box. The owner sets
' DataFolderPath and AlbumGroupList before showing it, since loading reads the list's Count. On
' load the list is sorted in natural name order and copied into the combo, so combo index i always
' names list entry i. Add, rename and delete change the caller's list object in place, rebuild or
' trim the combo, set the Update flag and disable Cancel. AlbumGroupItemSorter supplies that
' ordering.
Imports csCore.Forms
Imports csCore

Public Class AlbumGroupManagerForm
    Inherits csDialogBaseForm
    ''' <summary>
    ''' ソートクラス
    ''' </summary>
    Private ItemSorter As AlbumGroupItemSorter

    ''' <summary>
    ''' 何かしらの更新が行われた場合 true
    ''' </summary>
    Private c_Update As Boolean
    ''' <summary>
    ''' 何かしらの更新が行われた場合 true
    ''' </summary>
    Public ReadOnly Property Update() As Boolean
        Get
            Return c_Update
        End Get
    End Property

    ''' <summary>
    ''' データフォルダパス
    ''' </summary>
    Private c_DataFolderPath As String

    ''' <summary>
    ''' データフォルダパス
    ''' </summary>
    Public Property DataFolderPath() As String
        Get
            Return c_DataFolderPath
        End Get
        Set(ByVal Value As String)
            c_DataFolderPath = Value
        End Set
    End Property


    ''' <summary>
    ''' アルバムグループリスト
    ''' </summary>
    Private c_AlbumGroupList As List(Of AlbumGroupInfo)

    ''' <summary>
    ''' アルバムグループリスト
    ''' </summary>
    Public Property AlbumGroupList() As List(Of AlbumGroupInfo)
        Get
            Return c_AlbumGroupList
        End Get
        Set(ByVal Value As List(Of AlbumGroupInfo))
            c_AlbumGroupList = Value
        End Set
    End Property
    ''' <summary>
    ''' フォームを初期化します
    ''' </summary>
    Private Sub InitForm()
        ' Clearing the flag here means Update reflects only edits made in this session of the
        ' dialog.
        c_Update = False

        cobALBUMGROUP.Items.Clear()
        ' With an empty list the combo stays empty and nothing is selected.
        If AlbumGroupList.Count <> 0 Then
            ItemSorter = New AlbumGroupItemSorter
            Call AlbumGroupList.Sort(ItemSorter)

            For i = 0 To AlbumGroupList.Count - 1
                cobALBUMGROUP.Items.Add(AlbumGroupList(i).Name)
            Next
        End If

        ' Selecting the first entry gives the delete and rename handlers a valid SelectedIndex to
        ' start from.
        If cobALBUMGROUP.Items.Count <> 0 Then cobALBUMGROUP.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' フォームロード時に呼び出されるメソッド
    ''' </summary>
    ''' <param name="sender">イベントの発生源</param>
    ''' <param name="e">イベント データを格納している EventArgs</param>
    Private Sub Form_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call InitForm()
    End Sub
    ''' <summary>
    ''' OKボタンクリック時に呼び出されるメソッド
    ''' </summary>
    ''' <param name="sender">イベントの発生源</param>
    ''' <param name="e">イベント データを格納している EventArgs</param>
    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
    ''' <summary>
    ''' Cancelボタンクリック時に呼び出されるメソッド
    ''' </summary>
    ''' <param name="sender">イベントの発生源</param>
    ''' <param name="e">イベント データを格納している EventArgs</param>
    Private Sub cmdCANCEL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCANCEL.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    ''' <summary>
    ''' 新規アルバムグループ追加ボタンクリック時に呼び出されるメソッド
    ''' </summary>
    ''' <param name="sender">イベントの発生源</param>
    ''' <param name="e">イベント データを格納している EventArgs</param>
    Private Sub cmdALBUMGROUP_ADD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdALBUMGROUP_ADD.Click
        Dim f As New AlbumGroupCreateForm

        ' Mode "1" asks the creation dialog for a new name, and it receives the list, presumably
        ' to check the name against existing groups.
        f.SyoriFlg = "1"
        f.AlbumGroupList = AlbumGroupList
        If f.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            Dim Wk As AlbumGroupInfo

            Wk = New AlbumGroupInfo
            ' The ID is the current local time to the second, formatted with dots between year,
            ' month, day, hour, minute and second.
            Wk.ID = Format(Now, "yyyy.MM.dd.HH.mm.ss")
            Wk.Name = f.AlbumGroupName
            Call AlbumGroupList.Add(Wk)
            ItemSorter = New AlbumGroupItemSorter
            ' The list is re-sorted and the combo rebuilt from it so that combo positions keep
            ' matching list positions for later delete and rename calls.
            Call AlbumGroupList.Sort(ItemSorter)

            cobALBUMGROUP.Items.Clear()
            For Each Info As AlbumGroupInfo In AlbumGroupList
                cobALBUMGROUP.Items.Add(Info.Name)
            Next
            cobALBUMGROUP.Text = Wk.Name
            ' The edits have already gone into the caller's list, so cancelling could no longer
            ' undo them; only OK remains.
            cmdCANCEL.Enabled = False
            c_Update = True
        End If
    End Sub
    ''' <summary>
    ''' アルバムグループ削除ボタンクリック時に呼び出されるメソッド
    ''' </summary>
    ''' <param name="sender">イベントの発生源</param>
    ''' <param name="e">イベント データを格納している EventArgs</param>
    Private Sub cmdALBUMGROUP_DEL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdALBUMGROUP_DEL.Click
        Dim AlbumgroupIndex As Integer
        Dim Info As AlbumGroupInfo

        AlbumgroupIndex = cobALBUMGROUP.SelectedIndex
        ' Entries with ID "none" are system groups and are refused before any confirmation prompt.
        If AlbumGroupList(AlbumgroupIndex).ID = "none" Then
            MsgBox("システムアルバムグループは削除できません")
            Exit Sub
        End If
        If MsgBox("選択されているアルバムグループ【" & cobALBUMGROUP.Text & "】を削除します" & vbCrLf & "よろしいですか？" & vbCrLf & _
                  vbCrLf & _
                  "※この操作は取り消せません" _
           , vbOKCancel + vbDefaultButton2) = vbCancel Then
            Exit Sub
        End If

        Info = AlbumGroupList.Item(AlbumgroupIndex)
        Call AlbumGroupList.Remove(Info)
        Info = Nothing
        ' Removing the same index from both the list and the combo keeps the two aligned without a
        ' re-sort, since removal does not change the remaining order.
        Call cobALBUMGROUP.Items.RemoveAt(AlbumgroupIndex)

        cobALBUMGROUP.SelectedIndex = 0
        cmdCANCEL.Enabled = False
        c_Update = True
    End Sub
    ''' <summary>
    ''' アルバムグループ名前の変更ボタンクリック時に呼び出されるメソッド
    ''' </summary>
    ''' <param name="sender">イベントの発生源</param>
    ''' <param name="e">イベント データを格納している EventArgs</param>
    Private Sub cmdALBUMGROUP_RENAME_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdALBUMGROUP_RENAME.Click
        Dim AlbumgroupIndex As Integer
        AlbumgroupIndex = cobALBUMGROUP.SelectedIndex
        If AlbumGroupList(AlbumgroupIndex).ID = "none" Then
            MsgBox("システムアルバムグループは変更できません")
            Exit Sub
        End If

        Dim f As New AlbumGroupCreateForm

        ' Mode "2" opens the same dialog for renaming, prefilled with the current name.
        f.SyoriFlg = "2"
        f.AlbumGroupList = AlbumGroupList
        f.AlbumGroupName = AlbumGroupList(cobALBUMGROUP.SelectedIndex).Name
        If f.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            Dim Info As AlbumGroupInfo

            Info = AlbumGroupList(cobALBUMGROUP.SelectedIndex)
            Info.Name = f.AlbumGroupName
            ' Writing the entry back at the same index keeps the list correct even if
            ' AlbumGroupInfo is a value type, where Info would be a copy.
            AlbumGroupList(cobALBUMGROUP.SelectedIndex) = Info

            ItemSorter = New AlbumGroupItemSorter
            Call AlbumGroupList.Sort(ItemSorter)

            cobALBUMGROUP.Items.Clear()
            For Each Wk As AlbumGroupInfo In AlbumGroupList
                cobALBUMGROUP.Items.Add(Wk.Name)
            Next
            ' The new name is looked up after the re-sort, because the renamed group may have
            ' moved to another position.
            cobALBUMGROUP.Text = Info.Name
            cmdCANCEL.Enabled = False
            c_Update = True
        End If
    End Sub
End Class

''' <summary>
''' アルバムグループの並び順を設定するコンパレータクラス
''' </summary>
Public Class AlbumGroupItemSorter
    Implements IComparer(Of AlbumGroupInfo)

    ''' <param name="x">比較対象1</param>
    ''' <param name="y">比較対象2</param>
    ''' <returns>
    ''' x　＜　y の場合、戻り値はゼロより小さくなります。
    ''' x　＝　y の場合、戻り値はゼロになります。
    ''' x　＞　y の場合、戻り値はゼロより大きくなります。
    ''' </returns>
    Public Function Compare(ByVal x As AlbumGroupInfo, ByVal y As AlbumGroupInfo) As Integer Implements System.Collections.Generic.IComparer(Of AlbumGroupInfo).Compare
        Dim nRet As Integer

        ' StrCmpLogicalW compares numbers inside names by value and ignores case, so "Group2"
        ' sorts before "Group10", whereas an ordinal comparison would put "Group10" first.
        nRet = StrCmpLogicalW(x.Name, y.Name)

        Return nRet
    End Function
End Class
