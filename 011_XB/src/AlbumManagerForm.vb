' Lets the user browse and edit an in-memory album list. The caller supplies the library path, the
' settings path, the group list and the album list. Load then fills a list view that can be
' filtered and sorted. AddAlbums rebuilds the whole view from AlbumList whenever the name filter
' or the group filter changes, and tags each row with its AlbumList position. Clicking a row
' copies that album into the edit controls and stores its position in txtSEL_ALBUMIDX, which the
' update button and the thumbnail painter use to find it again. Single edits, cell toggles and
' bulk actions each write both the AlbumList entry and the matching cells, so the two stay in step
' without a rebuild.
Imports csCore
Imports csCore.Forms

Public Class AlbumManagerForm
    Inherits csDialogBaseForm

    ''' <summary>
    ''' Recreated by every AddAlbums run and attached to lsvAlbum. The column-click handler changes
    ''' its compare type and column, so it must exist before a header is clicked, and the listing
    ''' built at Load makes sure it does.
    ''' </summary>
    Private ItemSorter As AlbumListViewItemSorter

    ''' <summary>
    ''' When on, the name filter also matches the kana name (UseKanaFilter) or the memo
    ''' (UseMemoFilter). Both are read from the settings file in InitForm, and again after the
    ''' option dialog closes with OK.
    ''' </summary>
    Private UseKanaFilter As Boolean
    Private UseMemoFilter As Boolean

    ''' <summary>
    ''' These four values are read in the Load handler, so they must be set before the form is
    ''' shown. AlbumGroupList needs at least one entry, because InitForm selects index 0 of a combo
    ''' filled from it.
    ''' </summary>
    Private c_LibraryPath As String
    Private c_AlbumManagerSettingPath As String
    Private c_AlbumGroupList As List(Of AlbumGroupInfo)
    Private c_AlbumList As List(Of AlbumInfo)

    Public Property LibraryPath As String
        Get
            Return c_LibraryPath
        End Get
        Set(value As String)
            c_LibraryPath = value
        End Set
    End Property

    Public Property AlbumManagerSettingPath As String
        Get
            Return c_AlbumManagerSettingPath
        End Get
        Set(value As String)
            c_AlbumManagerSettingPath = value
        End Set
    End Property

    Public Property AlbumGroupList As List(Of AlbumGroupInfo)
        Get
            Return c_AlbumGroupList
        End Get
        Set(value As List(Of AlbumGroupInfo))
            c_AlbumGroupList = value
        End Set
    End Property

    ''' <summary>
    ''' Album entries are written back into this same list object, so the changes made here can be
    ''' seen through any other reference to it.
    ''' </summary>
    Public Property AlbumList As List(Of AlbumInfo)
        Get
            Return c_AlbumList
        End Get
        Set(value As List(Of AlbumInfo))
            c_AlbumList = value
        End Set
    End Property

    ''' <summary>
    ''' Reads the two filter options, fills both group combos, clears the edit area and builds the
    ''' first listing. It is called once, from Load.
    ''' </summary>
    Private Sub InitForm()
        Dim Param As String
        '================================================
        'オプション設定の読込
        '================================================
        Param = ReadConfig(AlbumManagerSettingPath, "UseKanaFilter")
        ' Only a value equal to "true" turns the option on; any other value turns it off.
        If Param = "true" Then
            UseKanaFilter = True
        Else
            UseKanaFilter = False
        End If

        Param = ReadConfig(AlbumManagerSettingPath, "UseMemoFilter")
        If Param = "true" Then
            UseMemoFilter = True
        Else
            UseMemoFilter = False
        End If

        '----------------------------------------------------------------
        'コンボボックスにグループを追加（アルバム情報更新用）
        '----------------------------------------------------------------
        cobALBUMGROUP_UPD.Items.Clear()
        ' The update combo lists the groups in AlbumGroupList order with nothing in front, so its
        ' SelectedIndex equals the AlbumGroupList index. The update handlers rely on this, and
        ' they treat index 0 as no group ("none").
        For Each GroupInfo As AlbumGroupInfo In AlbumGroupList
            cobALBUMGROUP_UPD.Items.Add(GroupInfo.Name)
        Next

        '----------------------------------------------------------------
        '選択アルバム情報を初期化
        '----------------------------------------------------------------
        cobALBUMGROUP_UPD.SelectedIndex = 0
        txtALBUMNAME_UPD.Text = ""
        txtALBUMKANA_UPD.Text = ""
        txtALBUMMEMO_UPD.Text = ""
        txtSEL_ALBUMID.Text = ""
        txtSEL_ALBUMIDX.Text = ""
        ' The edit controls stay disabled until a row is clicked, which keeps cmdSETTING_UPD from
        ' running while txtSEL_ALBUMIDX is empty.
        cobALBUMGROUP_UPD.Enabled = False
        txtALBUMNAME_UPD.Enabled = False
        txtALBUMKANA_UPD.Enabled = False
        txtALBUMMEMO_UPD.Enabled = False
        cmdSETTING_UPD.Enabled = False

        '----------------------------------------------------------------
        'フィルタ用グループコンボボックスにグループを追加
        '----------------------------------------------------------------
        cobALBUMGROUP.Items.Clear()
        ' The filter combo has one extra entry in front, so filter index n maps to
        ' AlbumGroupList(n - 1). Index 1 therefore stands for AlbumGroupList(0), which AddAlbums
        ' treats as the albums whose GroupID is "none".
        cobALBUMGROUP.Items.Add("(全て表示)")
        For Each GroupInfo As AlbumGroupInfo In AlbumGroupList
            cobALBUMGROUP.Items.Add(GroupInfo.Name)
        Next
        ' Setting this raises SelectedIndexChanged, but that handler returns unless the combo is
        ' the active control, so no extra rebuild happens during load.
        cobALBUMGROUP.SelectedIndex = 0

        '----------------------------------------------------------------
        'フィルターのクリア
        '----------------------------------------------------------------
        txtFILTER_NAME.Text = ""

        '----------------------------------------------------------------
        'アルバム一覧の表示
        '----------------------------------------------------------------
        AddAlbums(txtFILTER_NAME.Text)
        ' Focus goes to the filter box so that typing filters the list at once.
        txtFILTER_NAME.Select()
    End Sub

    ''' <summary>
    ''' Rebuilds lsvAlbum from scratch. It clears the edit area, recreates the columns and keeps the
    ''' albums that pass both the text filter and the group filter. It then sorts the rows by name
    ''' and writes shown/total counts into the title.
    ''' </summary>
    Private Sub AddAlbums(ByVal FilterName As String)
        Dim FilterGroupIndex As Integer = Me.cobALBUMGROUP.SelectedIndex
        ' AlbumCount and FileCount total every album that has a name, before filtering; the Sum
        ' counters count only the rows actually shown. For three named albums of 10, 20 and 5
        ' files where the filter keeps the first two, the title reads "アルバム数: 2 / 3" and "ファイル数:
        ' 30 / 35".
        Dim AlbumCount As Integer = 0
        Dim FileCount As Integer = 0
        Dim SumAlbumCount As Integer = 0
        Dim SumFileCount As Integer = 0
        Dim SelGroupID As String = ""
        Dim lsvItems As New List(Of ListViewItem)

        FilterName = CoreModules.ConvFilterValue(FilterName)

        '----------------------------------------------------------------
        'リストをクリア
        '----------------------------------------------------------------
        ClearInfo()
        ' Clear also removes the columns, so they are added again below. Their order fixes the
        ' cell indexes the other handlers use: 1 group, 2 count, 3 library, 4 list, 7 memo.
        Me.lsvAlbum.Clear()
        Me.lsvAlbum.Columns.Add("アルバム名", 210, HorizontalAlignment.Left)
        Me.lsvAlbum.Columns.Add("グループ", 100, HorizontalAlignment.Center)
        Me.lsvAlbum.Columns.Add("画像枚数", 70, HorizontalAlignment.Center)
        Me.lsvAlbum.Columns.Add("ライブラリに表示", 85, HorizontalAlignment.Center)
        Me.lsvAlbum.Columns.Add("リストに表示", 85, HorizontalAlignment.Center)
        Me.lsvAlbum.Columns.Add("作成日時", 120, HorizontalAlignment.Center)
        Me.lsvAlbum.Columns.Add("種類", 85, HorizontalAlignment.Center)
        Me.lsvAlbum.Columns.Add("メモ", 200, HorizontalAlignment.Center)
        '----------------------------------------------------------------

        If Me.cobALBUMGROUP.SelectedIndex >= 2 Then
            ' Filter index 2 and up selects AlbumGroupList(index - 1). For indexes 0 and 1,
            ' SelGroupID stays empty and is not used.
            SelGroupID = AlbumGroupList(Me.cobALBUMGROUP.SelectedIndex - 1).ID
        End If

        If AlbumList.Count <> 0 Then
            For AlbumIndex As Integer = 0 To AlbumList.Count - 1
                Dim LibraryInfo As AlbumInfo = AlbumList(AlbumIndex)

                ' Albums with an empty name are skipped entirely and count toward neither total.
                If Len(LibraryInfo.AlbumName) = 0 Then Continue For

                AlbumCount += 1
                FileCount += LibraryInfo.Count

                Dim strAlbumName As String = CoreModules.ConvDataValue(LibraryInfo.AlbumName)
                Dim strKanaName As String = CoreModules.ConvDataValue(LibraryInfo.KanaName)
                Dim strMemo As String = CoreModules.ConvDataValue(LibraryInfo.Memo)

                ' A row is kept when the pattern "*filter*" matches the converted album name. It
                ' also matches on the kana name when UseKanaFilter is on, or on the memo when
                ' UseMemoFilter is on; matching any one enabled field is enough.
                If Not strAlbumName Like "*" & FilterName & "*" Then
                    If Not (UseKanaFilter AndAlso strKanaName Like "*" & FilterName & "*") Then
                        If Not (UseMemoFilter AndAlso strMemo Like "*" & FilterName & "*") Then
                            Continue For
                        End If
                    End If
                End If

                'グループコンボボックス絞込みが 全て表示 ではない場合..
                If FilterGroupIndex <> 0 Then
                    ' Index 1 keeps only albums whose GroupID is "none". Index 2 and up keeps only
                    ' albums whose GroupID equals SelGroupID. For index 1, every other album is
                    ' skipped by the next line, because FilterGroupIndex < 2.
                    If Not (FilterGroupIndex = 1 AndAlso LibraryInfo.GroupID = "none") Then
                        If FilterGroupIndex < 2 OrElse SelGroupID <> LibraryInfo.GroupID Then Continue For
                    End If
                End If

                '====================================================
                '見つかったデータをリストに表示
                '====================================================
                Dim lsv As ListViewItem = New ListViewItem(LibraryInfo.AlbumName)
                ' The tag holds the AlbumList position, not the view position, so edits can be
                ' written back after sorting or filtering has reordered the rows.
                lsv.Tag = AlbumIndex

                ' A GroupID that matches no group in AlbumGroupList is shown as "(未設定)".
                Dim Group = AlbumGroupList.Where(Function(ag) ag.ID = LibraryInfo.GroupID)
                If Group.Count <> 0 Then
                    lsv.SubItems.Add(Group(0).Name)
                Else
                    lsv.SubItems.Add("(未設定)")
                End If

                ' Counts are shown with thousands separators, for example 1234 becomes "1,234".
                lsv.SubItems.Add(Format(LibraryInfo.Count, "#,##0"))

                If LibraryInfo.LibraryVisible = True Then
                    lsv.SubItems.Add("表示")
                Else
                    lsv.SubItems.Add("非表示")
                End If

                If LibraryInfo.ListVisible = True Then
                    lsv.SubItems.Add("表示")
                Else
                    lsv.SubItems.Add("非表示")
                End If

                ' Builds the creation time from the directory name, which is expected to begin in
                ' the form yyyy.MM.dd.HH.mm. The first 10 characters give "yyyy-MM-dd", and
                ' characters 12 to 16 give "HH:mm".
                lsv.SubItems.Add(Replace(Strings.Left(LibraryInfo.DirectoryName, 10), ".", "-") & " " &
                                 Replace(Mid(LibraryInfo.DirectoryName, 12, 5), ".", ":"))

                ' Only these two types add a cell here; cmdSETTING_UPD_Click expects the memo cell
                ' that follows at index 7.
                Select Case LibraryInfo.Type
                    Case AlbumTypeInfo.Album
                        lsv.SubItems.Add("アルバム")
                    Case AlbumTypeInfo.LinkAlbum
                        lsv.SubItems.Add("リンクアルバム")
                End Select

                lsv.SubItems.Add(LibraryInfo.Memo)

                lsvItems.Add(lsv)

                SumAlbumCount += 1
                SumFileCount += LibraryInfo.Count
            Next
        End If

        ' Adding all rows in one AddRange call avoids a redraw for each item.
        Me.lsvAlbum.Items.AddRange(lsvItems.ToArray())

        '================================================================
        'リストメニューのセットアップ
        '================================================================
        Me.lsvAlbum.HeaderStyle = ColumnHeaderStyle.Clickable
        ' A fresh sorter set to column 0, string compare, ascending. Assigning it to
        ' ListViewItemSorter sorts the new rows at once.
        ItemSorter = New AlbumListViewItemSorter(Me.lsvAlbum, 0, LvType.String, SortOrder.Ascending)
        Me.lsvAlbum.ListViewItemSorter = ItemSorter
        '================================================
        'フォームタイトル表示
        '================================================
        Me.Text = "アルバムの管理　　" &
                "(アルバム数: " & Format(SumAlbumCount, "#,##0") & " / " & Format(AlbumCount, "#,##0") & " )" &
                "　　(ファイル数: " & Format(SumFileCount, "#,##0") & " / " & Format(FileCount, "#,##0") & " )"

    End Sub

    Private Sub Form_Load(sender As Object, e As EventArgs) Handles Me.Load
        InitForm()
    End Sub

    Private Sub Form_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

    End Sub

    ''' <summary>
    ''' All edits are already stored in AlbumList when the dialog closes.
    ''' </summary>
    Private Sub cmdCLOSE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCLOSE.Click
        Me.Close()
    End Sub

    '------------------------------------
    'リストの列ヘッダークリックイベント
    '------------------------------------
    Private Sub lsvAlbum_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lsvAlbum.ColumnClick
        '再描画中止
        Me.lsvAlbum.SuspendLayout()
        'クリックされたのはどの列か
        Select Case e.Column
            Case 0, 1, 3, 4, 5, 6, 7
                '数値の列でなければ文字列として比較
                ItemSorter.Type = LvType.String
            Case 2
                '画像枚数の列なら数値として比較
                ItemSorter.Type = LvType.Num
        End Select
        'クリックされた列をListViewItemSorterに設定する
        ItemSorter.Sort(e)
        '再描画開始
        Me.lsvAlbum.ResumeLayout()
    End Sub

    '-------------------------------------------
    'クリック時に 選択アルバム情報のEditBoxをクリアする
    '-------------------------------------------
    Private Sub lsvAlbum_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lsvAlbum.MouseDown
        ' MouseDown fires before MouseClick, so the edit area is always cleared first. A click on
        ' empty space, where MouseClick finds no item, therefore leaves it cleared and disabled.
        ClearInfo()
    End Sub

    ''' <summary>
    ''' Resets and disables the edit area and empties txtSEL_ALBUMIDX. The Refresh runs
    ''' picPreview_Paint, which then draws only the background because no album index is set.
    ''' </summary>
    Private Sub ClearInfo()
        '----------------------------------------------------------------
        '選択アルバム情報のクリア
        '----------------------------------------------------------------
        cobALBUMGROUP_UPD.SelectedIndex = 0
        txtALBUMNAME_UPD.Text = ""
        txtALBUMKANA_UPD.Text = ""
        txtALBUMMEMO_UPD.Text = ""
        txtSEL_ALBUMID.Text = ""
        txtSEL_ALBUMIDX.Text = ""
        cobALBUMGROUP_UPD.Enabled = False
        txtALBUMNAME_UPD.Enabled = False
        txtALBUMKANA_UPD.Enabled = False
        txtALBUMMEMO_UPD.Enabled = False
        cmdSETTING_UPD.Enabled = False

        Me.picPreview.Refresh()

    End Sub

    '---------------------------
    'リストをクリックした時にその位置から座標を取得
    '---------------------------
    Private Sub lsvAlbum_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lsvAlbum.MouseClick
        ' Hit-testing the mouse position gives both the row and the cell. One click therefore
        ' selects an album and, on cell 3 or 4, also toggles a flag.
        Dim lvi As ListViewItem = lsvAlbum.GetItemAt(e.X, e.Y)
        If IsNothing(lvi) = False Then
            Dim lvs As ListViewItem.ListViewSubItem = lvi.GetSubItemAt(e.X, e.Y)
            If IsNothing(lvs) = False Then

                Dim intSubItemIndex As Integer = lvi.SubItems.IndexOf(lvs)

                Dim AlbumInfo As AlbumInfo = AlbumList(lvi.Tag)

                Select Case intSubItemIndex
                    ' The new value is chosen from the cell's current text, not from the stored
                    ' flag: "表示" flips to hidden, and any other text flips to shown.
                    Case 3
                        '------------------------------------------------------------
                        'ライブラリ表示のトグル（サブアイテムクリック時）
                        '------------------------------------------------------------
                        If lvs.Text = "表示" Then
                            lvs.Text = "非表示"
                            AlbumInfo.LibraryVisible = False
                        Else
                            lvs.Text = "表示"
                            AlbumInfo.LibraryVisible = True
                        End If
                    Case 4
                        '------------------------------------------------------------
                        'リスト表示のトグル（サブアイテムクリック時）
                        '------------------------------------------------------------
                        If lvs.Text = "表示" Then
                            lvs.Text = "非表示"
                            AlbumInfo.ListVisible = False
                        Else
                            lvs.Text = "表示"
                            AlbumInfo.ListVisible = True
                        End If
                End Select
                ' Storing the copy back makes the change reach the list even when AlbumInfo is a
                ' value type.
                AlbumList(lvi.Tag) = AlbumInfo

                '----------------------------------------------
                '選択アイテムの 選択アルバム情報 EditBox に表示
                '----------------------------------------------
                txtSEL_ALBUMID.Text = AlbumInfo.DirectoryName
                ' This is the AlbumList position held in the row's Tag, so it survives sorting.
                ' cmdSETTING_UPD_Click and picPreview_Paint find the row back by this number.
                txtSEL_ALBUMIDX.Text = CStr(lvi.Tag)

                '-----------------------------------------------------------
                'アルバムグループの表示設定
                '-----------------------------------------------------------
                Dim Group = AlbumGroupList.Where(Function(ag) ag.ID = AlbumInfo.GroupID)
                If Group.Count <> 0 Then
                    cobALBUMGROUP_UPD.Text = Group(0).Name
                Else
                    cobALBUMGROUP_UPD.Text = "(未設定)"
                End If
                txtALBUMNAME_UPD.Text = AlbumInfo.AlbumName
                txtALBUMKANA_UPD.Text = AlbumInfo.KanaName
                txtALBUMMEMO_UPD.Text = AlbumInfo.Memo
                cobALBUMGROUP_UPD.Enabled = True
                txtALBUMNAME_UPD.Enabled = True
                txtALBUMKANA_UPD.Enabled = True
                txtALBUMMEMO_UPD.Enabled = True
                ' The update button is enabled only here, so txtSEL_ALBUMIDX always holds a row's
                ' AlbumList position whenever the button can be clicked.
                cmdSETTING_UPD.Enabled = True

                'サムネイル表示
                Me.picPreview.Refresh()

            End If
        End If
    End Sub

    '------------------------------------------------
    '編集MEMOをアップデート(ボタンクリック時イベント)
    '------------------------------------------------
    Private Sub cmdSETTING_UPD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSETTING_UPD.Click
        '----------------------------------------------------------
        '入力エラー
        '----------------------------------------------------------
        If Len(txtALBUMNAME_UPD.Text) = 0 Then
            ' An empty album name is refused and nothing is written.
            MsgBox("アルバム名を指定して下さい")
            txtALBUMNAME_UPD.Select()
            Exit Sub
        End If

        ' The row is found by its Tag rather than by its view position, so any sorting since the
        ' click does not matter.
        Dim lvi As ListViewItem = lsvAlbum.Items.Cast(Of ListViewItem)().FirstOrDefault(Function(it) CInt(it.Tag) = CInt(txtSEL_ALBUMIDX.Text))
        If IsNothing(lvi) = False Then

            '----------------------------------------------
            '変更されたテキスト内容をアルバム一覧に更新
            '----------------------------------------------
            Dim AlbumInfo As AlbumInfo = AlbumList(lvi.Tag)

            '-----------------------------------------------------------
            'アルバムグループの表示設定
            '-----------------------------------------------------------
            If Me.cobALBUMGROUP_UPD.SelectedIndex = 0 Then
                ' Index 0 of the update combo means no group and is stored as "none". Any other
                ' index is read straight from AlbumGroupList, which the combo mirrors.
                AlbumInfo.GroupID = "none"
            Else
                AlbumInfo.GroupID = Me.AlbumGroupList(Me.cobALBUMGROUP_UPD.SelectedIndex).ID
            End If
            ' Kana is saved but has no column, so only the group, name and memo cells are
            ' refreshed below. The row is not re-filtered or re-sorted, and the title counts stay
            ' as they are, until the next AddAlbums.
            AlbumInfo.AlbumName = Me.txtALBUMNAME_UPD.Text
            AlbumInfo.KanaName = Me.txtALBUMKANA_UPD.Text
            AlbumInfo.Memo = Me.txtALBUMMEMO_UPD.Text

            AlbumList(lvi.Tag) = AlbumInfo

            '----------------------------------------------
            'リストビューに表示中のアイテムを更新
            '----------------------------------------------
            lvi.SubItems(1).Text = Me.cobALBUMGROUP_UPD.Text
            lvi.SubItems(0).Text = Me.txtALBUMNAME_UPD.Text
            lvi.SubItems(7).Text = Me.txtALBUMMEMO_UPD.Text

        End If

    End Sub

    '------------------------------------------------------------
    'グループの一括アップデート(ボタンクリック時イベント)
    '------------------------------------------------------------
    Private Sub cmdALBUMGROUP_ALLUPD_Click(sender As Object, e As EventArgs) Handles cmdALBUMGROUP_ALLUPD.Click

        ' OK/Cancel with Cancel as the default button, so pressing Enter cancels.
        If MsgBox("表示中のアルバムに対し、グループ情報の一括更新を行います" & vbCrLf &
                  "よろしいですか？", MsgBoxStyle.OkCancel Or MsgBoxStyle.DefaultButton2) = MsgBoxResult.Cancel Then
            Exit Sub
        End If

        Me.Cursor = Cursors.WaitCursor

        Dim AlbumInfo As AlbumInfo

        ' Only rows currently in the view are changed, so the name and group filters decide which
        ' albums get the new group. When no row has been clicked, ClearInfo has left the update
        ' combo at index 0, so every shown album becomes "none".
        For Each lvi As ListViewItem In lsvAlbum.Items
            '----------------------------------------------
            '変更されたテキスト内容をアルバム一覧に更新
            '----------------------------------------------
            AlbumInfo = AlbumList(lvi.Tag)

            '-----------------------------------------------------------
            'アルバムグループの表示設定
            '-----------------------------------------------------------
            If Me.cobALBUMGROUP_UPD.SelectedIndex = 0 Then
                AlbumInfo.GroupID = "none"
            Else
                AlbumInfo.GroupID = Me.AlbumGroupList(Me.cobALBUMGROUP_UPD.SelectedIndex).ID
            End If

            AlbumList(lvi.Tag) = AlbumInfo

            '----------------------------------------------
            'リストビューに表示中のアイテムを更新
            '----------------------------------------------
            lvi.SubItems(1).Text = Me.cobALBUMGROUP_UPD.Text
        Next

        Me.Cursor = Cursors.Default
    End Sub

    '-------------------------------------------------------------
    '一括表示設定->ライブラリ表示(ボタンクリック時イベント)
    '-------------------------------------------------------------
    Private Sub AllOparateLibraryShow()

        ' Like the other three bulk helpers, this acts only on the rows shown in lsvAlbum. For
        ' each row it updates both the cell text and the AlbumList entry.
        Dim AlbumListInfo As AlbumInfo
        '--------------------------------------------------------
        '全てのサブアイテムを表示にする
        '--------------------------------------------------------
        For Each lvi As ListViewItem In lsvAlbum.Items
            '----------------------------------------------
            'アルバム一覧の更新
            '----------------------------------------------
            lvi.SubItems(3).Text = "表示"

            AlbumListInfo = AlbumList(lvi.Tag)
            AlbumListInfo.LibraryVisible = True
            AlbumList(lvi.Tag) = AlbumListInfo
        Next

    End Sub

    '-------------------------------------------------------------
    '一括表示設定->ライブラリ非表示(ボタンクリック時イベント)
    '-------------------------------------------------------------
    Private Sub AllOparateLibraryHide()
        Dim AlbumListInfo As AlbumInfo
        '--------------------------------------------------------
        '全てのサブアイテムを非表示にする
        '--------------------------------------------------------
        For Each lvi As ListViewItem In lsvAlbum.Items
            '----------------------------------------------
            'アルバム一覧の更新
            '----------------------------------------------
            lvi.SubItems(3).Text = "非表示"

            AlbumListInfo = AlbumList(lvi.Tag)
            AlbumListInfo.LibraryVisible = False
            AlbumList(lvi.Tag) = AlbumListInfo
        Next
    End Sub

    '-------------------------------------------------------------
    '一括表示設定->リスト表示(ボタンクリック時イベント)
    '-------------------------------------------------------------
    Private Sub AllOparateListShow()
        Dim AlbumListInfo As AlbumInfo
        '--------------------------------------------------------
        '全てのサブアイテムを表示にする
        '--------------------------------------------------------
        For Each lvi As ListViewItem In lsvAlbum.Items
            '----------------------------------------------
            'アルバム一覧の更新
            '----------------------------------------------
            lvi.SubItems(4).Text = "表示"

            AlbumListInfo = AlbumList(lvi.Tag)
            AlbumListInfo.ListVisible = True
            AlbumList(lvi.Tag) = AlbumListInfo
        Next
    End Sub

    '-------------------------------------------------------------
    '一括表示設定->リスト非表示(ボタンクリック時イベント)
    '-------------------------------------------------------------
    Private Sub AllOparateListHide()
        Dim AlbumListInfo As AlbumInfo
        '--------------------------------------------------------
        '全てのサブアイテムを非表示にする
        '--------------------------------------------------------
        For Each lvi As ListViewItem In lsvAlbum.Items
            lvi.SubItems(4).Text = "非表示"

            AlbumListInfo = AlbumList(lvi.Tag)
            AlbumListInfo.ListVisible = False
            AlbumList(lvi.Tag) = AlbumListInfo
        Next


    End Sub

    '-------------------------------------------------------------
    '一括表示設定->ライブラリ表示(ボタンクリック時イベント)
    '-------------------------------------------------------------
    Private Sub cmdALLOPARATE_LIBRARY_SHOW_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdALLOPARATE_LIBRARY_SHOW.Click
        AllOparateLibraryShow()
    End Sub

    '-------------------------------------------------------------
    '一括表示設定->ライブラリ非表示(ボタンクリック時イベント)
    '-------------------------------------------------------------
    Private Sub cmdALLOPARATE_LIBRARY_HIDE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdALLOPARATE_LIBRARY_HIDE.Click
        AllOparateLibraryHide()
    End Sub

    '-------------------------------------------------------------
    '一括表示設定->リスト表示(ボタンクリック時イベント)
    '-------------------------------------------------------------
    Private Sub cmdALLOPARATE_LIST_SHOW_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdALLOPARATE_LIST_SHOW.Click
        AllOparateListShow()
    End Sub

    '-------------------------------------------------------------
    '一括表示設定->リスト非表示(ボタンクリック時イベント)
    '-------------------------------------------------------------
    Private Sub cmdALLOPARATE_LIST_HIDE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdALLOPARATE_LIST_HIDE.Click
        AllOparateListHide()
    End Sub

    '-------------------------------------------------------------
    '検索TEXTBOXに変化があった時のイベント
    '-------------------------------------------------------------
    Private Sub txtFILTER_NAME_TextChanged(ByVal sender As System.Object, ByVal e As EventArgs) Handles txtFILTER_NAME.TextChanged
        ' Rebuilds the whole list on each change of the filter text, which also clears the edit
        ' area.
        AddAlbums(txtFILTER_NAME.Text)
    End Sub

    '-------------------------------------------------------------
    '検索文字をクリア
    '-------------------------------------------------------------
    Private Sub txtFILTER_NAME_CLEAR_Click(sender As Object, e As EventArgs) Handles txtFILTER_NAME_CLEAR.Click
        ' If the box was not empty, this assignment already raises TextChanged and a rebuild. The
        ' explicit call below also covers a box that was already empty, at the cost of a second
        ' rebuild.
        txtFILTER_NAME.Text = ""
        AddAlbums(txtFILTER_NAME.Text)
    End Sub

    '-------------------------------------------------------------
    'グループコンボボックスが変更された場合
    '-------------------------------------------------------------
    Private Sub cobALBUMGROUP_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cobALBUMGROUP.SelectedIndexChanged
        ' Only a change the user makes while the combo has focus rebuilds the list. Changes made
        ' in code, such as InitForm selecting index 0, are ignored.
        If sender IsNot ActiveControl Then
            Exit Sub
        End If
        AddAlbums(txtFILTER_NAME.Text)
    End Sub

    '------------------------------------------------
    '画像のプレビュー表示
    '------------------------------------------------
    Private Sub picPreview_Paint(sender As Object, e As PaintEventArgs) Handles picPreview.Paint

        ' The box is cleared first, so a hidden preview, no selection, a missing file or an error
        ' all leave a plain background.
        e.Graphics.Clear(Me.BackColor)

        If chkNoPreview.Checked = True Then Exit Sub
        If Len(txtSEL_ALBUMIDX.Text) <= 0 Then Exit Sub

        '描画領域を決定
        Dim RectDisp As New Rectangle(0, 0, Me.picPreview.ClientSize.Width - 1, Me.picPreview.ClientSize.Height - 1)

        ' Any exception while finding the album, loading the file or drawing is swallowed, which
        ' leaves the cleared background.
        Try
            '選択アイテムを取得.
            Dim lvi As ListViewItem = lsvAlbum.Items.Cast(Of ListViewItem)().FirstOrDefault(Function(it) CInt(it.Tag) = CInt(txtSEL_ALBUMIDX.Text))
            Dim AlbumInfo As AlbumInfo = AlbumList(lvi.Tag)
            'サムネイル画像の存在パスを取得
            Dim ImamgeFilePath As String = LibraryPath & "/" & AlbumInfo.DirectoryName & "/" & AlbumInfo.KeyPicture
            ' Every occurrence of "library" in the whole path is changed to "thumb". The thumbnail
            ' is therefore looked up at the same relative path with "thumb" in place of "library".
            ImamgeFilePath = Replace(ImamgeFilePath, "library", "thumb")
            If System.IO.File.Exists(ImamgeFilePath) = True Then

                ' The Using blocks dispose both bitmaps after each paint, releasing the lock GDI+
                ' holds on a file opened with New Bitmap(path).
                Using imgDisp As New Bitmap(ImamgeFilePath)
                    ' The image is first scaled into a bitmap of the size returned by GetResize.
                    ' That bitmap is then drawn into a rectangle centred in the client area, which
                    ' is reduced by one pixel.
                    Dim sz As Drawing.Size = ImageModules.GetResize(Me.picPreview.Size, imgDisp.Size, True)

                    'リサイズ後のサイズに拡大
                    Using imgResize As New Bitmap(sz.Width, sz.Height)
                        Using g As Graphics = Graphics.FromImage(imgResize)
                            g.DrawImage(imgDisp, 0, 0, sz.Width, sz.Height)
                        End Using

                        '画像を表示
                        Dim toRect As Rectangle = DrawingModules.GetPaintRectangleForCenter(RectDisp, sz)
                        e.Graphics.DrawImage(imgResize, toRect)
                    End Using
                End Using
            End If

        Catch ex As Exception

        End Try

    End Sub
    '------------------------------------------------
    'プレビュー表示しない
    '------------------------------------------------
    Private Sub chkNoPreview_Click(sender As Object, e As EventArgs) Handles chkNoPreview.Click
        ' Refresh repaints the box, and picPreview_Paint reads the check box to decide whether to
        ' draw.
        Me.picPreview.Refresh()
    End Sub

    '------------------------------------------------------------------------------
    'ファイル　←
    '------------------------------------------------------------------------------
    '------------------------------------------------
    '終了(メニュークリック時イベント)
    '------------------------------------------------
    Private Sub mnuFILE_END_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuFILE_END.Click
        Me.Close()
    End Sub

    '------------------------------------------------------------------------------
    'ツール　←
    '------------------------------------------------------------------------------
    '------------------------------------------------
    'オプション(メニュークリック時イベント)
    '------------------------------------------------
    Private Sub mnuTOOL_OPTION_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuTOOL_OPTION.Click
        Dim AlbumManagerOptionForm As New AlbumManagerOptionForm()
        AlbumManagerOptionForm.AlbumManagerSettingPath = Me.AlbumManagerSettingPath

        ' The option dialog gets the same settings path, and the two flags are read again only on
        ' OK. The list is not rebuilt, so new flags take effect on the next filter or group
        ' change.
        Dim dlgRes As DialogResult = AlbumManagerOptionForm.ShowDialog()
        If dlgRes = Windows.Forms.DialogResult.OK Then

            Dim Param As String
            '================================================
            'オプション設定の読込
            '================================================
            Param = ReadConfig(AlbumManagerSettingPath, "UseKanaFilter")
            If Param = "true" Then
                UseKanaFilter = True
            Else
                UseKanaFilter = False
            End If

            Param = ReadConfig(AlbumManagerSettingPath, "UseMemoFilter")
            If Param = "true" Then
                UseMemoFilter = True
            Else
                UseMemoFilter = False
            End If
        End If

    End Sub

End Class
