' Shows the queues in the caller-supplied QueueList in a list view, filtered by name (and
' optionally memo) and by group, and lets the user edit one queue's name, memo, group and library
' visibility, or set visibility for every listed row at once. Form_Load runs InitForm, which reads
' the memo-filter setting, fills both group combo boxes from QueueGroupList and builds the list
' through AddQueues; the filter box, its clear button and the group combo rebuild the list through
' AddQueues as well. Each row's Tag holds its index into QueueList, and every edit reads that
' element, changes it and stores it back at that index, so QueueList is where all edits end up.
' The edit controls stay disabled until a row click fills them, and ClearInfo empties and disables
' them again on every rebuild and mouse press.
Imports csCore
Imports csCore.Forms
Imports csCore.CoreModules
Imports csCore.CatalogModules

Public Class QueueManagerForm
    Inherits csCore.Forms.csDialogBaseForm

    ''' <summary>
    ''' When True, AddQueues also matches the filter text against each queue's memo, not only its
    ''' name; it is loaded from the "UseMemoFilter" setting and reloaded after the option dialog
    ''' returns OK.
    ''' </summary>
    Dim UseMemoFilter As Boolean

    '---------------------------------------------------
    '画面のプロパティ

    Private c_LibraryPath As String
    Public Property LibraryPath As String
        Set(value As String)
            c_LibraryPath = value
        End Set
        Get
            Return c_LibraryPath
        End Get
    End Property

    Private c_QueueManagerSettingPath As String
    ''' <summary>
    ''' Config file that InitForm and the option menu read "UseMemoFilter" from and that is passed
    ''' on to QueueManagerOptionForm; it must be set before the form loads.
    ''' </summary>
    Public Property QueueManagerSettingPath As String
        Set(value As String)
            c_QueueManagerSettingPath = value
        End Set
        Get
            Return c_QueueManagerSettingPath
        End Get
    End Property

    Private c_QueueGroupList As List(Of QueueGroupInfo)
    ''' <summary>
    ''' Must be set, with at least one entry, before the form loads, because InitForm selects index
    ''' 0 of a combo filled only from this list; entry 0 is treated as the ungrouped entry, stored
    ''' on queues as GroupID "none".
    ''' </summary>
    Public Property QueueGroupList As List(Of QueueGroupInfo)
        Set(value As List(Of QueueGroupInfo))
            c_QueueGroupList = value
        End Set
        Get
            Return c_QueueGroupList
        End Get
    End Property

    Private c_QueueList As List(Of QueueInfo)
    ''' <summary>
    ''' Edited in place: rows keep their index into this list in Tag, and every change is written
    ''' back to that index.
    ''' </summary>
    Public Property QueueList As List(Of QueueInfo)
        Set(value As List(Of QueueInfo))
            c_QueueList = value
        End Set
        Get
            Return c_QueueList
        End Get
    End Property

    '---------------------------------------------------


    Private Sub InitForm()
        Dim TmpGroupInfo As QueueGroupInfo
        Dim TmpQueueGroupInfo As QueueGroupInfo
        '----------------------------------------
        Dim cobALBUMGROUP_UPD_Value As String
        '----------------------------------------

        '-------------------------------------
        '各種設定の読み込み
        cobALBUMGROUP_UPD_Value = ReadConfig(QueueManagerSettingPath, "UseMemoFilter")
        ' Only the exact text "true" turns the memo filter on; any other value, including a
        ' missing setting, leaves it off.
        If cobALBUMGROUP_UPD_Value = "true" Then
            Me.UseMemoFilter = True
        Else
            Me.UseMemoFilter = False
        End If


        '---------------------------------------------
        'グループコンボボックス(ライブラリ用)

        cobALBUMGROUP_UPD.Items.Clear()
        ' Items here line up one-to-one with QueueGroupList, so cmdSETTING_UPD_Click can use the
        ' selected index directly as a list index.
        For Each TmpGroupInfo In QueueGroupList
            cobALBUMGROUP_UPD.Items.Add(TmpGroupInfo.Name)
        Next
        cobALBUMGROUP_UPD.SelectedIndex = 0

        txtALBUMNAME_UPD.Text = ""
        txtALBUMMEMO_UPD.Text = ""
        txtSEL_ALBUMID.Text = ""
        txtSEL_ALBUMIDX.Text = ""
        '---------------------------------------------


        cobALBUMGROUP_UPD.Enabled = False
        txtALBUMNAME_UPD.Enabled = False
        txtALBUMMEMO_UPD.Enabled = False
        cmdSETTING_UPD.Enabled = False

        '---------------------------------------------
        'グループコンボボックス(フィルタ用)
        cobALBUMGROUP.Items.Clear()
        ' This extra first item shifts every group down by one, so filter index k≥1 means
        ' QueueGroupList(k-1); e.g. index 3 is QueueGroupList(2).
        cobALBUMGROUP.Items.Add("(全て表示)")
        For Each TmpQueueGroupInfo In QueueGroupList
            cobALBUMGROUP.Items.Add(TmpQueueGroupInfo.Name)
        Next
        ' The SelectedIndexChanged this raises is ignored by its handler unless the combo is the
        ' active control, so it does not rebuild the list a second time during load.
        cobALBUMGROUP.SelectedIndex = 0
        '---------------------------------------------


        txtFILTER_NAME.Text = ""
        ' With an empty filter the pattern becomes "**", so every queue with a name is listed.
        Call AddQueues(txtFILTER_NAME.Text)

        txtFILTER_NAME.Select()


    End Sub

    ''' <summary>
    ''' キューの追加
    ''' </summary>
    Private Sub AddQueues(FilterName As String)
        Dim acnt As Integer
        Dim filteredcnt As Integer

        Dim AlbumName As String

        Dim source As Integer
        Dim filteredsource As Integer

        Dim TmpAlbumInfo As QueueInfo

        Dim sIdx As Integer

        'リストビューアイテム格納用
        Dim lvitem As ListViewItem
        Dim itemlist As New List(Of ListViewItem)

        Dim TargetGroupID As String
        Dim TargetGroupInfo As QueueGroupInfo
        Dim Memo As String

        sIdx = cobALBUMGROUP.SelectedIndex

        '---------------------------------------------
        filteredcnt = 0
        acnt = 0

        filteredsource = 0
        source = 0

        '検索文字列の成形
        TargetGroupID = ""

        '-----------------------------------------------
        FilterName = ConvFilterValue(FilterName)
        Call ClearInfo()

        ' Clear removes the columns as well as the rows, which is why all four columns are added
        ' again on every rebuild.
        lsvQueue.Clear()
        lsvQueue.Columns.Add("キュー名", 210, HorizontalAlignment.Left)
        lsvQueue.Columns.Add("画像枚数", 70, HorizontalAlignment.Center)
        lsvQueue.Columns.Add("ライブラリに表示", 85, HorizontalAlignment.Center)
        lsvQueue.Columns.Add("メモ", 200, HorizontalAlignment.Center)

        ' Only real groups (index 2 and up) need an ID lookup; index 0 shows all and index 1 is
        ' matched against "none" below.
        If cobALBUMGROUP.SelectedIndex >= 2 Then
            TargetGroupInfo = QueueGroupList(cobALBUMGROUP.SelectedIndex - 1)
            TargetGroupID = TargetGroupInfo.ID


        End If

        If Me.QueueList.Count <> 0 Then
            For i = 0 To Me.QueueList.Count - 1
                TmpAlbumInfo = QueueList(i)


                '空の場合はやらない
                If Len(TmpAlbumInfo.QueueName) = 0 Then
                    Continue For
                End If

                ' acnt counts every named queue before any filtering; filteredcnt counts only the
                ' rows actually added, giving the "shown / total" pair in the title.
                acnt += 1

                source += TmpAlbumInfo.Count

                AlbumName = ConvDataValue(TmpAlbumInfo.QueueName)
                Memo = ConvDataValue(TmpAlbumInfo.Memo)

                ' Wrapping the filter in "*" turns Like into a substring test, e.g. filter "abc"
                ' gives "*abc*"; the memo is tested only when UseMemoFilter is on.
                If AlbumName Like "*" & FilterName & "*" OrElse
                (Me.UseMemoFilter = True AndAlso Memo Like "*" & FilterName & "*") Then

                    'グループ管理をしている場合フィルタする
                    '"not grouped" -> none "(全て表示)" -> null
                    If sIdx <> 0 Then
                        ' Index 1 is the ungrouped entry, so only queues whose GroupID is "none"
                        ' pass.
                        If sIdx = 1 Then
                            If TmpAlbumInfo.GroupID = "none" Then
                                'do anything
                            Else
                                Continue For
                            End If
                        ElseIf sIdx >= 2 Then
                            If TargetGroupID <> TmpAlbumInfo.GroupID Then
                                Continue For
                            End If
                        Else
                            ' Reached only when SelectedIndex is negative (nothing selected),
                            ' which hides every queue.
                            Continue For
                        End If

                    End If

                    '可視情報の割り当て

                    lvitem = New ListViewItem(TmpAlbumInfo.QueueName)
                    ' Tag is the position in QueueList, not in the list view; once filtered, row 0
                    ' may be queue 57, so edits must always go through Tag.
                    lvitem.Tag = i

                    ' Shown with thousands separators, e.g. 12345 becomes "12,345".
                    lvitem.SubItems.Add(Format(TmpAlbumInfo.Count, "#,##0"))

                    If TmpAlbumInfo.LibraryVisible = True Then
                        lvitem.SubItems.Add("表示")
                    Else
                        lvitem.SubItems.Add("非表示")
                    End If


                    lvitem.SubItems.Add(TmpAlbumInfo.Memo)

                    itemlist.Add(lvitem)

                    filteredcnt += 1
                    filteredsource += TmpAlbumInfo.Count

                End If

            Next
        End If

        ' Rows are collected first and added in a single AddRange call instead of one by one.
        Dim ItemArr As ListViewItem() = itemlist.ToArray

        lsvQueue.Items.AddRange(ItemArr)
        lsvQueue.HeaderStyle = ColumnHeaderStyle.Clickable

        ' For example, 3 matching rows out of 1200 named queues gives "(アルバム数: 3 / 1,200 )".
        Me.Text = "キューの管理　　(アルバム数: " & Format(filteredcnt,
            "#,##0") & " / " & Format(acnt, "#,##0") & " )"

    End Sub

    Private Sub Form_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Call InitForm()
    End Sub


    '---------------------------------------------
    'フォームを閉じようとしている

    Private Sub Form_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

    End Sub

    Private Sub cmdCLOSE_Click(sender As Object, e As EventArgs) Handles cmdCLOSE.Click
        Call Me.Close()


    End Sub

    '---------------------------------------------
    'リストビュークリック

    Private Sub lsvQueue_MouseDown(sender As Object, e As MouseEventArgs) Handles lsvQueue.MouseDown
        ' MouseDown comes before MouseClick, so the edit panel is always cleared first; a click on
        ' a row then fills it again, while a click on empty space leaves it cleared and disabled.
        Call ClearInfo()

    End Sub

    Private Sub ClearInfo()
        '--------------------------------------
        cobALBUMGROUP_UPD.SelectedIndex = 0
        txtALBUMNAME_UPD.Text = ""
        txtALBUMMEMO_UPD.Text = ""


        txtSEL_ALBUMID.Text = ""
        txtSEL_ALBUMIDX.Text = ""

        cobALBUMGROUP_UPD.Enabled = False
        txtALBUMNAME_UPD.Enabled = False
        txtALBUMMEMO_UPD.Enabled = False
        cmdSETTING_UPD.Enabled = False
    End Sub

    Private Sub lsvQueue_MouseClick(sender As Object, e As MouseEventArgs) Handles lsvQueue.MouseClick
        Dim lvItem As ListViewItem = lsvQueue.GetItemAt(e.X, e.Y) '選択されたデータのアイテム
        Dim lvSubItem As ListViewItem.ListViewSubItem '選択されたデータのサブアイテム
        Dim Col As Integer 'サブアイテムの場所
        Dim TmpQueueInfo As QueueInfo
        Dim TargetGroup As IEnumerable(Of QueueGroupInfo)

        If IsNothing(lvItem) Then
            Exit Sub
        End If

        lvSubItem = lvItem.GetSubItemAt(e.X, e.Y)

        If IsNothing(lvSubItem) Then
            Exit Sub
        End If

        ' Column indexes follow AddQueues: 0 name, 1 count, 2 library visibility, 3 memo.
        Col = lvItem.SubItems.IndexOf(lvSubItem)

        '表示

        TmpQueueInfo = QueueList(lvItem.Tag)

        ' Only a click on the visibility column toggles anything; a click on any other column just
        ' loads the queue into the edit panel.
        Select Case Col
            Case = 2
                If lvSubItem.Text = "表示" Then
                    lvSubItem.Text = "非表示"
                    TmpQueueInfo.LibraryVisible = False
                Else
                    lvSubItem.Text = "表示"
                    TmpQueueInfo.LibraryVisible = True
                End If

        End Select
        '---------------------------------------------

        QueueList(lvItem.Tag) = TmpQueueInfo

        txtSEL_ALBUMID.Text = TmpQueueInfo.QueueID
        ' This stores the row's position in the view, not its QueueList index;
        ' cmdSETTING_UPD_Click uses it to find the row and then reads the row's Tag.
        txtSEL_ALBUMIDX.Text = lvItem.Index

        '----------------------------------------------
        TargetGroup = From qg In QueueGroupList
                          Where qg.ID = TmpQueueInfo.GroupID

        '一つの場合
        If TargetGroup.Count <> 0 Then
            ' The first group whose ID matches is used; a GroupID with no matching group shows
            ' "(未設定)".
            cobALBUMGROUP_UPD.Text = TargetGroup(0).Name
        Else
            '無い場合
            cobALBUMGROUP_UPD.Text = "(未設定)"
        End If

        '----------------------------------------------
        txtALBUMNAME_UPD.Text = TmpQueueInfo.QueueName
        txtALBUMMEMO_UPD.Text = TmpQueueInfo.Memo


        cobALBUMGROUP_UPD.Enabled = True
        txtALBUMNAME_UPD.Enabled = True
        txtALBUMMEMO_UPD.Enabled = True
        cmdSETTING_UPD.Enabled = True

    End Sub

    '---------------------------------------------


    Private Sub cmdSETTING_UPD_Click(sender As Object, e As EventArgs) Handles cmdSETTING_UPD.Click
        Dim TargetItem As ListViewItem
        Dim TmpQueueInfo As QueueInfo

        'アルバム名が入力されていない場合は、ワーニング表示

        If Len(txtALBUMNAME_UPD.Text) = 0 Then
            MsgBox("キュー名を指定して下さい")
            txtALBUMNAME_UPD.Select()
            Exit Sub

        End If

        ' The button is only enabled after a row click has filled this text box; an out-of-range
        ' position makes Items.Item throw rather than return Nothing.
        TargetItem = lsvQueue.Items.Item(CInt(txtSEL_ALBUMIDX.Text))
        If IsNothing(TargetItem) Then
            Exit Sub
        End If

        TmpQueueInfo = QueueList(TargetItem.Tag)


        ' Index 0 is written as "none" and index k as QueueGroupList(k).ID, the same mapping the
        ' filter combo reads back.
        If cobALBUMGROUP_UPD.SelectedIndex = 0 Then
            TmpQueueInfo.GroupID = "none"
        Else
            TmpQueueInfo.GroupID = QueueGroupList(cobALBUMGROUP_UPD.SelectedIndex).ID
        End If

        TmpQueueInfo.QueueName = txtALBUMNAME_UPD.Text
        TmpQueueInfo.Memo = txtALBUMMEMO_UPD.Text


        ' The edited element is stored back at its original QueueList index.
        QueueList.Item(TargetItem.Tag) = TmpQueueInfo

        '----------------------------------------------------

        TargetItem.SubItems.Item(0).Text = txtALBUMNAME_UPD.Text

        TargetItem.SubItems.Item(3).Text = txtALBUMMEMO_UPD.Text

        '----------------------------------------------------


    End Sub

    Private Sub AllOparateLibraryShow()
        Dim TmpAlbumInfo As QueueInfo

        ' Only rows currently in the view are changed, so queues hidden by the filter keep their
        ' visibility setting.
        For Each tItem As ListViewItem In lsvQueue.Items
            tItem.SubItems.Item(2).Text = "表示"
            TmpAlbumInfo = QueueList(tItem.Tag)
            TmpAlbumInfo.LibraryVisible = True
            QueueList.Item(tItem.Tag) = TmpAlbumInfo

        Next

    End Sub

    Private Sub AllOparateLibraryHide()
        Dim TmpAlbumInfo As QueueInfo

        For Each tItem As ListViewItem In lsvQueue.Items
            tItem.SubItems.Item(2).Text = "非表示"
            TmpAlbumInfo = QueueList(tItem.Tag)
            TmpAlbumInfo.LibraryVisible = False
            QueueList.Item(tItem.Tag) = TmpAlbumInfo

        Next

    End Sub

    Private Sub cmdALLOPARATE_LIBRARY_SHOW_Click(sender As Object, e As EventArgs) Handles cmdALLOPARATE_LIBRARY_SHOW.Click
        Call AllOparateLibraryShow()
    End Sub

    Private Sub cmdALLOPARATE_LIBRARY_HIDE_Click(sender As Object, e As EventArgs) Handles cmdALLOPARATE_LIBRARY_HIDE.Click
        Call AllOparateLibraryHide()
    End Sub

    '---------------------------------------------

    Private Sub txtFILTER_NAME_TextChanged(sender As Object, e As EventArgs) Handles txtFILTER_NAME.TextChanged
        Call AddQueues(txtFILTER_NAME.Text)

    End Sub

    Private Sub txtFILTER_NAME_CLEAR_Click(sender As Object, e As EventArgs) Handles txtFILTER_NAME_CLEAR.Click
        txtFILTER_NAME.Text = ""
        Call AddQueues(txtFILTER_NAME.Text)

    End Sub

    Private Sub cobALBUMGROUP_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cobALBUMGROUP.SelectedIndexChanged
        ' Ignores changes made from code, such as the SelectedIndex set in InitForm, and rebuilds
        ' only when the user changed the combo.
        If sender IsNot Me.ActiveControl Then
            Exit Sub
        End If

        AddQueues(txtFILTER_NAME.Text)

    End Sub

    Private Sub mnuFILE_END_Click(sender As Object, e As EventArgs) Handles mnuFILE_END.Click
        Call Me.Close()
    End Sub

    Private Sub mnuTOOL_OPTION_Click(sender As Object, e As EventArgs) Handles mnuTOOL_OPTION.Click
        Dim TmpForm As New QueueManagerOptionForm()
        Dim R As DialogResult
        Dim UseMemoSettingValue As String

        TmpForm.QueueManagerSettingPath = Me.QueueManagerSettingPath

        ' The option form writes the setting itself; after OK only the flag is reloaded, and the
        ' list is not rebuilt, so the new memo-filter setting takes effect on the next rebuild.
        R = TmpForm.ShowDialog()
        '------------

        If R = DialogResult.OK Then
            '各種設定の読み込み
            UseMemoSettingValue = ReadConfig(QueueManagerSettingPath, "UseMemoFilter")
            If UseMemoSettingValue = "true" Then
                Me.UseMemoFilter = True
            Else
                Me.UseMemoFilter = False
            End If

        End If

    End Sub
End Class
