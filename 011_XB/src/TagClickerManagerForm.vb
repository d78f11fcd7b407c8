' Runs a dialog that manages a project's tag clicker files and the numbered tag slots of the file
' in use. The caller sets OwnerForm, the paths, TagClickerList and TagList before showing it. On
' load, a combo box is filled from TagClickerList and a list view from
' GlobalResource.TagClickerTypeList. Adding, copying, deleting or switching a clicker writes the
' chosen file name to the project config under "Current TagClicker FileName", calls
' CoreModules.TagClickerLoad on that file and rebuilds the list view. Clicking a slot either edits
' its tag and rewrites the file, or passes the tag to OwnerForm, depending on the mode radio
' buttons.
Imports csCore
Imports csCore.Forms

Public Class TagClickerManagerForm
    Inherits csDialogBaseForm

    '*****************************************************************************************
    ' Property
    '*****************************************************************************************
#Region "Property"
    'OwnerForm
    Private c_OwnerForm As XB
    ''' <summary>
    ''' Handlers call Select, pnlVIEWBOARD, SetTagForKeyMap, DelTagForKeyMap and Form_KeyDown on
    ''' this form, so it must be set before the dialog is shown.
    ''' </summary>
    Public Property OwnerForm() As XB
        Get
            Return c_OwnerForm
        End Get
        Set(ByVal value As XB)
            c_OwnerForm = value
        End Set
    End Property

    '処理結果
    Private c_Update As Boolean
    ''' <summary>
    ''' Reset to False each time InitForm runs.
    ''' </summary>
    Public ReadOnly Property Update() As Boolean
        Get
            Return c_Update
        End Get
    End Property

    'ProjectPath
    Private c_ProjectPath As String
    ''' <summary>
    ''' Passed to CatalogModules.WriteConfig as the place where the current clicker file name is
    ''' stored.
    ''' </summary>
    Public Property ProjectPath() As String
        Get
            Return c_ProjectPath
        End Get
        Set(ByVal value As String)
            c_ProjectPath = value
        End Set
    End Property

    'TagClickerPath
    Private c_TagClickerPath As String
    ''' <summary>
    ''' Folder holding the clicker files, the tagclickerdef.xaf template and the list info. Full
    ''' paths are built as TagClickerPath &amp; "/" &amp; file name.
    ''' </summary>
    Public Property TagClickerPath() As String
        Get
            Return c_TagClickerPath
        End Get
        Set(ByVal value As String)
            c_TagClickerPath = value
        End Set
    End Property

    'CurrentFilePath
    Private c_CurrentFilePath As String
    ''' <summary>
    ''' Bare file name of the active clicker, relative to TagClickerPath. ListSet selects the combo
    ''' entry whose FileName equals it, so it must be updated before ListSet is called.
    ''' </summary>
    Public Property CurrentFilePath() As String
        Get
            Return c_CurrentFilePath
        End Get
        Set(ByVal value As String)
            c_CurrentFilePath = value
        End Set
    End Property

    'TagClickerList
    Private c_TagClickerList As List(Of TagClickerInfo)
    ''' <summary>
    ''' Add, copy, delete and rename change this list in place. Because List(Of T) is a reference
    ''' type, the caller's list sees those changes, and the same instance is handed to
    ''' TagClickerSettingCreateForm.
    ''' </summary>
    Public Property TagClickerList() As List(Of TagClickerInfo)
        Get
            Return c_TagClickerList
        End Get
        Set(ByVal value As List(Of TagClickerInfo))
            c_TagClickerList = value
        End Set
    End Property

    'TagList
    Private c_TagList As List(Of TagInfo)
    ''' <summary>
    ''' Only forwarded to TagSelectForm when a slot is edited.
    ''' </summary>
    Public Property TagList() As List(Of TagInfo)
        Get
            Return c_TagList
        End Get
        Set(ByVal value As List(Of TagInfo))
            c_TagList = value
        End Set
    End Property

    Private ItemSorter As TagClickerItemSorter

#End Region

    '*****************************************************************************************
    ' Form Initialize
    '*****************************************************************************************
#Region "Form Initialize"
    ''' <summary>
    ''' Add mode is the default, so a first click on a slot applies its tag rather than editing it.
    ''' </summary>
    Private Sub InitForm()
        '処理結果初期化
        c_Update = False

        '追加モード
        Me.rdoMODE_1.Checked = True

        'タグクリッカーリストを作成
        ListSet()

        'タグセットを作成
        ListViewSet()

    End Sub

    ''' <summary>
    ''' Rebuilds the combo from TagClickerList after sorting the list itself in place, so combo
    ''' index i matches list index i, which every handler relies on. The entry whose FileName equals
    ''' CurrentFilePath is selected. With no match the selection stays at -1, and with an empty list
    ''' the combo is left empty.
    ''' </summary>
    Private Sub ListSet()
        Dim i As Integer

        Me.cobTAGCLICKER.Items.Clear()
        Me.cobTAGCLICKER.SelectedIndex = -1

        If Me.TagClickerList.Count = 0 Then
            Exit Sub
        End If

        ItemSorter = New TagClickerItemSorter
        Me.TagClickerList.Sort(ItemSorter)

        For i = 0 To Me.TagClickerList.Count - 1
            Me.cobTAGCLICKER.Items.Add(Me.TagClickerList(i).Name)

            ' If several entries share the file name, the last one stays selected.
            If Me.TagClickerList(i).FileName = Me.CurrentFilePath Then Me.cobTAGCLICKER.SelectedIndex = i

        Next

    End Sub

    ''' <summary>
    ''' Shows one row per slot, with No in the first column and Name in the second. With the hide
    ''' box checked, slots with an empty Name are skipped. For example, slot 1 named and slot 2
    ''' unnamed give only the row for slot 1, so a row's index and its slot number can differ.
    ''' </summary>
    Private Sub ListViewSet()
        Dim add As ListViewItem
        Dim item As ClickerInfo

        Me.lsvTAGSETS.Items.Clear()

        For Each item In GlobalResource.TagClickerTypeList

            If Me.chkNOSETTINGKEY_HIDE.Checked = True Then

                If Len(item.Name) > 0 Then
                    add = New ListViewItem(CStr(item.No))
                    add.SubItems.Add(item.Name)
                    Me.lsvTAGSETS.Items.Add(add)
                End If

            Else
                add = New ListViewItem(CStr(item.No))
                add.SubItems.Add(item.Name)
                Me.lsvTAGSETS.Items.Add(add)

            End If

        Next

    End Sub

#End Region

    '*****************************************************************************************
    ' Control Event
    '*****************************************************************************************
#Region "Control Event"
    '----------------------------------------------------------------------
    'Form Control
    '----------------------------------------------------------------------
    Private Sub Form_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'Form初期化
        InitForm()

    End Sub

    ''' <summary>
    ''' Sets OK so that ShowDialog returns it to the caller, then closes.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    Private Sub cmdCANCEL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub

    '----------------------------------------------------------------------
    'tagクリッカー選択コンボボックス
    '----------------------------------------------------------------------
    Private Sub cobTAGCLICKER_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cobTAGCLICKER.SelectedIndexChanged

        ' ListSet changes SelectedIndex in code, which also raises this event. Checking that the
        ' combo holds focus limits the reload to a pick made by the user.
        If sender Is Me.ActiveControl Then

            Me.CurrentFilePath = Me.TagClickerList(Me.cobTAGCLICKER.SelectedIndex).FileName
            CatalogModules.WriteConfig(Me.ProjectPath, "Current TagClicker FileName", Me.CurrentFilePath)

            ' The list view is rebuilt after the load, so it shows
            ' GlobalResource.TagClickerTypeList as it stands once this file is loaded.
            CoreModules.TagClickerLoad(Me.TagClickerPath & "/" & Me.CurrentFilePath)

            ListViewSet()

            ' Focus is handed back to OwnerForm and its pnlVIEWBOARD panel after each action.
            Me.OwnerForm.Select()
            Me.OwnerForm.pnlVIEWBOARD.Select()

        End If

    End Sub

    '----------------------------------------------------------------------
    '追加ボタン
    '----------------------------------------------------------------------
    Private Sub cmdADD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdADD.Click
        ' SyoriFlg "1" tells TagClickerSettingCreateForm that a new clicker is being created, and
        ' only OK continues. The file name follows the pattern yyyy.MM.dd.HH.mm.ss.fff plus .xif,
        ' so entries created in different milliseconds get different files.
        Dim add As TagClickerInfo
        Dim SettingDialog As TagClickerSettingCreateForm

        SettingDialog = New TagClickerSettingCreateForm

        SettingDialog.SyoriFlg = "1"
        SettingDialog.TagClickerList = Me.TagClickerList
        If SettingDialog.ShowDialog() <> Windows.Forms.DialogResult.OK Then Exit Sub

        add = New TagClickerInfo

        add.FileName = Format(Now, "yyyy.MM.dd.HH.mm.ss.fff") & ".xif"
        add.Name = SettingDialog.TagClickerName
        add.DisplayName = SettingDialog.DisplayName
        add.Type = "user"
        Me.TagClickerList.Add(add)

        ' The list info is written before the file exists, and the new file starts as a copy of
        ' the tagclickerdef.xaf template.
        ProjectEdit.WriteTagClickerListInfo(Me.TagClickerPath, Me.TagClickerList)

        FileCopy(Me.TagClickerPath & "/tagclickerdef.xaf", Me.TagClickerPath & "/" & add.FileName)

        ' Set before ListSet so the rebuild selects the new entry at its sorted position.
        Me.CurrentFilePath = add.FileName

        ListSet()

        Me.cobTAGCLICKER.Text = add.Name

        CatalogModules.WriteConfig(Me.ProjectPath, "Current TagClicker FileName", Me.CurrentFilePath)

        CoreModules.TagClickerLoad(Me.TagClickerPath & "/" & Me.CurrentFilePath)

        ListViewSet()

        Me.OwnerForm.Select()
        Me.OwnerForm.pnlVIEWBOARD.Select()

    End Sub

    '----------------------------------------------------------------------
    '削除ボタン
    '----------------------------------------------------------------------
    Private Sub cmdDEL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDEL.Click
        Dim buf As TagClickerInfo
        Dim DEL_INDEX As Integer

        ' Nothing happens without a selection. Entries of type "system" are refused with a
        ' message, and user entries need confirmation, with Cancel as the default button.
        DEL_INDEX = Me.cobTAGCLICKER.SelectedIndex
        If DEL_INDEX < 0 Then Exit Sub

        If Me.TagClickerList(DEL_INDEX).Type = "system" Then
            MsgBox("システムタグクリッカーは削除できません")
            Exit Sub
        Else

            If MsgBox("選択されているタグクリッカー【" & Me.cobTAGCLICKER.Text & "】を削除します" & vbCrLf & _
                      "よろしいですか？" & vbCrLf & vbCrLf & _
                      "※この操作は取り消せません", MsgBoxStyle.OkCancel Or MsgBoxStyle.DefaultButton2) = MsgBoxResult.Cancel Then
                Exit Sub
            End If

        End If

        buf = Me.TagClickerList(DEL_INDEX)

        Me.TagClickerList.Remove(buf)

        buf = Nothing

        Me.cobTAGCLICKER.Items.RemoveAt(DEL_INDEX)

        ListSet()

        ' CurrentFilePath still names the removed entry, so ListSet finds no match. The first
        ' entry is therefore selected explicitly and then made current.
        Me.cobTAGCLICKER.SelectedIndex = 0

        ProjectEdit.WriteTagClickerListInfo(Me.TagClickerPath, Me.TagClickerList)

        Me.CurrentFilePath = Me.TagClickerList(Me.cobTAGCLICKER.SelectedIndex).FileName

        CatalogModules.WriteConfig(Me.ProjectPath, "Current TagClicker FileName", Me.CurrentFilePath)

        CoreModules.TagClickerLoad(Me.TagClickerPath & "/" & Me.CurrentFilePath)

        ListViewSet()

        Me.OwnerForm.Select()
        Me.OwnerForm.pnlVIEWBOARD.Select()

    End Sub

    '----------------------------------------------------------------------
    'コピーボタン
    '----------------------------------------------------------------------
    Private Sub cmdCOPY_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCOPY.Click
        Dim add As TagClickerInfo
        Dim buf As Integer
        Dim SettingDialog As TagClickerSettingCreateForm

        buf = Me.cobTAGCLICKER.SelectedIndex

        ' Copy mode ("2") prefills the dialog with the selected entry's names. The new file is
        ' copied from CurrentFilePath rather than from the template, which works because ListSet
        ' selects the entry matching that path.
        SettingDialog = New TagClickerSettingCreateForm

        SettingDialog.SyoriFlg = "2"
        SettingDialog.TagClickerList = Me.TagClickerList
        SettingDialog.TagClickerName = Me.TagClickerList(Me.cobTAGCLICKER.SelectedIndex).Name
        SettingDialog.DisplayName = Me.TagClickerList(Me.cobTAGCLICKER.SelectedIndex).DisplayName
        If SettingDialog.ShowDialog() <> Windows.Forms.DialogResult.OK Then Exit Sub

        add = New TagClickerInfo

        add.FileName = Format(Now, "yyyy.MM.dd.HH.mm.ss.fff") & ".xif"
        add.Name = SettingDialog.TagClickerName
        add.DisplayName = SettingDialog.DisplayName
        add.Type = "user"
        Me.TagClickerList.Add(add)

        ProjectEdit.WriteTagClickerListInfo(Me.TagClickerPath, Me.TagClickerList)

        FileCopy(Me.TagClickerPath & "/" & Me.CurrentFilePath, Me.TagClickerPath & "/" & add.FileName)

        Me.CurrentFilePath = add.FileName

        ListSet()

        Me.cobTAGCLICKER.Text = add.Name

        CatalogModules.WriteConfig(Me.ProjectPath, "Current TagClicker FileName", Me.CurrentFilePath)

        CoreModules.TagClickerLoad(Me.TagClickerPath & "/" & Me.CurrentFilePath)

        ListViewSet()

        Me.OwnerForm.Select()
        Me.OwnerForm.pnlVIEWBOARD.Select()

    End Sub

    '----------------------------------------------------------------------
    '名称変更
    '----------------------------------------------------------------------
    Private Sub cmdRENAME_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRENAME.Click
        Dim Modify As TagClickerInfo
        Dim buf As Integer
        Dim SettingDialog As TagClickerSettingCreateForm

        buf = Me.cobTAGCLICKER.SelectedIndex

        ' Rename mode ("3") changes only Name and DisplayName. FileName stays the same, so no file
        ' is copied and nothing is reloaded.
        SettingDialog = New TagClickerSettingCreateForm

        SettingDialog.SyoriFlg = "3"
        SettingDialog.TagClickerList = Me.TagClickerList
        SettingDialog.TagClickerName = Me.TagClickerList(Me.cobTAGCLICKER.SelectedIndex).Name
        SettingDialog.DisplayName = Me.TagClickerList(Me.cobTAGCLICKER.SelectedIndex).DisplayName
        If SettingDialog.ShowDialog() <> Windows.Forms.DialogResult.OK Then Exit Sub

        Modify = Me.TagClickerList(Me.cobTAGCLICKER.SelectedIndex)

        Modify.Name = SettingDialog.TagClickerName
        Modify.DisplayName = SettingDialog.DisplayName

        ' Writing the entry back keeps the change even when TagClickerInfo is a structure, whose
        ' indexer returns a copy.
        Me.TagClickerList(Me.cobTAGCLICKER.SelectedIndex) = Modify
        ProjectEdit.WriteTagClickerListInfo(Me.TagClickerPath, Me.TagClickerList)

        ' ListSet re-sorts by the new name and reselects the entry matching CurrentFilePath.
        ListSet()

        Me.cobTAGCLICKER.Text = Modify.Name

        Me.OwnerForm.Select()
        Me.OwnerForm.pnlVIEWBOARD.Select()

    End Sub

    '----------------------------------------------------------------------
    'tagセットクリック
    '----------------------------------------------------------------------
    Private Sub lsvTAGSETS_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lsvTAGSETS.MouseClick
        Dim item As ListViewItem
        Dim buf As ClickerInfo
        Dim i As Integer
        Dim c_Tag As String
        Dim c_TagName As String

        'タグクリッカーをクリック
        item = Me.lsvTAGSETS.GetItemAt(e.X, e.Y)

        ' GetItemAt hit-tests the click, so a click on empty space below the rows does nothing.
        If IsNothing(item) = True Then Exit Sub

        ' Select Case True runs the branch of the first checked mode button: rdoMODE_0 edits the
        ' slot's tag, rdoMODE_1 applies it and rdoMODE_2 removes it.
        Select Case True
            Case Me.rdoMODE_0.Checked
                '編集モードの場合、タグセット名称変更

                c_Tag = item.Text

                Dim Dialog As TagSelectForm

                Dialog = New TagSelectForm

                Dialog.TagList = TagList
                Dialog.ListVisibleOnly = False
                Dialog.isInput = True
                ' The dialog starts from the slot's current tag and also accepts typed input.
                Dialog.Value = item.SubItems(1).Text

                If Dialog.ShowDialog = Windows.Forms.DialogResult.OK Then
                    c_TagName = Dialog.TagName
                Else
                    ' Cancelling the dialog keeps the slot's old tag.
                    Exit Sub
                End If

                item.SubItems(1).Text = c_TagName

                '登録されていない場合はレコード追加
                If GlobalResource.TagClickerTypeList.Count <> 0 Then

                    ' Finds the slot by number and assigns it back into the list, which updates
                    ' the entry even when ClickerInfo is a structure.
                    For i = 0 To GlobalResource.TagClickerTypeList.Count - 1

                        buf = GlobalResource.TagClickerTypeList(i)

                        ' The row's first column holds the slot number, which stays right while
                        ' empty slots are hidden.
                        If CInt(c_Tag) = buf.No Then

                            buf.Name = c_TagName
                            GlobalResource.TagClickerTypeList(i) = buf

                            Exit For

                        End If

                    Next

                Else

                    buf = Nothing
                    ' With no slots yet, the number comes from the row position. For example, the
                    ' row at Index 0 becomes slot 1.
                    buf.No = item.Index + 1
                    buf.Name = c_TagName
                    GlobalResource.TagClickerTypeList.Add(buf)

                End If

                ' The file is rewritten from the updated slot list and then reloaded.
                WriteTagClickerXAF(Me.TagClickerPath & "/" & Me.CurrentFilePath)

                CoreModules.TagClickerLoad(Me.TagClickerPath & "/" & Me.CurrentFilePath)

                'フォーカス制御
                Me.OwnerForm.Select()
                Me.OwnerForm.pnlVIEWBOARD.Select()

            Case Me.rdoMODE_1.Checked
                '追加モードの場合、タグクリッカーに登録されているタグを該当の画像へ適用
                c_TagName = item.SubItems(1).Text

                ' Slots with no tag are ignored.
                If Len(c_TagName) <> 0 Then

                    Me.OwnerForm.SetTagForKeyMap(c_TagName)

                    If Me.chkMOVE_NEXT.Checked = True Then

                        ' With move-next checked, a Right key press is sent to
                        ' OwnerForm.Form_KeyDown after the tag is set, the same as cmdRIGHT does.
                        Me.OwnerForm.Form_KeyDown(Me.OwnerForm, New KeyEventArgs(Keys.Right))

                    End If

                End If

            Case Me.rdoMODE_2.Checked
                '削除モードの場合、タグクリッカーに登録されているタグを削除

                c_TagName = item.SubItems(1).Text

                If Len(c_TagName) <> 0 Then
                    ' Slots with no tag are ignored here as well.
                    Me.OwnerForm.DelTagForKeyMap(c_TagName)
                End If

        End Select

    End Sub

    ''' <summary>
    ''' Writes GlobalResource.TagClickerTypeList into the file. CatalogEdit.Create runs first, then
    ''' the XML is loaded and every child and attribute of the root element is removed. One clicker
    ''' element per slot is then appended in list order; for example, slot 2 named x becomes
    ''' &lt;clicker No="2" Name="x"/&gt;. Any exception, including a file without a root element,
    ''' yields False instead of propagating.
    ''' </summary>
    Public Function WriteTagClickerXAF(ByVal TagKeymapPath As String) As Boolean
        Try
            Dim xPath As String
            Dim xCatalog As CatalogEdit
            Dim xXml As Xml.XmlDocument
            Dim xElement As Xml.XmlElement
            Dim xAttrKey As Xml.XmlAttribute
            Dim xAttrName As Xml.XmlAttribute
            Dim item As ClickerInfo

            xPath = TagKeymapPath

            xCatalog = New CatalogEdit(xPath)

            xCatalog.Create()

            xXml = New Xml.XmlDocument
            ' With no XmlResolver, external DTDs or entities are not fetched while loading.
            xXml.XmlResolver = Nothing
            xXml.Load(xPath)
            xXml("root").RemoveAll()

            For Each item In GlobalResource.TagClickerTypeList

                xElement = xXml.CreateElement("clicker")

                xAttrKey = xXml.CreateAttribute("No")
                xAttrKey.Value = CStr(item.No)

                xAttrName = xXml.CreateAttribute("Name")
                xAttrName.Value = item.Name

                xElement.Attributes.Append(xAttrKey)
                xElement.Attributes.Append(xAttrName)

                xXml("root").AppendChild(xElement)

            Next

            xXml.Save(xPath)

            Return True

        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Toggling the hide box only rebuilds the rows from the current slot list.
    ''' </summary>
    Private Sub chkNOSETTINGKEY_HIDE_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkNOSETTINGKEY_HIDE.CheckedChanged
        ListViewSet()

    End Sub

    ''' <summary>
    ''' Forwards a Left key press to OwnerForm.Form_KeyDown, as if it had been typed on the owner
    ''' form.
    ''' </summary>
    Private Sub cmdLEFT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLEFT.Click
        Me.OwnerForm.Form_KeyDown(Me.OwnerForm, New KeyEventArgs(Keys.Left))

    End Sub

    Private Sub cmdRIGHT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRIGHT.Click
        Me.OwnerForm.Form_KeyDown(Me.OwnerForm, New KeyEventArgs(Keys.Right))

    End Sub

#End Region

End Class
