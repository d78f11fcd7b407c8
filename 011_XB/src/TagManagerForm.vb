' Dialog for browsing and editing an in-memory tag list: the caller sets TagList, TagGroupList and
' TagManagerSettingPath, and Load reads the filter options and builds the grid. AddTags rebuilds
' the list view from TagList on every filter change, storing each row's TagList index in the row's
' Tag. Clicking a row fills the edit panel and saves the row's display index in txtSEL_ALBUMIDX;
' the update, link-tag and preview handlers all find their tag through that index and write edits
' back into TagList. Nothing is persisted here: changes stay in the lists the caller passed in.
Option Explicit On

Imports csCore
Imports csCore.CoreModules
Imports csCore.CatalogModules
Imports csCore.XbCommonMethod
Imports csCore.Forms
Imports csCore.ImageModules
Imports csCore.DrawingModules

Imports System.Windows.Forms
Imports System.Drawing


Public Class TagManagerForm
    Inherits csCore.Forms.csDialogBaseForm

    ''' <summary>フィルター設定 仮名を検索するか</summary>
    Private UseKanaFilter As Boolean
    ''' <summary>フィルター設定 メモを検索するか</summary>
    Private UseMemoFilter As Boolean

    Private c_LibraryPath As String
    Public Property LibraryPath() As String
        Get
            Return c_LibraryPath
        End Get
        Set(ByVal value As String)
            c_LibraryPath = value
        End Set
    End Property

    Private c_TagManagerSettingPath As String
    Public Property TagManagerSettingPath() As String
        Get
            Return c_TagManagerSettingPath
        End Get
        Set(ByVal value As String)
            c_TagManagerSettingPath = value
        End Set
    End Property


    ''' <summary>タググループリスト</summary>
    Private c_TagGroupList As List(Of TagGroupInfo)
    ''' <summary>
    ''' Shared with the caller. InitForm needs it set before Load, because the update combo selects
    ''' index 0 right after filling it. Entry 0 is special in both combos, as noted at AddTags and
    ''' the update handler.
    ''' </summary>
    Public Property TagGroupList() As List(Of TagGroupInfo)
        Get
            Return c_TagGroupList
        End Get
        Set(ByVal value As List(Of TagGroupInfo))
            c_TagGroupList = value
        End Set
    End Property


    ''' <summary>タグリスト</summary>
    Private c_TagList As List(Of TagInfo)
    ''' <summary>
    ''' Shared with the caller and edited in place. Each grid row's Tag holds an index into this
    ''' list, so the list must not be reordered while the dialog is open.
    ''' </summary>
    Public Property TagList() As List(Of TagInfo)
        Get
            Return c_TagList
        End Get
        Set(ByVal value As List(Of TagInfo))
            c_TagList = value
        End Set
    End Property


    Public Sub New()
        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Runs once from Load. It clears and disables the edit panel, fills both group combos, and
    ''' builds the grid with an empty filter.
    ''' </summary>
    Private Sub InitForm()
        Dim FindGroup As TagGroupInfo
        Dim p As String
        '----------------------------------------------
        'オプション設定読み込み
        '----------------------------------------------
        p = ReadConfig(TagManagerSettingPath, "UseKanaFilter")
        ' Only the exact lowercase text "true" turns a filter on; "True", an empty value or a
        ' missing value leaves it off.
        If p = "true" Then
            UseKanaFilter = True
        Else
            UseKanaFilter = False
        End If

        p = ReadConfig(TagManagerSettingPath, "UseMemoFilter")
        If p = "true" Then
            UseMemoFilter = True
        Else
            UseMemoFilter = False
        End If

        '選択中タグ設定
        cobTAGGROUP_UPD.Items.Clear()
        For Each FindGroup In TagGroupList
            cobTAGGROUP_UPD.Items.Add(FindGroup.Name)
        Next
        ' The edit combo lists TagGroupList in order with no extra entry, so its index equals the
        ' list index.
        cobTAGGROUP_UPD.SelectedIndex = 0

        txtTAGNAME_UPD.Text = ""
        txtTAGKANA_UPD.Text = ""
        txtTAGMEMO_UPD.Text = ""

        lstTAGLINK.Items.Clear()

        txtSEL_ALBUMID.Text = ""
        txtSEL_ALBUMIDX.Text = ""

        cobTAGGROUP_UPD.Enabled = False
        txtTAGNAME_UPD.Enabled = False
        txtTAGKANA_UPD.Enabled = False
        txtTAGMEMO_UPD.Enabled = False
        lstTAGLINK.Enabled = False
        cmdLINKTAG_ADD.Enabled = False
        cmdLINKTAG_DEL.Enabled = False
        cmdSETTING_UPD.Enabled = False


        ' The preview starts switched off, so picPreview_Paint exits until the user clears this
        ' box.
        chkNoPreview.Checked = True

        'フィルター設定                
        cobTAGGROUP.Items.Clear()
        ' Filter combo index 0 is this extra entry, so combo index n corresponds to TagGroupList(n
        ' - 1).
        cobTAGGROUP.Items.Add("(全て表示)")
        For Each FindGroup In TagGroupList
            cobTAGGROUP.Items.Add(FindGroup.Name)
        Next
        ' Setting this from code does not rebuild the grid, because the change handler only acts
        ' when the combo is the active control. The explicit AddTags call below therefore does the
        ' first build.
        cobTAGGROUP.SelectedIndex = 0

        txtFILTER_NAME.Text = ""

        AddTags(txtFILTER_NAME.Text)

        txtFILTER_NAME.Select()

    End Sub
    ''' <summary>
    ''' Rebuilds the grid from TagList using the name filter and the group filter. Tags with an
    ''' empty name or a Count of 0 are never listed. The title shows matched rows over listed-able
    ''' tags: with 100 named tags in use and 12 matching, it reads "12 / 100".
    ''' </summary>
    Private Sub AddTags(ByVal FilterName As String)
        Dim TagData1 As String
        Dim eSrcGroup As Integer = cobTAGGROUP.SelectedIndex
        Dim SelGroupID As String
        Dim KanaName As String
        Dim Memo As String
        Dim lsvItem1 As ListViewItem
        Dim list1 As List(Of Windows.Forms.ListViewItem)
        Dim ItemCount As Integer

        Dim VisibleCount As Integer
        Dim fidx As Integer

        ItemCount = 0
        VisibleCount = 0
        SelGroupID = ""

        '---------------------------------------------
        'グループIDを取得しておく
        '---------------------------------------------
        list1 = New List(Of ListViewItem)

        FilterName = ConvFilterValue(FilterName)

        ' Row indexes change with the rebuild, so the selected tag panel is cleared first.
        lsvTag_MouseDown(lsvTag, Nothing)

        ' Clear also removes the columns, which is why they are added again on every rebuild.
        lsvTag.Clear()

        Call lsvTag.Columns.Add("タグ", 250, HorizontalAlignment.Center)
        Call lsvTag.Columns.Add("グループ", 100, HorizontalAlignment.Center)
        Call lsvTag.Columns.Add("設定数", 70, HorizontalAlignment.Center)
        Call lsvTag.Columns.Add("ライブラリに表示", 85, HorizontalAlignment.Center)
        Call lsvTag.Columns.Add("リストに表示", 85, HorizontalAlignment.Center)
        Call lsvTag.Columns.Add("メモ", 200, HorizontalAlignment.Center)

        ' At index 0 or 1, SelGroupID stays empty and is not used. For example, index 3 selects
        ' TagGroupList(2).
        If cobTAGGROUP.SelectedIndex >= 2 Then
            Dim SelTagGroupInfo As TagGroupInfo = TagGroupList(cobTAGGROUP.SelectedIndex - 1)
            SelGroupID = SelTagGroupInfo.ID
        End If
        '----------------------------------------------
        '収録タイトル設定
        '----------------------------------------------
        If TagList.Count <> 0 Then
            For fidx = 0 To TagList.Count - 1
                Dim TagInfo1 As TagInfo = TagList(fidx)

                If Len(TagInfo1.TagName) = 0 Then Continue For
                If TagInfo1.Count = 0 Then Continue For

                VisibleCount += 1

                TagData1 = ConvDataValue(TagInfo1.TagName)
                KanaName = ConvDataValue(TagInfo1.KanaName)
                Memo = ConvDataValue(TagInfo1.Memo)

                '----------------------------------------------
                'フィルター適用
                '----------------------------------------------
                If Not TagData1 Like "*" & FilterName & "*" Then
                    If Not (UseKanaFilter = True AndAlso KanaName Like "*" & FilterName & "*") AndAlso
                       Not (UseMemoFilter = True AndAlso Memo Like "*" & FilterName & "*") Then
                        Continue For
                    End If
                End If

                '----------------------------------------------
                'グループ検索
                '0:全て表示、1:未設定、2:タググループ
                '----------------------------------------------
                If eSrcGroup <> 0 Then
                    ' Index 1 is the filter for ungrouped tags, those whose GroupID is the literal
                    ' "none".
                    If eSrcGroup = 1 Then
                        If TagInfo1.GroupID <> "none" Then
                            Continue For
                        End If
                    ElseIf eSrcGroup >= 2 Then
                        If SelGroupID <> TagInfo1.GroupID Then
                            Continue For
                        End If
                    Else
                        ' Reached only for a negative index, such as -1 when nothing is selected;
                        ' every tag is then skipped and the grid stays empty.
                        Continue For
                    End If
                End If

                lsvItem1 = New ListViewItem(TagInfo1.TagName)
                ' Stores the TagList index rather than the row position, because filtering leaves
                ' gaps. For example, the third visible row may carry fidx 7.
                lsvItem1.Tag = fidx

                ' A GroupID that matches no group, including "none", is shown as "(未設定)".
                Dim SelectedTagGroupList = (From tg In TagGroupList Where tg.ID = TagInfo1.GroupID)
                If SelectedTagGroupList.Count <> 0 Then
                    lsvItem1.SubItems.Add(SelectedTagGroupList(0).Name)
                Else
                    lsvItem1.SubItems.Add("(未設定)")
                End If
                lsvItem1.SubItems.Add(Format(TagInfo1.Count, "#,##0"))
                If TagInfo1.LibraryVisible = True Then
                    lsvItem1.SubItems.Add("表示")
                Else
                    lsvItem1.SubItems.Add("非表示")
                End If
                If TagInfo1.ListVisible = True Then
                    lsvItem1.SubItems.Add("表示")
                Else
                    lsvItem1.SubItems.Add("非表示")
                End If
                lsvItem1.SubItems.Add(TagInfo1.Memo)
                list1.Add(lsvItem1)

                ItemCount += 1
            Next

        End If

        ' Adding the rows in one batch avoids updating the list view once per row.
        lsvTag.Items.AddRange(list1.ToArray)

        Me.Text = "タグの管理　　(タグ数: " & Format(ItemCount, "#,##0") & " / " & Format(VisibleCount, "#,##0") & " )"

    End Sub

    Private Sub Form_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        InitForm()
    End Sub

    Private Sub cmdCLOSE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCLOSE.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Fires before MouseClick, so each click first empties and locks the edit panel. A click on
    ''' empty space leaves it that way, and txtSEL_ALBUMIDX is left empty so the preview draws
    ''' nothing.
    ''' </summary>
    Private Sub lsvTag_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lsvTag.MouseDown

        '選択中タグ設定
        cobTAGGROUP_UPD.SelectedIndex = 0


        txtTAGNAME_UPD.Text = ""
        txtTAGKANA_UPD.Text = ""
        txtTAGMEMO_UPD.Text = ""

        lstTAGLINK.Items.Clear()

        txtSEL_ALBUMID.Text = ""
        txtSEL_ALBUMIDX.Text = ""

        cobTAGGROUP_UPD.Enabled = False
        txtTAGNAME_UPD.Enabled = False
        txtTAGKANA_UPD.Enabled = False
        txtTAGMEMO_UPD.Enabled = False
        lstTAGLINK.Enabled = False
        cmdLINKTAG_ADD.Enabled = False
        cmdLINKTAG_DEL.Enabled = False
        cmdSETTING_UPD.Enabled = False

        Me.picPreview.Refresh()
    End Sub

    ''' <summary>
    ''' クリック時にタグ設定を切り替える
    ''' </summary>
    Private Sub lsvTag_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lsvTag.MouseClick

        Dim li As ListViewItem
        Dim lsi As ListViewItem.ListViewSubItem
        Dim column_index As Integer
        Dim i As Integer

        ' Hit testing uses the click position rather than SelectedItems, so the clicked cell is
        ' known even before the selection changes.
        li = lsvTag.GetItemAt(e.X, e.Y)

        If IsNothing(li) = True Then
            Exit Sub
        End If

        lsi = li.GetSubItemAt(e.X, e.Y)
        If IsNothing(lsi) = True Then
            Exit Sub
        End If

        '選択した列のインデックスを取得
        column_index = li.SubItems.IndexOf(lsi)

        Dim TagInfo1 = TagList(CInt(li.Tag))


        'OwnerDrawがtrueの時、その列をクリックした時にownerDrawで使うデータを設定しなおす
        Select Case column_index
            'ライブラリ表示列
            Case 3
                ' Each click flips the cell text and the flag together. For example, clicking "表示"
                ' in column 3 shows "非表示" and sets LibraryVisible to False.
                If lsi.Text = "表示" Then
                    lsi.Text = "非表示"
                    TagInfo1.LibraryVisible = False
                Else
                    lsi.Text = "表示"
                    TagInfo1.LibraryVisible = True
                End If

                'リスト表示列
            Case 4
                If lsi.Text = "表示" Then
                    lsi.Text = "非表示"
                    TagInfo1.ListVisible = False
                Else
                    lsi.Text = "表示"
                    TagInfo1.ListVisible = True
                End If
        End Select

        ' The edited copy is written back by index, so the change also holds if TagInfo is a value
        ' type.
        TagList(CInt(li.Tag)) = TagInfo1


        '選択中アルバムIDを設定
        txtSEL_ALBUMID.Text = TagInfo1.TagID
        ' The row's display index is the selection key for the update and paint handlers; it is
        ' only valid until the next AddTags rebuild.
        txtSEL_ALBUMIDX.Text = CStr(li.Index)


        Dim SelectedTagGroupList = (From tg In TagGroupList Where tg.ID = TagInfo1.GroupID)
        If SelectedTagGroupList.Count <> 0 Then
            ' The group is set by its display text rather than its index; the update handler later
            ' reads SelectedIndex.
            cobTAGGROUP_UPD.Text = SelectedTagGroupList(0).Name
        Else
            cobTAGGROUP_UPD.Text = "(未設定)"
        End If

        txtTAGNAME_UPD.Text = TagInfo1.TagName
        txtTAGKANA_UPD.Text = TagInfo1.KanaName
        txtTAGMEMO_UPD.Text = TagInfo1.Memo

        lstTAGLINK.Items.Clear()
        If TagInfo1.LinkTag.Count <> 0 Then
            For i = 0 To TagInfo1.LinkTag.Count - 1
                lstTAGLINK.Items.Add(TagInfo1.LinkTag(i).TagName)
            Next
        End If

        cobTAGGROUP_UPD.Enabled = True
        ' The name stays read-only in this panel, so a clicked tag keeps its current name when
        ' updated.
        txtTAGNAME_UPD.Enabled = False
        txtTAGKANA_UPD.Enabled = True
        txtTAGMEMO_UPD.Enabled = True
        lstTAGLINK.Enabled = True
        cmdLINKTAG_ADD.Enabled = True
        cmdLINKTAG_DEL.Enabled = False

        cmdSETTING_UPD.Enabled = True
        Me.picPreview.Refresh()

    End Sub

    ''' <summary>
    ''' Copies the edit panel into the selected TagList entry and refreshes the grid cells it
    ''' changed. It is also called directly after link-tag edits, so those commit the group, kana
    ''' and memo fields as well.
    ''' </summary>
    Private Sub cmdSETTING_UPD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSETTING_UPD.Click

        If Len(txtTAGNAME_UPD.Text) = 0 Then
            MsgBox("タグ名を指定して下さい")
            Call txtTAGNAME_UPD.Select()
            Exit Sub
        End If

        ' The row is found through the index saved by the last click; this button is only enabled
        ' after such a click.
        Dim lsvItem1 = lsvTag.Items(CInt(txtSEL_ALBUMIDX.Text))
        If IsNothing(lsvItem1) Then
            Exit Sub
        End If

        Dim TagInfo1 As TagInfo = TagList(CInt(lsvItem1.Tag))
        ' Index 0, the first group in TagGroupList, is stored as "none" rather than its ID, which
        ' matches the ungrouped filter in AddTags.
        If cobTAGGROUP_UPD.SelectedIndex = 0 Then
            TagInfo1.GroupID = "none"
        Else
            TagInfo1.GroupID = TagGroupList(cobTAGGROUP_UPD.SelectedIndex).ID
        End If

        TagInfo1.TagName = txtTAGNAME_UPD.Text
        TagInfo1.KanaName = txtTAGKANA_UPD.Text
        TagInfo1.Memo = txtTAGMEMO_UPD.Text

        ' Link tags are rebuilt as new TagInfo entries that carry only a name, taken from the list
        ' box in its current order.
        TagInfo1.LinkTag.Clear()
        If lstTAGLINK.Items.Count <> 0 Then
            For i As Integer = 0 To lstTAGLINK.Items.Count - 1
                Dim TagInfo2 As New TagInfo
                TagInfo2.TagName = CStr(lstTAGLINK.Items(i))
                TagInfo1.LinkTag.Add(TagInfo2)
            Next
        End If

        TagList(CInt(lsvItem1.Tag)) = TagInfo1

        ' Only the name, group and memo cells are refreshed. The kana has no grid column, and the
        ' count and visibility cells are not edited here.
        lsvItem1.SubItems(1).Text = cobTAGGROUP_UPD.Text
        lsvItem1.SubItems(0).Text = txtTAGNAME_UPD.Text
        lsvItem1.SubItems(5).Text = txtTAGMEMO_UPD.Text
    End Sub

    ''' <summary>
    ''' The four bulk operations change only the rows currently in the grid, so tags hidden by the
    ''' filter keep their settings. Each row maps back to TagList through its Tag index.
    ''' </summary>
    Private Sub AllOparateLibraryShow()
        Dim TagInfo1 As TagInfo
        For Each lsvItem1 As ListViewItem In lsvTag.Items
            '画面表示
            lsvItem1.SubItems(3).Text = "表示"

            TagInfo1 = TagList(CInt(lsvItem1.Tag))
            TagInfo1.LibraryVisible = True
            TagList(CInt(lsvItem1.Tag)) = TagInfo1
        Next

    End Sub
    Private Sub AllOparateLibraryHide()
        Dim TagInfo1 As TagInfo
        For Each lsvItem1 As ListViewItem In lsvTag.Items
            '画面表示
            lsvItem1.SubItems(3).Text = "非表示"

            TagInfo1 = TagList(CInt(lsvItem1.Tag))
            TagInfo1.LibraryVisible = False
            TagList(CInt(lsvItem1.Tag)) = TagInfo1
        Next

    End Sub
    Private Sub AllOparateListShow()

        Dim TagInfo1 As TagInfo
        For Each lsvItem1 As ListViewItem In lsvTag.Items
            '画面表示
            lsvItem1.SubItems(4).Text = "表示"

            TagInfo1 = TagList(CInt(lsvItem1.Tag))
            TagInfo1.ListVisible = True
            TagList(CInt(lsvItem1.Tag)) = TagInfo1
        Next

    End Sub
    Private Sub AllOparateListHide()

        Dim TagInfo1 As TagInfo
        For Each lsvItem1 As ListViewItem In lsvTag.Items
            '画面表示
            lsvItem1.SubItems(4).Text = "非表示"

            TagInfo1 = TagList(CInt(lsvItem1.Tag))
            TagInfo1.ListVisible = False
            TagList(CInt(lsvItem1.Tag)) = TagInfo1
        Next
    End Sub

    Private Sub cmdALLOPARATE_LIBRARY_SHOW_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdALLOPARATE_LIBRARY_SHOW.Click
        Call AllOparateLibraryShow()
    End Sub
    Private Sub cmdALLOPARATE_LIBRARY_HIDE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdALLOPARATE_LIBRARY_HIDE.Click
        Call AllOparateLibraryHide()
    End Sub
    Private Sub cmdALLOPARATE_LIST_SHOW_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdALLOPARATE_LIST_SHOW.Click
        Call AllOparateListShow()
    End Sub

    Private Sub cmdALLOPARATE_LIST_HIDE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdALLOPARATE_LIST_HIDE.Click
        Call AllOparateListHide()
    End Sub


    ''' <summary>
    ''' Every keystroke rebuilds the grid and resets the edit panel.
    ''' </summary>
    Private Sub txtFILTER_NAME_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFILTER_NAME.TextChanged
        AddTags(Me.txtFILTER_NAME.Text)
    End Sub

    Private Sub txtFILTER_NAME_CLEAR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFILTER_NAME_CLEAR.Click
        ' If the text was already empty, no TextChanged event fires, so the explicit rebuild below
        ' still refreshes the grid.
        txtFILTER_NAME.Text = ""
        AddTags(Me.txtFILTER_NAME.Text)

    End Sub

    Private Sub cobTAGGROUP_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cobTAGGROUP.SelectedIndexChanged
        ' Ignores changes made from code, such as the one in InitForm, so only a user's choice
        ' triggers a rebuild.
        If sender IsNot Me.ActiveControl Then Exit Sub
        AddTags(Me.txtFILTER_NAME.Text)
    End Sub

    ''' <summary>
    ''' プレビューペイント
    ''' </summary>
    Private Sub picPreview_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles picPreview.Paint

        ' The box is cleared first so that turning the preview off, or losing the selection,
        ' leaves it blank.
        e.Graphics.Clear(Me.BackColor)

        If chkNoPreview.Checked = True Then Exit Sub

        If Len(txtSEL_ALBUMIDX.Text) = 0 Then Exit Sub

        ' The target rectangle is reduced by one pixel on each side to stay inside the client
        ' area.
        Dim rc As Rectangle = New Rectangle(0, 0, picPreview.ClientSize.Width - 1, picPreview.ClientSize.Height - 1)

        Try


            Dim lsvItem1 = lsvTag.Items(CInt(txtSEL_ALBUMIDX.Text))
            Dim TagInfo1 = TagList(CInt(lsvItem1.Tag))

            'サムネイルパス
            Dim thumpPath = TagInfo1.KeyPicture
            ' The thumbnail path is the key picture path with "library" replaced by "thumb". The
            ' replacement is case-sensitive, and a missing file simply ends the drawing.
            thumpPath = Replace(thumpPath, "library", "thumb")
            If IO.File.Exists(thumpPath) = False Then Exit Try

            Using bi1 = New Bitmap(thumpPath)
                Dim sz As Size

                ' The picture is first scaled into an intermediate bitmap at the computed size,
                ' then drawn centred inside rc.
                sz = GetResize(picPreview.Size, bi1.Size, True)

                Using bi2 = New Bitmap(sz.Width, sz.Height)
                    Using g1 As Graphics = Graphics.FromImage(bi2)
                        g1.DrawImage(bi1, 0, 0, sz.Width, sz.Height)
                    End Using

                    e.Graphics.DrawImage(bi2, GetPaintRectangleForCenter(rc, sz))
                End Using
            End Using
        Catch ex As Exception

        End Try
    End Sub

    Private Sub chkNoPreview_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkNoPreview.Click
        ' Paint reads the check box itself, so a repaint is all that is needed to switch the
        ' preview on or off.
        picPreview.Refresh()
    End Sub

    Private Sub lstTAGLINK_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstTAGLINK.SelectedIndexChanged
        ' The delete button is enabled only once a link entry is selected, and is disabled again
        ' after each delete.
        cmdLINKTAG_DEL.Enabled = True
    End Sub

    Private Sub cmdLINKTAG_ADD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLINKTAG_ADD.Click
        Dim TagSelect1 As New csCore.Forms.TagSelectForm
        ' The picker receives the full TagList, including tags that are hidden from lists.
        TagSelect1.TagList = TagList
        TagSelect1.ListVisibleOnly = False
        TagSelect1.isInput = True
        If TagSelect1.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' A name already in the list box is not added twice, but the update below still runs.
            If lstTAGLINK.Items.Contains(TagSelect1.TagName) = False Then
                lstTAGLINK.Items.Add(TagSelect1.TagName)
            End If

            '更新
            cmdSETTING_UPD_Click(cmdSETTING_UPD, New System.EventArgs)
        End If
    End Sub

    Private Sub cmdLINKTAG_DEL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLINKTAG_DEL.Click
        'リンクタグ削除
        If lstTAGLINK.SelectedItems.Count = 0 Then
        Else
            ' Removes only the single SelectedIndex entry, then commits the remaining links to
            ' TagInfo through the update handler.
            lstTAGLINK.Items.RemoveAt(lstTAGLINK.SelectedIndex)
        End If

        cmdLINKTAG_DEL.Enabled = False

        '更新
        cmdSETTING_UPD_Click(cmdSETTING_UPD, New System.EventArgs)

    End Sub

    Private Sub mnuFILE_END_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFILE_END.Click
        Me.Close()
    End Sub

    Private Sub mnuTOOL_OPTION_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTOOL_OPTION.Click
        Dim TagOptionForm1 As New TagManagerOptionForm
        TagOptionForm1.TagManagerSettingPath = TagManagerSettingPath

        If TagOptionForm1.ShowDialog = Windows.Forms.DialogResult.OK Then
            Dim p1 As String
            ' The flags are reloaded only when the option dialog returns OK. The grid is not
            ' rebuilt here, so the new settings apply from the next filter change.
            p1 = ReadConfig(TagManagerSettingPath, "UseKanaFilter")
            If p1 = "true" Then
                UseKanaFilter = True
            Else
                UseKanaFilter = False
            End If

            p1 = ReadConfig(TagManagerSettingPath, "UseMemoFilter")
            If p1 = "true" Then
                UseMemoFilter = True
            Else
                UseMemoFilter = False
            End If
        End If
    End Sub
End Class
