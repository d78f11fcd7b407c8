' This dialog lets the user pick, create, copy, rename and delete tag keymaps, and change which
' tag each key inserts. The keymap list is sorted by name and shown in a combo box. The key
' bindings of the loaded keymap (GlobalResource.TagKeymapTypeList) are shown in a list view.
' Actions that switch keymaps all follow one order: set CurrentFilePath, write it to the project
' config, reload that file, refresh the list view, then give focus back to the owner's view board.
' TagKeymapList, TagList, the paths and OwnerForm must be set before the form loads, because
' loading reads them at once.
Imports csCore
Imports csCore.Forms
Imports System.Windows.Forms

''' <summary>
''' TagKeymapItemSorter
''' </summary>
Public Class TagKeymapItemSorter
    Implements IComparer(Of TagKeymapInfo)

    Public Sub New()
    End Sub

    ''' <summary>
    ''' TagKeymapItemSorter
    ''' </summary>
    Public Function Compare(ByVal x As TagKeymapInfo, ByVal y As TagKeymapInfo) _
        As Integer Implements System.Collections.Generic.IComparer(Of TagKeymapInfo).Compare

        ' The whole ordering is handed to CoreModules.StrCmpLogicalW on the Name values, and
        ' neither argument is checked for Nothing.
        Return CoreModules.StrCmpLogicalW(x.Name, y.Name)

    End Function
End Class

Public Class TagKeymapManagerForm
    Inherits csDialogBaseForm

    ''' <summary>
    ''' Created again on every ListSet call; only ListSet uses it.
    ''' </summary>
    Dim ItemSorter As TagKeymapItemSorter

    Private c_OwnerForm As XB
    Public Property OwnerForm() As XB
        Set(ByVal value As XB)
            c_OwnerForm = value
        End Set
        Get
            Return c_OwnerForm
        End Get
    End Property

    ''' <summary>
    ''' Only InitForm assigns this flag, and it sets it to False.
    ''' </summary>
    Private c_Update As Boolean
    Public ReadOnly Property Update() As Boolean
        Get
            Return c_Update
        End Get
    End Property

    Private c_ProjectPath As String
    Public Property ProjectPath() As String
        Set(ByVal value As String)
            c_ProjectPath = value
        End Set
        Get
            Return c_ProjectPath
        End Get
    End Property

    Private c_TagKeymapPath As String
    Public Property TagKeymapPath() As String
        Set(ByVal value As String)
            c_TagKeymapPath = value
        End Set
        Get
            Return c_TagKeymapPath
        End Get
    End Property

    Private c_CurrentFilePath As String
    Public Property CurrentFilePath() As String
        Set(ByVal value As String)
            c_CurrentFilePath = value
        End Set
        Get
            Return c_CurrentFilePath
        End Get
    End Property


    ''' <summary>
    ''' Shared by reference with TagKeymapSettingCreateForm and saved through
    ''' WriteTagKeymapListInfo. ListSet sorts it in place, so a combo index is also a list index.
    ''' </summary>
    Private c_TagKeymapList As List(Of TagKeymapInfo)
    Public Property TagKeymapList() As List(Of TagKeymapInfo)
        Set(ByVal value As List(Of TagKeymapInfo))
            c_TagKeymapList = value
        End Set
        Get
            Return c_TagKeymapList
        End Get
    End Property

    Private c_TagList As List(Of TagInfo)
    Public Property TagList() As List(Of TagInfo)
        Set(ByVal value As List(Of TagInfo))
            c_TagList = value
        End Set
        Get
            Return c_TagList
        End Get
    End Property

    ''' <summary> 初期化処理 </summary>
    Private Sub InitForm()

        '共通初期処理
        c_Update = False

        'リストセット
        Call ListSet()

        'リストビュー
        Call ListViewSet()

    End Sub

    Private Sub ListSet()

        cobTAGKEYMAP.Items.Clear()
        ' The selection is cleared before the empty-list exit, so an empty list leaves nothing
        ' selected.
        cobTAGKEYMAP.SelectedIndex = -1

        'リストセット
        If TagKeymapList.Count = 0 Then Exit Sub
        'TAGPRIORITYLISTソート
        ItemSorter = New TagKeymapItemSorter()
        ' The sort happens in place before the combo is filled. The handlers index TagKeymapList
        ' with cobTAGKEYMAP.SelectedIndex, which is only right when both are in the same order.
        TagKeymapList.Sort(ItemSorter)


        For i As Integer = 0 To TagKeymapList.Count - 1
            cobTAGKEYMAP.Items.Add(TagKeymapList(i).Name)
            ' Selects the entry whose FileName equals CurrentFilePath. If none matches,
            ' SelectedIndex stays -1.
            If TagKeymapList(i).FileName = CurrentFilePath Then
                cobTAGKEYMAP.SelectedIndex = i
            End If
        Next
    End Sub

    Private Sub ListViewSet()

        lsvKEYMAP.Items.Clear()
        For Each item As KeymapTypeInfo In GlobalResource.TagKeymapTypeList
            '数字キーは非表示
            If item.Keys1 < Keys.NumPad0 OrElse item.Keys1 > Keys.NumPad9 Then

                ' When the box is checked, keys whose Name is empty are skipped.
                If chkNOSETTINGKEY_HIDE.Checked = True Then
                    '未設定を非表示にする
                    If Len(item.Name) > 0 Then
                        Dim lvitem1 As New ListViewItem(CoreModules.ConvKeysToString(item.Keys1))
                        lvitem1.SubItems.Add(item.Name)
                        lsvKEYMAP.Items.Add(lvitem1)
                    End If
                Else
                    Dim lvitem1 As New ListViewItem(CoreModules.ConvKeysToString(item.Keys1))
                    lvitem1.SubItems.Add(item.Name)
                    lsvKEYMAP.Items.Add(lvitem1)
                End If
            End If
        Next
    End Sub

    Private Sub Form_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        '初期化処理
        Call InitForm()

    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)


        Me.DialogResult = DialogResult.OK

        'フォームを閉じる
        Me.Close()

    End Sub

    Private Sub cmdCANCEL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)


        Me.DialogResult = DialogResult.Cancel

        'フォームを閉じる
        Me.Close()

    End Sub

    Private Sub cobTAGKEYMAP_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cobTAGKEYMAP.SelectedIndexChanged
        ' Only changes made by the user pass this test. Selections set in code by ListSet or the
        ' button handlers do not rewrite the config or reload the keymap here.
        If sender Is Me.ActiveControl Then
            '　カレントタグキー変更
            CurrentFilePath = TagKeymapList(cobTAGKEYMAP.SelectedIndex).FileName
            CatalogModules.WriteConfig(ProjectPath, "Current TagKeymap FileName", CurrentFilePath)
            ' 読み込み
            CoreModules.TagKeyMapLoad(TagKeymapPath & "/" & CurrentFilePath)

            ListViewSet()
            ' Focus goes back to the owner form and its view board after each switch.
            OwnerForm.Select()
            OwnerForm.pnlVIEWBOARD.Select()
        End If
    End Sub

    ''' <summary>
    ''' 　タグキーマップ新規作成
    ''' </summary>
    Private Sub cmdADD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdADD.Click

        Dim win As New TagKeymapSettingCreateForm

        ' Each action passes its own mode value: "1" here, "2" for copy, "3" for rename.
        win.SyoriFlg = "1"
        win.TagKeymapList = TagKeymapList
        If win.ShowDialog() = DialogResult.OK Then
            '新規タグキーマップ作成
            Dim keymapInfo As New TagKeymapInfo()

            ' The new file name comes from the current time in millisecond precision, in the
            ' pattern yyyy.MM.dd.HH.mm.ss.fff followed by .xif.
            keymapInfo.FileName = Format(Now, "yyyy.MM.dd.HH.mm.ss.fff") & ".xif"
            keymapInfo.Name = win.TagKeymapName
            keymapInfo.DisplayName = win.DisplayName
            keymapInfo.Type = "user"
            TagKeymapList.Add(keymapInfo)
            ' The updated list file is written before the keymap file itself is copied.
            ProjectEdit.WriteTagKeymapListInfo(TagKeymapPath, TagKeymapList)

            ' A new keymap starts as a copy of tagkeymapdef.xaf in the keymap folder.
            FileCopy(TagKeymapPath & "/tagkeymapdef.xaf", TagKeymapPath & "/" & keymapInfo.FileName)
            CurrentFilePath = keymapInfo.FileName

            ListSet()
            ' ListSet has already selected the new entry through CurrentFilePath. Setting Text
            ' here keeps the shown name in step.
            cobTAGKEYMAP.Text = keymapInfo.Name

            '　カレントタグキー変更
            CatalogModules.WriteConfig(ProjectPath, "Current TagKeymap FileName", CurrentFilePath)
            ' 読み込み
            CoreModules.TagKeyMapLoad(TagKeymapPath & "/" & CurrentFilePath)

            ListViewSet()
            OwnerForm.Select()
            OwnerForm.pnlVIEWBOARD.Select()

        End If

    End Sub

    ''' <summary>
    ''' 　タグキーマップ削除
    ''' </summary>
    Private Sub cmdDEL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDEL.Click
        Dim keymapInfo As TagKeymapInfo
        Dim index As Integer = cobTAGKEYMAP.SelectedIndex
        ' With no selection there is nothing to delete.
        If index < 0 Then Exit Sub

        ' Entries of type "system" are protected and cannot be deleted.
        If TagKeymapList(index).Type = "system" Then
            MsgBox("システムタグキーマップは削除できません")
            Exit Sub
        End If

        ' DefaultButton2 makes Cancel the default, so pressing Enter does not delete.
        If (MsgBox("選択されているタグキーマップ【" & cobTAGKEYMAP.Text & "】を削除します" & vbCrLf & "よろしいですか？" & vbCrLf & vbCrLf & "※この操作は取り消せません", MsgBoxStyle.OkCancel _
                            Or MsgBoxStyle.DefaultButton2) = MsgBoxResult.Cancel) Then

            Exit Sub

        End If

        keymapInfo = TagKeymapList(index)
        TagKeymapList.Remove(keymapInfo)
        keymapInfo = Nothing
        ' ListSet clears and rebuilds the combo anyway. The list removal just above is what
        ' decides the result.
        cobTAGKEYMAP.Items.RemoveAt(index)
        '　タグキーマップリスト更新
        ListSet()
        ' After a delete, the first entry in the sorted list becomes current. It is then saved and
        ' loaded directly below, because the SelectedIndexChanged handler skips changes made in
        ' code.
        cobTAGKEYMAP.SelectedIndex = 0

        ProjectEdit.WriteTagKeymapListInfo(TagKeymapPath, TagKeymapList)
        CurrentFilePath = TagKeymapList(cobTAGKEYMAP.SelectedIndex).FileName

        '　カレントタグキー変更
        CatalogModules.WriteConfig(ProjectPath, "Current TagKeymap FileName", CurrentFilePath)
        ' 読み込み
        CoreModules.TagKeyMapLoad(TagKeymapPath & "/" & CurrentFilePath)
        ListViewSet()
        OwnerForm.Select()
        OwnerForm.pnlVIEWBOARD.Select()

    End Sub

    ''' <summary>
    ''' 　タグキーマップコピー作成
    ''' </summary>
    Private Sub cmdCOPY_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCOPY.Click
        Dim win As New TagKeymapSettingCreateForm
        Dim index As Integer = cobTAGKEYMAP.SelectedIndex
        Dim keymapInfo As TagKeymapInfo

        win.SyoriFlg = "2"
        win.TagKeymapList = TagKeymapList
        ' The name and display name are prefilled from the selected entry, so a selection must
        ' exist.
        win.TagKeymapName = TagKeymapList(cobTAGKEYMAP.SelectedIndex).Name
        win.DisplayName = TagKeymapList(cobTAGKEYMAP.SelectedIndex).DisplayName
        If win.ShowDialog() = DialogResult.OK Then
            '新規タグキーマップ作成
            keymapInfo = New TagKeymapInfo()

            keymapInfo.FileName = Format(Now, "yyyy.MM.dd.HH.mm.ss.fff") & ".xif"

            keymapInfo.Name = win.TagKeymapName
            keymapInfo.DisplayName = win.DisplayName
            keymapInfo.Type = "user"
            TagKeymapList.Add(keymapInfo)
            ProjectEdit.WriteTagKeymapListInfo(TagKeymapPath, TagKeymapList)

            ' The source is the file under CurrentFilePath, so the copy carries over that keymap's
            ' current key bindings.
            FileCopy(TagKeymapPath & "/" & CurrentFilePath, TagKeymapPath & "/" & keymapInfo.FileName)
            CurrentFilePath = keymapInfo.FileName

            ListSet()
            cobTAGKEYMAP.Text = keymapInfo.Name

            '　カレントタグキー変更
            CatalogModules.WriteConfig(ProjectPath, "Current TagKeymap FileName", CurrentFilePath)
            ' 読み込み
            CoreModules.TagKeyMapLoad(TagKeymapPath & "/" & CurrentFilePath)

            ListViewSet()
            OwnerForm.Select()
            OwnerForm.pnlVIEWBOARD.Select()

        End If

    End Sub

    Private Sub cmdRENAME_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRENAME.Click
        Dim win As New TagKeymapSettingCreateForm
        Dim index As Integer = cobTAGKEYMAP.SelectedIndex
        Dim keymapInfo As TagKeymapInfo

        win.SyoriFlg = "3"
        win.TagKeymapList = TagKeymapList

        win.TagKeymapName = TagKeymapList(cobTAGKEYMAP.SelectedIndex).Name
        win.DisplayName = TagKeymapList(cobTAGKEYMAP.SelectedIndex).DisplayName
        If win.ShowDialog() = DialogResult.OK Then
            'タグキーマップ名変更 　ファイル名は変更なし

            keymapInfo = TagKeymapList(cobTAGKEYMAP.SelectedIndex)
            keymapInfo.Name = win.TagKeymapName
            keymapInfo.DisplayName = win.DisplayName
            ' Writing the entry back makes sure the edit reaches the list even if TagKeymapInfo is
            ' a structure. Rename keeps the file name, so no config write or reload follows.
            TagKeymapList(cobTAGKEYMAP.SelectedIndex) = keymapInfo
            ProjectEdit.WriteTagKeymapListInfo(TagKeymapPath, TagKeymapList)

            ListSet()
            cobTAGKEYMAP.Text = keymapInfo.Name
            OwnerForm.Select()
            OwnerForm.pnlVIEWBOARD.Select()
        End If

    End Sub

    Private Sub lsvKEYMAP_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lsvKEYMAP.MouseClick
        ' GetItemAt returns Nothing for a click on empty space, and then nothing happens.
        Dim LvItemClick As ListViewItem = lsvKEYMAP.GetItemAt(e.X, e.Y)
        If Not IsNothing(LvItemClick) Then

            Dim TagText As String
            Dim win As New TagSelectForm


            ' The key text is captured here. It is needed to build a new entry when the global
            ' list is empty.
            Dim Keycode As String = LvItemClick.Text

            win.TagList = TagList
            win.ListVisibleOnly = False
            win.isInput = True
            win.Value = LvItemClick.SubItems(1).Text
            If win.ShowDialog() = Windows.Forms.DialogResult.OK Then
                TagText = win.TagName
            Else
                ' Cancelling the tag dialog keeps the key's old tag.
                Exit Sub
            End If

            'キーマップに設定
            LvItemClick.SubItems(1).Text = TagText
            Dim Keymapinfo As KeymapTypeInfo
            If GlobalResource.TagKeymapTypeList.Count <> 0 Then
                ' The matching entry is found by comparing each key's display string with the
                ' clicked row's text. The loop stops at the first match.
                For i As Integer = 0 To GlobalResource.TagKeymapTypeList.Count - 1
                    Keymapinfo = GlobalResource.TagKeymapTypeList(i)
                    If LvItemClick.Text = CoreModules.ConvKeysToString(Keymapinfo.Keys1) Then
                        Keymapinfo.Name = TagText
                        ' Storing the entry back at index i keeps the change if KeymapTypeInfo is
                        ' a structure, where Keymapinfo would be a copy.
                        GlobalResource.TagKeymapTypeList(i) = Keymapinfo
                        Exit For
                    End If
                Next
            Else
                ' When the list is empty, a fresh entry is built from the key text shown in the
                ' row and the chosen tag.
                Keymapinfo = Nothing
                Keymapinfo.Name = TagText
                Keymapinfo.Keys1 = CType(CoreModules.ConvKeysStringToKeys(Keycode), Keys)
                GlobalResource.TagKeymapTypeList.Add(Keymapinfo)
            End If

            ' The file is written first and then reloaded, so the loaded keymap matches what was
            ' saved.
            WriteTagKeymapXAF(TagKeymapPath & "/" & CurrentFilePath)
            CoreModules.TagKeyMapLoad(TagKeymapPath & "/" & CurrentFilePath)
            OwnerForm.Select()
            OwnerForm.pnlVIEWBOARD.Select()

        End If
    End Sub

    ''' <summary>
    ''' タグキーマップファイル（.xaf）の書き込み
    ''' </summary>
    Function WriteTagKeymapXAF(ByVal TagKeymapPath As String) As Boolean

        Try

            ' The parameter is a full file path and hides the form's TagKeymapPath folder property
            ' inside this function.
            Dim Filepath As String = TagKeymapPath
            '新規作成
            Dim c As New CatalogEdit(Filepath)
            c.Create()
            '書込み実行
            Dim xmld As New System.Xml.XmlDocument
            ' Clearing XmlResolver stops Load from resolving external resources such as DTDs.
            xmld.XmlResolver = Nothing
            xmld.Load(Filepath)
            ' RemoveAll clears the root's children and attributes. The file is then rebuilt
            ' entirely from TagKeymapTypeList.
            xmld("root").RemoveAll()

            For Each item As KeymapTypeInfo In GlobalResource.TagKeymapTypeList
                ' The same numpad test as in ListViewSet, so bare numpad bindings are not written
                ' to the file.
                If item.Keys1 < Keys.NumPad0 OrElse item.Keys1 > Keys.NumPad9 Then
                    ' The key is turned into its display string and split into parts. The first
                    ' four parts are passed on, so the split must give at least four.
                    Dim strkeymap As String() = CoreModules.ConvKeysStringToKeysStringDim(CoreModules.ConvKeysToString(item.Keys1))
                    ModulesXAF.AddKeymapNode(xmld, item.Name, "user", strkeymap(0), strkeymap(1), strkeymap(2), strkeymap(3))
                End If
            Next

            xmld.Save(Filepath)

            Return True

        Catch ex As Exception

            ' Any failure while creating, loading or saving ends up as False, with no message to
            ' the user.
            Return False
        End Try


    End Function

    ''' <summary>
    ''' Toggling the checkbox rebuilds the list view with the new filter.
    ''' </summary>
    Private Sub chkNOSETTINGKEY_HIDE_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkNOSETTINGKEY_HIDE.CheckedChanged
        Call ListViewSet()
    End Sub
End Class
